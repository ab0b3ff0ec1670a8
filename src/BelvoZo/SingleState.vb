''' <summary>
''' One entry of StateMatchDictionary: the lowercased key it is stored under and the full and
''' postal names it stands for.
''' </summary>
Public Class SingleState
    Public Key As String
    Public LongName As String
    Public ShortName As String
End Class

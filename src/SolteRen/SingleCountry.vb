''' <summary>
''' One record of CountryMatchDictionary: the lowered key it is stored under, the long name, the
''' two- and three-letter codes and the ISO number.
''' </summary>
Public Class SingleCountry
    Public Key As String
    Public LongName As String
    Public TwoCharacterName As String
    Public ThreeCharacterName As String
    Public ISONumber As Integer
End Class

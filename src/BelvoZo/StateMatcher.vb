''' <summary>
''' The state lookup of the match keys and formula functions. The trimmed text, or with
''' UseFuzzyMatch its metaphone key when the text itself is not listed, gives the postal code, or
''' the full name with ReturnLongName. Text that matches nothing comes back unchanged.
''' </summary>
Public Class StateMatcher
    Inherits StateMatchDictionary

    Public ReturnLongName As Boolean = False
    Public UseFuzzyMatch As Boolean = False

    ''' <summary>
    ''' overRideFile is read as StateMatchDictionary reads it; a missing file leaves the built-ins.
    ''' </summary>
    Public Sub New(ByVal overRideFile As String)
        MyBase.New(overRideFile)
    End Sub

    Public Function getFixedStateName(ByVal inStr As String) As String
        Dim key As String = inStr.Trim
        If Not ContainsKey(key) AndAlso UseFuzzyMatch Then key = MetaPhoneUtil.MetaphoneVb(key)
        If Not ContainsKey(key) Then Return inStr
        Return If(ReturnLongName, getLongName(key), getShortName(key))
    End Function
End Class

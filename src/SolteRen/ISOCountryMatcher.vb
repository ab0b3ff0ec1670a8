''' <summary>
''' The country lookup of the match keys and formula functions. The trimmed text, or with
''' UseFuzzyMatch its metaphone key when the text itself is not listed, gives the record; text that
''' matches nothing comes back unchanged from every getFixed member.
''' </summary>
Public Class ISOCountryMatcher
    Inherits CountryMatchDictionary

    Public UseFuzzyMatch As Boolean = False

    ''' <summary>
    ''' The key under which inStr is listed, or Nothing.
    ''' </summary>
    Private Function findKey(ByVal inStr As String) As String
        Dim key As String = inStr.Trim
        If Not ContainsKey(key) AndAlso UseFuzzyMatch Then key = MetaPhoneUtil.MetaphoneVb(key)
        If ContainsKey(key) Then Return key
        Return Nothing
    End Function

    Public Function getFixedCountry2CharName(ByVal inStr As String) As String
        Dim key As String = findKey(inStr)
        Return If(key Is Nothing, inStr, get2CharName(key))
    End Function

    Public Function getFixedCountry3CharName(ByVal inStr As String) As String
        Dim key As String = findKey(inStr)
        Return If(key Is Nothing, inStr, get3CharName(key))
    End Function

    Public Function getFixedCountryLongName(ByVal inStr As String) As String
        Dim key As String = findKey(inStr)
        Return If(key Is Nothing, inStr, getLongName(key))
    End Function

    Public Function getFixedCountryISONumber(ByVal inStr As String) As String
        Dim key As String = findKey(inStr)
        Return If(key Is Nothing, inStr, getISONumber(key))
    End Function

    ''' <summary>
    ''' The two-letter code of an ISO number, "" when no record carries it.
    ''' </summary>
    Public Function getFixedCountry2CharNameForISO(ByVal isoNumber As Integer) As String
        Return ContainsISO(isoNumber)
    End Function
End Class

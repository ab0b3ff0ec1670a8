''' <summary>
''' Checks country lookups that turn names, aliases, codes and ISO numbers into the 2-letter,
''' 3-letter, long-name or numeric form. The tests also cover optional fuzzy matching and what the
''' lookup dictionary does with a missing key.
''' </summary>
Public Class ISOCountryMatcherTests
    <Fact>
    Public Sub MatchesCountryNamesToCodes()
        Dim matcher As New SolteRen.ISOCountryMatcher()
        Assert.Equal("DEU", matcher.getFixedCountry3CharName("Deutschland"))
        ' Surrounding spaces are trimmed, and an alias such as UK resolves to GB.
        Assert.Equal("GB", matcher.getFixedCountry2CharName(" UK "))
        Assert.Equal("Russian Federation", matcher.getFixedCountryLongName("RU"))
        Assert.Equal("840", matcher.getFixedCountryISONumber("usa"))
        Assert.Equal("US", matcher.getFixedCountry2CharNameForISO(840))
    End Sub

    <Fact>
    Public Sub FuzzyMatchUsesPhoneticKeyAndUnknownTextIsKept()
        Dim matcher As New SolteRen.ISOCountryMatcher()
        ' Without fuzzy matching, an unrecognised spelling is returned as given.
        Assert.Equal("Croacia", matcher.getFixedCountry2CharName("Croacia"))
        matcher.UseFuzzyMatch = True
        ' With fuzzy matching, punctuation is ignored and near spellings match. Unknown text still
        ' comes back unchanged, and an unknown ISO number gives an empty string.
        Assert.Equal("HR", matcher.getFixedCountry2CharName("Croatia!"))
        Assert.Equal("NL", matcher.getFixedCountry2CharName("Netherland"))
        Assert.Equal("Atlantis", matcher.getFixedCountry2CharName("Atlantis"))
        Assert.Equal("", matcher.getFixedCountry2CharNameForISO(0))
    End Sub

    <Fact>
    Public Sub MissingKeyThrowsFromDictionaryGetters()
        Dim countries As New SolteRen.CountryMatchDictionary()
        ' The default indexer reports a missing key as False, while get2CharName on the same key
        ' throws.
        Assert.False(countries("atlantis"))
        Assert.Throws(Of NullReferenceException)(Function() countries.get2CharName("atlantis"))
    End Sub

    <Fact>
    Public Sub ZimbabweIsFoundByItsName()
        Assert.Equal("ZW", New SolteRen.ISOCountryMatcher().getFixedCountry2CharName("Zimbabwe"))
    End Sub

    <Fact>
    Public Sub LookupsHoldUnderATurkishCulture()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("tr-TR")
        Try
            Assert.Equal("IN", New SolteRen.ISOCountryMatcher().getFixedCountry2CharName("india"))
        Finally
            ' Restores the previous culture so that later tests on this thread are not affected.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub
End Class

''' <summary>
''' Checks that the state matcher turns full, padded or abbreviated state names into postal codes,
''' or into long names once ReturnLongName is set. Fuzzy matching only applies after UseFuzzyMatch
''' is set, and text that matches nothing comes back as given. Lines of an override file change or
''' add keys, and a path that does not exist still gives a working matcher.
''' </summary>
Public Class StateMatcherTests
    <Fact>
    Public Sub MatchesStateNamesToPostalCodes()
        Dim matcher As New BelvoZo.StateMatcher("no such file.txt")
        Assert.Equal("TX", matcher.getFixedStateName(" texas "))
        matcher.ReturnLongName = True
        Assert.Equal("New Mexico", matcher.getFixedStateName("N Mex"))
    End Sub

    <Fact>
    Public Sub FuzzyMatchUsesPhoneticKeyAndUnknownTextIsKept()
        Dim matcher As New BelvoZo.StateMatcher("no such file.txt")
        ' With fuzzy matching off, a misspelt name is returned unchanged rather than rejected.
        Assert.Equal("Kalifornia", matcher.getFixedStateName("Kalifornia"))
        matcher.UseFuzzyMatch = True
        Assert.Equal("CA", matcher.getFixedStateName("Kalifornia"))
        Assert.Equal("MS", matcher.getFixedStateName("Missisipi"))
        Assert.Equal("Atlantis", matcher.getFixedStateName("Atlantis"))
    End Sub

    <Fact>
    Public Sub OverrideFileReplacesAndAddsKeys()
        Dim file As String = IO.Path.GetTempFileName()
        ' The "bad, line" row has only two fields, so it adds no key. The "ont" row's empty middle
        ' field still lets "ont" map to ON.
        IO.File.WriteAllLines(file, {"# comment", "calif, Golden State, GS ; remark", "bad, line", "ont, , ON"})
        Try
            Dim matcher As New BelvoZo.StateMatcher(file)
            ' The lookup ignores case, because "Calif" finds the "calif" key.
            Assert.Equal("GS", matcher.getFixedStateName("Calif"))
            Assert.Equal("CA", matcher.getFixedStateName("California"))
            Assert.Equal("ON", matcher.getFixedStateName("ont"))
            Assert.Equal("bad", matcher.getFixedStateName("bad"))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub DuplicateKeyThrows()
        Dim states As New BelvoZo.StateMatchDictionary()
        ' A new dictionary already holds "tx", so adding it again throws.
        Assert.Throws(Of ArgumentException)(Sub() states.Add("tx", "Texas", "TX"))
    End Sub
End Class

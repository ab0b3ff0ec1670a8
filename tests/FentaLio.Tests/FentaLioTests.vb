''' <summary>
''' Tests the name parser, the company-name cleaner and the match-key builder against small
''' replacement lists. The constructor writes two lists into a fresh temporary directory, and
''' Dispose deletes it. replacelist.xml holds word replacements and trailing words to drop, and
''' namereplacelist.xml maps a first name to its replacement. xUnit builds a new instance for each
''' test, so each test reads, and may rewrite, its own copies of the lists.
''' </summary>
Public Class FentaLioTests
    Implements IDisposable

    ''' <summary>
    ''' Ends with a separator because the directory is passed on as a plain string and file names
    ''' are appended to it by concatenation.
    ''' </summary>
    Private ReadOnly listDir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()) & IO.Path.DirectorySeparatorChar

    Public Sub New()
        IO.Directory.CreateDirectory(listDir)
        IO.File.WriteAllText(listDir & "replacelist.xml", "<NewDataSet><ReplaceVal><acctText>corporation</acctText><replacetext>corp</replacetext></ReplaceVal>" &
                             "<EndVal><EndText>inc</EndText></EndVal><EndVal><EndText>corp</EndText></EndVal></NewDataSet>")
        IO.File.WriteAllText(listDir & "namereplacelist.xml", "<NewDataSet><ReplaceVal><Original>Bob</Original><Update>Robert</Update></ReplaceVal></NewDataSet>")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(listDir, True)
    End Sub

    <Fact>
    Public Sub ParsesPersonName()
        ' The particles van der stay with the surname, while the title and the generational suffix
        ' are split off.
        Dim name = New FentaLio.NameParser().ParseName("Dr. John van der Berg Jr.")
        Assert.Equal("Dr.", name.Prefix)
        Assert.Equal("John", name.FirstName)
        Assert.Equal("van der Berg", name.LastName)
        Assert.Equal("Jr.", name.Suffix)
    End Sub

    <Theory>
    <InlineData("Smith Jr", "||Smith|Jr.")>
    <InlineData("Mr Smith", "Mr.||Smith|")>
    <InlineData("Anna Maria  Berg", "|Anna Maria|Berg|")>
    Public Sub TwoWordAndMultiWordNames(ByVal input As String, ByVal expected As String)
        Dim name = New FentaLio.NameParser().ParseName(input)
        ' Joining with bars shows the empty parts: a lone surname with a suffix gets no first
        ' name, a prefix gains a trailing period, and the doubled space in the input does not
        ' reach the output.
        Assert.Equal(expected, String.Join("|", name.Prefix, name.FirstName, name.LastName, name.Suffix))
    End Sub

    <Fact>
    Public Sub UnparseableNameGivesNothing()
        ' Input made only of a prefix, or Nothing, gives Nothing rather than an empty name.
        Assert.Null(New FentaLio.NameParser().ParseName("Dr."))
        Assert.Null(New FentaLio.NameParser().ParseName(Nothing))
    End Sub

    <Fact>
    Public Sub CleansCompanyNameAndSeedsStartList()
        Dim cleaner As New FentaLio.CleanCompanyName(listDir)
        Assert.Equal("acme", cleaner.CleanName("The Acme Corporation Inc"))
        ' With the second argument True, corporation stays in the result, while the leading The
        ' and the trailing Inc are still removed.
        Assert.Equal("acme corporation", cleaner.CleanName("The Acme Corporation Inc", True))
        ' Cleaning writes a Prefix entry for The back into replacelist.xml, although the
        ' constructor did not put one there.
        Assert.Contains("<Prefix>The</Prefix>", IO.File.ReadAllText(listDir & "replacelist.xml"))
    End Sub

    <Fact>
    Public Sub EndWordsDifferingOnlyBySpacesDoNotStopTheListLoading()
        ' The list holds inc twice, once with a trailing space; loading must still reach the later
        ' co entry, which the assertion depends on.
        IO.File.WriteAllText(listDir & "replacelist.xml", "<NewDataSet><ReplaceVal><acctText>corporation</acctText><replacetext>corp</replacetext></ReplaceVal>" &
                             "<EndVal><EndText>inc</EndText></EndVal><EndVal><EndText>inc </EndText></EndVal><EndVal><EndText>co</EndText></EndVal></NewDataSet>")
        Assert.Equal("acme", New FentaLio.CleanCompanyName(listDir).CleanName("Acme Co"))
    End Sub

    <Fact>
    Public Sub BuildsCleanedNameMatchKey()
        Dim keys As New FentaLio.AlvoRix_keymatch(listDir)
        ' With AlphaClean the comma and the period are stripped, and the rest of the name is
        ' cleaned as above.
        Assert.Equal("acme", keys.getMapValueExtended("The Acme Corporation, Inc.", "Cleaned Account Name", AlphaClean:=True))
        Assert.NotEmpty(keys.DedupeMatchTypesTable.Select("MatchType = 'First XX letters'"))
    End Sub

    <Theory>
    <InlineData("Bob", "FirstName", "robert")>
    <InlineData("123 North Main Street", "Street Address Match", "123 n main st")>
    <InlineData("123 North Main Street", "Relaxed Address Match", "123 main")>
    <InlineData("a0B1c2D3e4F5g6H", "Salesforce.com ID Match", "a0b1c2d3e4f5g6hecr")>
    <InlineData("02134-1234", "Zip 5 and 9", "02134")>
    <InlineData("Texas", "State Match", "tx")>
    <InlineData("Deutschland", "Country Match", "deu")>
    <InlineData("jane@Mail.Acme.com", "Relaxed Domain", "mail")>
    <InlineData("+1 (212) 555-0123", "Relaxed NA Phone Match", "5550123")>
    <InlineData("Big Blue Widget", "Acronym", "bbw")>
    <InlineData("Big Blue Widget Co", "First 2 words", "big blue")>
    <InlineData("Not A Date", "Date", "Not A Date")>
    Public Sub MatchTypesBuildKeys(ByVal input As String, ByVal matchType As String, ByVal expected As String)
        Dim keys As New FentaLio.AlvoRix_keymatch(listDir)
        ' FirstLetters is passed for every row. The examples show a phone key keeping the last
        ' seven digits, a domain key keeping the first label after the at sign, and a non-date
        ' under Date coming back unchanged.
        Assert.Equal(expected, keys.getMapValueExtended(input, matchType, FirstLetters:=2))
    End Sub

    <Fact>
    Public Sub RelaxedDomainPropertyGivesTheRelaxedDomainKey()
        Dim keys As New FentaLio.AlvoRix_keymatch(listDir)
        ' Reflection sets the private m_currentValue because relaxedDomainMatch reads from it;
        ' unlike the lower-cased key above, the property keeps the original case.
        GetType(FentaLio.AlvoRix_keymatch).GetField("m_currentValue", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(keys, "jane@Mail.Acme.com")
        Assert.Equal("Mail", keys.relaxedDomainMatch)
    End Sub

    <Fact>
    Public Sub TransposeFuzzyAndBlankHandling()
        Dim keys As New FentaLio.AlvoRix_keymatch(listDir)
        ' Transpose reverses the word order and joins the words, lower-cased, with an underscore.
        Assert.Equal("acme_smith", keys.getMapValueExtended("Smith Acme", "Exact", Transpose:=True))
        Assert.Equal("0mpsn", keys.getMapValueExtended("Thompson", "Exact", Fuzzy:=True))
        ' With a DBNull input the result is par_BlankReturn, until par_MatchBlank is set, after
        ' which it is an empty string.
        keys.par_InputValue = DBNull.Value
        keys.par_MatchType = "Exact"
        keys.par_BlankReturn = "none"
        Assert.Equal("none", keys.GenerateMapValueExtended().par_ResultValue)
        keys.par_MatchBlank = True
        Assert.Equal("", keys.GenerateMapValueExtended().par_ResultValue)
    End Sub
End Class

''' <summary>
''' Exercises the street address parser through one helper that sets the input, runs Parse and reads
''' ParsedAddress. The tests check that directions, suffixes and suite types are abbreviated, that
''' spelled-out and ordinal numbers turn into digits, and that unparseable text gives an empty
''' Address.
''' </summary>
Public Class StreetAddressParserTests
    Private Shared Function ParseAddress(ByVal address As String) As EvbeNia.StreetAddressResponse
        Dim parser As New EvbeNia.StreetAddressParser
        parser.inputAddress = address
        parser.Parse()
        Return parser.ParsedAddress
    End Function

    <Fact>
    Public Sub ParsesNumberDirectionNameSuffixAndSuite()
        Dim result = ParseAddress("123 North Main Street Suite 400")
        Assert.True(result.validAddress())
        Assert.Equal("123", result.Number)
        Assert.Equal("N", result.PreDirection)
        Assert.Equal("main", result.Name)
        Assert.Equal("St", result.Suffix)
        Assert.Equal("STE", result.SuiteType)
        Assert.Equal("400", result.SuiteNumber)
        ' RelaxedAddress keeps only the number and the name, dropping the direction, suffix and
        ' suite.
        Assert.Equal("123 main", result.RelaxedAddress)
    End Sub

    <Theory>
    <InlineData("PO Box 123", "PO BOX 123")>
    <InlineData("two hundred five park ave", "205 park Ave")>
    <InlineData("two thousand three hundred main st", "2300 main St")>
    <InlineData("55 Fifth Avenue", "55 5th Ave")>
    <InlineData("17796 13 N Wiywen River Dr", "17796-13 N wiywen river Dr")>
    <InlineData("1 Broadway", "1 Broadway Ave")>
    <InlineData("12 n e main st apt 3", "12 NE main St APT 3")>
    <InlineData("Hello World", "")>
    Public Sub NormalisesAddressForms(ByVal input As String, ByVal expected As String)
        ' Address is the normalised one-line form: a lone street name such as Broadway gains Ave,
        ' separate direction letters merge into one, and two leading numbers join with a hyphen.
        Assert.Equal(expected, ParseAddress(input).Address)
    End Sub

    <Fact>
    Public Sub ParseWithoutInputThrows()
        ' Calling Parse before inputAddress is set is expected to raise NullReferenceException.
        Assert.Throws(Of NullReferenceException)(Sub() Call New EvbeNia.StreetAddressParser().Parse())
    End Sub
End Class

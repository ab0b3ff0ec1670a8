Imports System
Imports System.Collections

''' <summary>
''' A class for using a prescribed name structure to 
''' pull apart a name to indicates roles
''' </summary>
''' <remarks></remarks>
Public Class NameParser


    ''' <summary>
    ''' Holds the result of the latest ParseName call. Each call replaces it, so one instance should
    ''' not parse on two threads at once.
    ''' </summary>
    Dim currentName As ParsedName   'An object of the ParsedName class

    Dim m_parseDataFile As String = String.Empty      'Path to the XML file that holds the data arrays - is set by using the "ParseDataFile" property
    'These reference the classes that hold the supplimental data
    Dim prefixHash As Hashtable
    ''' <summary>
    ''' Keys in these three tables must be lower-case and free of punctuation. Lookups use the
    ''' lowered word with non-word characters stripped, and Hashtable compares keys
    ''' case-sensitively.
    ''' </summary>
    Dim suffixHash As Hashtable
    Dim doubleSurnameHash As Hashtable

    Public ErrorMsg As String = String.Empty         'Throws errors to calling application
    Public hasError As Boolean = False               'Error flag for when loading the data file

    ''' <summary>
    ''' A function to parse a string of words into a parsed name object
    ''' </summary>
    ''' <param name="inStr">The string to be parsed</param>
    ''' <returns>ParsedName object OR Nothing</returns>
    ''' <remarks></remarks>
    Public Function ParseName(ByVal inStr As String) As ParsedName
        Dim sufPart As String = String.Empty
        Dim pfxPart As String = String.Empty

        ' Any exception inside, such as a null input or a lone title word, makes the call return
        ' Nothing instead of throwing.
        Try
            'Create a new parsedName object
            currentName = New ParsedName(inStr)


            'If this is a a two piece item (only two words) then check first spot for prefix and second for Suffix
            If currentName.NameArray.Count = 2 Then
                ' The suffix is tested before the title. When the second word is a suffix, the
                ' first word becomes the surname and FirstName stays empty.
                sufPart = cleanRegEx.Replace(CStr(currentName.NameArray.Item(1).ToLower), "")               'This creates a partial string to check for alternative names
                pfxPart = cleanRegEx.Replace(CStr(currentName.NameArray.Item(0).ToLower), "")               'This creates a partial string to check for alternative names

                'Earlier we removed all the spaces from the pieces of this name, now we remove all non-word characters
                'Things like periods, dashes, other puntuation.
                'This leaves us a pure word string to use to compare

                'We have altered this part to only use the suffix when the name only has two parts
                If suffixHash.Contains(sufPart) Then
                    'We found a suffix and assign it. Otherwise this is a surname.
                    currentName.LastName = CStr(currentName.NameArray.Item(0))
                    currentName.Suffix = CStr(suffixHash(sufPart))

                ElseIf prefixHash.Contains(pfxPart) Then
                    'We found a prefix and assign it. Otherwise this is a surname.
                    currentName.Prefix = CStr(prefixHash(pfxPart))
                    currentName.LastName = CStr(currentName.NameArray.Item(1))
                Else
                    'Cannot tell which is surname so we assume first name last name
                    currentName.FirstName = CStr(currentName.NameArray.Item(0))
                    ' With neither match, word order decides: the first word is taken as the given
                    ' name.
                    currentName.LastName = CStr(currentName.NameArray.Item(1))
                End If
                Return currentName
            End If

            'Else this is a multi-section parse

            'Get the prefix if any
            pfxPart = cleanRegEx.Replace(CStr(currentName.NameArray.Item(0).ToLower), "")               'This creates a partial string to check for alternative names
            If prefixHash.Contains(pfxPart) Then
                'Enter the Prefix and eliminate from the array
                currentName.Prefix = CStr(prefixHash(pfxPart))
                ' If this leaves the array empty (a lone title word), the suffix lookup below
                ' reads index -1 and throws.
                currentName.NameArray.RemoveAt(0)
            End If

            ' Runs after the title is removed, so the last index refers to the shortened array.
            sufPart = cleanRegEx.Replace(CStr(currentName.NameArray.Item(currentName.NameArray.Count - 1).ToLower), "")  'This creates a partial string to check for alternative names
            If suffixHash.Contains(sufPart) Then
                'Enter the Suffix and eliminate from the array
                currentName.Suffix = CStr(suffixHash(sufPart))
                currentName.NameArray.RemoveAt(currentName.NameArray.Count - 1)
            End If

            'Earlier we removed all the spaces from the pieces of this name, now we remove all non-word characters
            'Things like periods, dashes, other puntuation.
            'This leaves us a pure word string to use to compare


            Dim surnameIndex As Integer = getSurnameIndex(currentName.NameArray)
            'Else put the remainder of the names in their appropriate location
            For i As Integer = 0 To currentName.NameArray.Count - 1
                ' Words before surnameIndex go to FirstName. Each word gets a trailing space,
                ' which the Trim below removes.
                If i < surnameIndex Then
                    currentName.FirstName &= currentName.NameArray.Item(i) & " "
                Else
                    currentName.LastName &= currentName.NameArray.Item(i) & " "
                End If
            Next

            'CRITICAL: Some names may have more than one space between elements. This will result in a FirstName or LastName propery that has more 
            'that one space between elements. The fix is below:

            currentName.FirstName = CleanDoubleSpaces(currentName.FirstName).Trim           'This will clear out any extra spaces
            currentName.LastName = CleanDoubleSpaces(currentName.LastName).Trim             'This will clear out any extra spaces

            Return currentName

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Matches any non-word character, so "Jr." and "jr" reduce to the same key "jr".
    ''' </summary>
    Dim cleanRegEx As Text.RegularExpressions.Regex = New Text.RegularExpressions.Regex("\W")

    Private Function getSurnameIndex(ByVal inArr As ArrayList) As Integer
        ' Starts at the word before the last, so the last word is always part of the surname. With
        ' one word left, cPos is -1 and the returned index 0 puts everything into LastName.
        Dim cPos As Integer = inArr.Count - 2   'Count is 1 based, array indexes are 0 based. 
        ' Example: "Anna van der Berg" with "van" and "der" listed. cPos 2 and 1 match, bump is 2,
        ' and the index is 4-1-2 = 1, giving surname "van der Berg".
        Dim bump As Integer = 0

        'Check the element before the starting location (The reason we start at count -1)
        'Stop when we hit an index of 0 (Indicates index is at the beginning of the array)
        'or does not contain a matching value

        'Keep bumping the element until it is NOT found in the hash, or at the beginning of the list, just in case
        While cPos > 0 AndAlso doubleSurnameHash.Contains(cleanRegEx.Replace(CStr(inArr.Item(cPos).tolower), ""))
            ' cPos > 0 stops before index 0, so with two or more words the first word never joins
            ' the surname.
            bump += 1
            cPos -= 1
        End While

        'Which way did you bump? Index is element from End
        Return inArr.Count - 1 - bump

    End Function

    ''' <summary>
    ''' Allows the programmer to set a path to the data set to be used
    ''' The DataSet should be a couple of tables. 
    ''' </summary>
    ''' <value>A string representing the path to the XML file to be read</value>
    ''' <remarks></remarks>
    Public WriteOnly Property ParseDataFile() As String
        Set(ByVal value As String)
            ' A path that does not exist is ignored without error, and the tables already loaded
            ' stay in use.
            If My.Computer.FileSystem.FileExists(value) Then
                m_parseDataFile = value
                loadData(value)     'We're reading it in
            End If
        End Set
    End Property

    Private Sub loadData(ByVal inFile As String)
        Dim loadDataSet As New DataSet
        loadDataSet.ReadXml(inFile)

        ' All three tables are replaced. Hashtable.Add throws on a repeated key, so a duplicate
        ' simple form in any table fails the whole load. A missing table name makes Tables(...)
        ' return Nothing, and the loop throws.
        prefixHash = New Hashtable
        suffixHash = New Hashtable
        doubleSurnameHash = New Hashtable

        For Each loadRow As DataRow In loadDataSet.Tables("SuffixData").Rows
            suffixHash.Add(loadRow("SuffixSimple"), loadRow("SuffixTrue"))
        Next

        For Each loadRow As DataRow In loadDataSet.Tables("PrefixData").Rows
            prefixHash.Add(loadRow("PrefixSimple"), loadRow("PrefixTrue"))
        Next

        For Each loadRow As DataRow In loadDataSet.Tables("DoubleSurnamePrefix").Rows
            ' Only membership is checked, so the stored value just repeats the key.
            doubleSurnameHash.Add(loadRow("DoublePrefix"), loadRow("DoublePrefix"))
        Next

    End Sub


    ''' <summary>
    ''' Table and column names must match those of the XML file overload.
    ''' </summary>
    Private Sub loadData(ByRef inDS As DataSet)

        prefixHash = New Hashtable
        suffixHash = New Hashtable
        doubleSurnameHash = New Hashtable

        For Each loadRow As DataRow In inDS.Tables("SuffixData").Rows
            suffixHash.Add(loadRow("SuffixSimple"), loadRow("SuffixTrue"))
        Next

        For Each loadRow As DataRow In inDS.Tables("PrefixData").Rows
            prefixHash.Add(loadRow("PrefixSimple"), loadRow("PrefixTrue"))
        Next

        For Each loadRow As DataRow In inDS.Tables("DoubleSurnamePrefix").Rows
            doubleSurnameHash.Add(loadRow("DoublePrefix"), loadRow("DoublePrefix"))
        Next

    End Sub

    ''' <summary>
    ''' Creates a new instance of NameParse object
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        'Create a new reference to the assembly this object lives in
        Dim thisAssembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
        Dim loadStream As System.IO.Stream
        Dim parseDataSet As New DataSet
        ' Must equal the root namespace plus the embedded file name. If no resource matches, the
        ' stream is Nothing and the tables cannot be loaded.
        loadStream = thisAssembly.GetManifestResourceStream("FentaLio.NameParserData.xml")
        parseDataSet.ReadXml(loadStream)
        loadData(parseDataSet)
    End Sub

    ''' <summary>
    ''' Creates a new instance of NameParse object
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal suffixPrefixDataFile As String)

        ' Unlike ParseDataFile, this does not check that the path exists, so a missing file throws
        ' from the constructor.
        loadData(suffixPrefixDataFile)

    End Sub
    ''' <summary>
    ''' Creates a new instance of NameParse object
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByRef suffixPrefixDataSet As DataSet)

        loadData(suffixPrefixDataSet)

    End Sub

End Class

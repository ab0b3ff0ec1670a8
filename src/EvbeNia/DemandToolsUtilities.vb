''' <summary>
''' Rewrites free text so that spelled-out numbers become digits. A dictionary keyed by lowercase
''' word maps each number word to its digit text and flags whether it is a cardinal that can combine
''' with neighbouring number words. The constructor fills it, and the default property walks the
''' whitespace-split input once. It merges runs of cardinals into one value, strips ordinal suffixes
''' from digit tokens and rejoins the tokens with spaces.
''' </summary>
<System.Serializable()> Public Class StreetSuffix
    Public SuffixKey As String
    Public Suffix As String
    Public NumberAfterSuffix As Boolean
End Class

''' <summary>
''' Dictionary entry: checkText is the lowercased key, and numericRepresentation is True only for
''' cardinals that may join a running number.
''' </summary>
Public Class NumberText
    Public checkText As String
    Public textValue As String
    Public numericRepresentation As Boolean
End Class


Public Class FixNumberRepresentation
    Inherits DictionaryBase

    ''' <summary>
    ''' Matches a suffix only right after a digit and case-sensitively, so "21st" becomes "21" but
    ''' "1ST" is left alone.
    ''' </summary>
    Private fixNumRegEx As New Text.RegularExpressions.Regex("(?<=\d+)(nd|rd|st|th)")

    Public LeaveNumericSuffixes As Boolean = True

    ''' <summary>
    ''' Default property, so instance(text) returns the rewritten text; an empty input returns an
    ''' empty string.
    ''' </summary>
    Default Public ReadOnly Property fixNumericString(ByVal inStr As String) As String
        Get
            ' separate and clean each word - remove unwanted text (st, nd, rd, th, etc..)
            ' reassemble sentance and store in return variable
            Dim outputText As NumberText
            Dim tmpArray() As String = Nothing
            Dim arrayPos As Integer = 0
            ' True while the previous word was a cardinal, meaning the last tmpArray element is a
            ' number still being built.
            Dim numberSeriesCheck As Boolean = False
            Dim returnString As String = String.Empty
            Dim tmpValue As Integer
            ' Latest thousand or million multiplier applied to the current number, or 0; it bounds
            ' the group a later scale word multiplies.
            Dim lastScale As Integer = 0

            ' separate each word in inStr
            Dim strElements() As String = inStr.Split(New Char() {})

            ' Split with an empty separator array splits on whitespace, so repeated spaces give
            ' empty tokens that are kept and reappear in the output.
            Dim intCounter As Integer
            For intCounter = 0 To strElements.Length - 1
                ' loop through each word in strElements

                If Dictionary.Contains(strElements(intCounter).ToLower) Then
                    outputText = Dictionary(strElements(intCounter).ToLower)

                    ' Ordinals never merge, so "twenty first" gives "20 1". When this branch runs,
                    ' arrayPos is at least 1 because the previous cardinal is already stored.
                    If outputText.numericRepresentation And numberSeriesCheck Then
                        ' if numeric and a number series is being processed

                        If CInt(outputText.textValue) >= 100 Then
                            ' 100 and above
                            ' Only the group after the last thousand or million is multiplied, so
                            ' "two thousand three hundred" is 2300 and "twelve hundred thousand" 1200000.
                            Dim lastGroup As Integer = CInt(tmpArray(arrayPos - 1))
                            ' Example "one million two hundred thousand": 1, then 1000000, then
                            ' 1000002; hundred makes 1000002 Mod 100 = 2 into 200, giving 1000200;
                            ' thousand makes 1000200 Mod 1000000 = 200 into 200000, giving
                            ' 1200000.
                            If CInt(outputText.textValue) < 1000 Then
                                lastGroup = lastGroup Mod CInt(outputText.textValue)
                            ElseIf lastScale > 0 Then
                                lastGroup = lastGroup Mod lastScale
                            End If
                            tmpValue = CInt(tmpArray(arrayPos - 1)) - lastGroup + lastGroup * CInt(outputText.textValue)
                            ' Only thousand and million set lastScale, so hundred never limits a
                            ' later thousand.
                            If CInt(outputText.textValue) >= 1000 Then lastScale = CInt(outputText.textValue)
                            tmpArray(arrayPos - 1) = tmpValue.ToString
                        Else
                            ' below 100
                            tmpValue = CInt(tmpArray(arrayPos - 1)) + CInt(outputText.textValue)
                            tmpArray(arrayPos - 1) = tmpValue.ToString
                        End If
                    Else
                        ' Starts a new token; lastScale resets because a new number begins.
                        ReDim Preserve tmpArray(0 To arrayPos)
                        tmpArray(arrayPos) = outputText.textValue
                        lastScale = 0
                        arrayPos += 1
                    End If

                    numberSeriesCheck = outputText.numericRepresentation

                Else
                    ' Unknown words end any number series and are copied unchanged unless a digit
                    ' suffix is stripped.
                    If fixNumRegEx.IsMatch(strElements(intCounter)) Then
                        ReDim Preserve tmpArray(0 To arrayPos)
                        'numeric value e.g. "1st", "3rd", etc..
                        tmpArray(arrayPos) = fixNumRegEx.Replace(strElements(intCounter), "")
                        arrayPos += 1
                    Else
                        ReDim Preserve tmpArray(0 To arrayPos)
                        tmpArray(arrayPos) = strElements(intCounter)
                        arrayPos += 1
                    End If
                    numberSeriesCheck = False
                End If
            Next

            ' build return string
            For Each Value As String In tmpArray
                ' tmpArray always has an element here because Split returns at least one token.
                returnString = returnString & Value & " "
            Next

            Return returnString.TrimEnd()
        End Get
    End Property

    ''' <summary>
    ''' Lowercasing the key makes fixNumericString lookups case-insensitive. A duplicate key makes
    ''' Dictionary.Add throw. An entry with numRep True needs integer text, because fixNumericString
    ''' passes it to CInt.
    ''' </summary>
    Public Sub Add(ByVal Key As String, ByVal setTextValue As String, ByVal numRep As Boolean)
        Dim t As New NumberText
        t.checkText = Key.ToLower
        t.textValue = setTextValue
        t.numericRepresentation = numRep
        Dictionary.Add(t.checkText, t)
    End Sub

    ''' <summary>
    ''' Unlike Add, the key is not lowercased, so callers must pass lowercase text.
    ''' </summary>
    Public ReadOnly Property Item(ByVal Key As String) As NumberText
        Get
            Return Dictionary(Key)
        End Get
    End Property

    Public ReadOnly Property Contains(ByVal Key As String) As Boolean
        Get
            Return Dictionary.Contains(Key)
        End Get
    End Property

    ''' <summary>
    ''' Ordinals are stored with False, so they only ever become standalone digit tokens.
    ''' </summary>
    Public Sub New()
        ' Related to fixNumericString()
        Add("one", "1", True)
        Add("two", "2", True)
        Add("three", "3", True)
        Add("four", "4", True)
        Add("five", "5", True)
        Add("six", "6", True)
        Add("seven", "7", True)
        Add("eight", "8", True)
        Add("nine", "9", True)

        Add("ten", "10", True)
        Add("eleven", "11", True)
        Add("twelve", "12", True)
        Add("thirteen", "13", True)
        Add("fourteen", "14", True)
        Add("fifteen", "15", True)
        Add("sixteen", "16", True)
        Add("seventeen", "17", True)
        Add("eighteen", "18", True)
        Add("nineteen", "19", True)
        Add("twenty", "20", True)
        Add("thirty", "30", True)
        Add("forty", "40", True)
        Add("fifty", "50", True)
        Add("sixty", "60", True)
        Add("seventy", "70", True)
        Add("eighty", "80", True)
        Add("ninety", "90", True)

        Add("hundred", "100", True)
        Add("thousand", "1000", True)
        Add("million", "1000000", True)

        Add("first", "1", False)
        Add("second", "2", False)
        Add("third", "3", False)
        Add("fourth", "4", False)
        Add("fifth", "5", False)
        Add("sixth", "6", False)
        Add("seventh", "7", False)
        Add("eighth", "8", False)
        Add("ninth", "9", False)

        Add("tenth", "10", False)
        Add("eleventh", "11", False)
        Add("twelfth", "12", False)
        Add("thirteenth", "13", False)
        Add("fourteenth", "14", False)
        Add("fifteenth", "15", False)
        Add("sixteenth", "16", False)
        Add("seventeenth", "17", False)
        Add("eighteenth", "18", False)
        Add("nineteenth", "19", False)
        Add("twentieth", "20", False)

    End Sub

End Class

#Region " StreetAddressParser Version History"

' Version 2.91.18.0  December 4, 2018
'       1.       Adding support for soft hyphens
'       2.       Updating system to use .net 4
' Version 2.91.15.0  May 4, 2015
'       1.       Fix another problem with address starting with punctuation
Imports System.Text.RegularExpressions

#End Region

#Region " StreetAddressParser -- Primary Parse Class"

''' <summary>
''' StreetAddressParser is responsible for receiving an address in string format, parsing it and
''' returning a StreetAddress object.
''' </summary>
''' <remarks></remarks>
Public Class StreetAddressParser

#Region " Private Class Members"

    Dim checkAvailableSuffixes As PotentialStreetSuffixes = New PotentialStreetSuffixes()
    Dim checkDirection As DirectionDictionary = New DirectionDictionary()
    Dim checkSuiteType As SuiteTypeDictionary = New SuiteTypeDictionary()
    Dim checkWellKnowAddresses As WellKnownStreetNameDictionary = New WellKnownStreetNameDictionary()
    Dim m_inputAddress As String
    ''' <summary>
    ''' The same builder is cleared at the start of each Parse and replaced by a new one whenever a
    ''' result is rejected.
    ''' </summary>
    Dim addressStorage As ParseStreetBuilder = New ParseStreetBuilder()
    Dim numFix As FixNumberRepresentation = New FixNumberRepresentation()


#End Region

#Region " Public Properties"

    ''' <summary>
    ''' LeaveNumberSuffixes determines if this class will remove the st, nd, rd, th from the end of a number type street. 
    ''' These can be removed to help insure that a city name is not accidetnally placed in the street
    ''' address.
    ''' </summary>
    ''' <remarks>When LeaveNumberSuffixes is set to TRUE, number suffixes will be left along. 
    ''' When LeaveNumberSuffixes is set to FALSE, any numeric street (Large Boulevard, 44th or 22nd) will 
    ''' have its number suffix removed. So, Large Boulevard, 44th will become Large Boulevard, 44, and 
    ''' 222nd Street will become 222 Street in the output street address.
    ''' </remarks>
    Public LeaveNumberSuffixes As Boolean = True

    ''' <summary>
    ''' SearchDirectionsFirst determines if directions are tested before suite numbers in the address. Use this if the
    ''' parsing module has difficulty with addresses that have suite numbers, directions and names of a similar length. 
    ''' Here's some sample data:
    ''' </summary>
    ''' <remarks>Sample data:
    ''' 300 Texas Street North, 101
    ''' 300 North Texas Street, 101
    ''' 7845 Georgetown Road, Ste A
    ''' 801 S. McCarty Street
    ''' </remarks>
    ''' <value>Default is to TRUE, meaning that directions are TESTED before Suite Numbers</value>
    Private SearchDirectionsFirst As Boolean = True

    ''' <summary>
    ''' This is a read-only property that simply returns the StreetAddressResponse object.
    ''' </summary>
    ''' <value>This property is read-only and will return a StreetAddressResponse object.</value>
    ''' <returns>This property returns a StreetAddressResponse.</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ParsedAddress() As StreetAddressResponse
        Get
            ' This returns the output of whichever builder is current, so read it after Parse.
            Return addressStorage.OutputStreetAddress
        End Get
    End Property

    ''' <summary>
    ''' inputAddress represents the incoming street address that will be parsed.
    ''' </summary>
    ''' <value>Accepts a string representing the incoming address to be parsed. Because of the
    ''' possible complexity of the incoming data, this address will need to be submitted to the 
    ''' class in explode mode.</value>
    ''' <remarks>An input address is a string that contains a fully formed street address, preceded
    ''' by a potential name (for an address block). The input address needs to be trimmed and lowerCased
    ''' before it is submitted to the Name/Address Parser.</remarks>
    Public Property inputAddress() As String
        Set(ByVal value As String)
            m_inputAddress = value
        End Set
        Get
            Return m_inputAddress
        End Get
    End Property


#End Region

#Region " Public Methods"

    ''' <summary>
    ''' The Parse sub controls the process of parsing the input address into its individual components 
    ''' (number, directions, name, suffix, suite, PO box and post name). The output is available through
    ''' ParsedAddress. When the address cannot be parsed, ParsedAddress holds an empty result.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Parse()

        ' Lowercasing here lets every later pattern and dictionary lookup use lowercase only. This
        ' line is outside the Try, so inputAddress must be set before Parse is called.
        Dim FormattedInputAddress As String = m_inputAddress.ToLower()

        ' Any exception below leaves ParsedAddress holding an empty result instead of propagating.
        Try

            'Clear storage array for new address-
            addressStorage.Clear()


            FormattedInputAddress = fixLineFeeds(FormattedInputAddress)

            'The following routine finds and replaces many different words that
            'Are directions. For example, north east is replaced with ne.
            FormattedInputAddress = fixDirectionalData(FormattedInputAddress)

            'The following routine removes any non-word character that is not an &, -, #
            FormattedInputAddress = fixNonWordCharacters(FormattedInputAddress)

            'This clause is to help fix formats for boxes from the post office
            FormattedInputAddress = fixPOBox(FormattedInputAddress)

            'This removes any double spaces that migt exist in the address-
            FormattedInputAddress = fixDoubleSpaces(FormattedInputAddress)

            'This module attaches two number distinct street numbers, so that unit and number can be parsed correctly
            FormattedInputAddress = fixDoubleNumbericStarts(FormattedInputAddress)

            'The following routine removes any unneeded suffixes from a number. Such as Large Boulevard. 
            FormattedInputAddress = numFix(FormattedInputAddress)

            'This statement is to preserve the input address 
            addressStorage.inAddress = m_inputAddress
            ' Splitting on a single space relies on fixDoubleSpaces having run, otherwise empty
            ' tokens would take array slots.
            addressStorage.AddressArray = FormattedInputAddress.Split(" "c)

            FindPOBox()

            ' Every later step indexes from fidx_Suffix, so without a suffix or well-known name
            ' parsing stops here.
            If FindMainSuffixName() = False Then Exit Sub

            ' Order matters here. When directions come first, the pre-direction scan starts from
            ' fidx_Number + 1 before any number has been found. FindMainStreetNumber then starts
            ' at FirstAvailableIndex after the directions are recorded.
            If SearchDirectionsFirst Then

                'First find all the components of the address, then assign them to fields, then assign the name
                'All components of the street number are located and cleared out, then all the non-components are
                'considered to be part of the street name.
                '
                'This will allow us to create correct number identification for addresses like:
                '17796 North Gdkljg Rd, 119

                'What should happen for addresses that look like this: 303 Windwood Drive Unit C
                FindPreDirection()

                FindPostDirection()

                FindSuiteType()

                FindMainStreetNumber()

            Else

                FindSuiteType()

                FindMainStreetNumber()

                FindPreDirection()

                FindPostDirection()

            End If

            FindName()

            ' This runs after FindName, so it sees the indices claimed by every other step.
            FillUpSuiteName()

            If addressStorage.fidx_POBoxType >= 0 Then

                ' The rebuilt Address may not have more words than the input tokens, or the parse
                ' is thrown away as empty. With a PO box two extra words are allowed, since _pob_
                ' comes back as PO BOX: tokens "_pob_ 12" (2) become "PO BOX 12" (3), which is
                ' within the limit of 4.
                If addressStorage.Address.Trim.Split().Length > addressStorage.AddressArray.Length + 2 Then
                    addressStorage = New ParseStreetBuilder()
                End If

            ElseIf addressStorage.Address.Trim.Split().Length > addressStorage.AddressArray.Length Then
                addressStorage = New ParseStreetBuilder()

            End If

        Catch ex As Exception

            addressStorage = New ParseStreetBuilder()

        End Try

    End Sub

#End Region

#Region " Private methods"

    ''' <summary>
    ''' Only \n is handled here. A leftover \r is removed later by fixNonWordCharacters.
    ''' </summary>
    Private Function fixLineFeeds(ByVal inStr) As String

        Return Regex.Replace(inStr, "\n", " ")

    End Function

    Private Sub FindSuiteType()

        Dim checkToken As SuiteType

        'Searching for Suite numbers within the address-
        For idx As Integer = 0 To (addressStorage.AddressArray.Length) - 1

            ' A suite word directly before the suffix is left as part of the street name.
            If checkSuiteType(addressStorage.AddressArray(idx)) And idx.Equals(addressStorage.fidx_Suffix - 1) = False Then

                'Check current array element to see if it can be defined as a suite number or is merely a streetname--
                'This helps if a town or street name has a suite number in it, so names like 24 Jefferson Inn can be
                'parsed out without accidentally placing Jefferson in the suite.

                checkToken = checkSuiteType.Item(addressStorage.AddressArray(idx))

                'Found a suite type now what? First save position: 
                addressStorage.fidx_SuiteType = idx
                addressStorage.SuiteType = checkToken.SuiteType

                'if this suitype is h/apt/unit4, then asume that the number is either before or after
                'this entry. PreAndPost says whether the suite number may stand before the suite type.
                'In that case, look before the suffix, since #2101 8th floor
                If checkToken.PreAndPost = True Then

                    'The following line checks to see that there is no data in array slot idx-1, 
                    'meaning we can use it a the start of a multi-word suitetype (Like #2101 Floor 8)
                    'in the example above
                    If addressStorage(idx - 1) = False Then
                        addressStorage.fidx_SuiteNumber = idx - 1
                        addressStorage.fidx_SuiteNumberLength = 1
                    End If

                End If

                ' The bound keeps idx + 1 inside the array. A suite word that is the last token
                ' gets no number from here.
                If addressStorage.fidx_SuiteNumber < 0 AndAlso idx < (addressStorage.AddressArray.Length) - 1 Then

                    'If we haven't labeled this a suite number yet, then 
                    'set the suite number to the next element.
                    addressStorage.fidx_SuiteNumber = idx + 1
                    addressStorage.fidx_SuiteNumberLength = 1

                    Exit Sub
                End If

                ' Only the first suite word found is used.
                Exit For

            Else

                'while it is not explicitly named suite, it may be assigned to a suite by the
                'presence of a #2 number--treat this as the name of the suite

                If Regex.IsMatch(addressStorage.AddressArray(idx), "\A#") And addressStorage.AddressArray(idx).Length > 1 Then

                    ' A token like "#12" becomes type "#" and number "12", and a lone "#" is
                    ' skipped. Type and number share one index, so FillUpSuiteName leaves this
                    ' suite unchanged.
                    addressStorage.SuiteType = "#"
                    addressStorage.SuiteNumber = addressStorage.AddressArray(idx).Substring(1)
                    addressStorage.fidx_SuiteNumber = idx
                    addressStorage.fidx_SuiteType = idx
                    addressStorage.fidx_SuiteNumberLength = 1

                    Exit Sub

                End If

            End If

        Next idx

    End Sub

    Private Sub FillUpSuiteName()

        If addressStorage.fidx_SuiteType >= 0 AndAlso
           addressStorage.fidx_SuiteNumber >= 0 AndAlso
           addressStorage.fidx_SuiteNumber <> addressStorage.fidx_SuiteType Then

            ' myStep is negative when the number stands before the suite type and positive when it
            ' follows.
            Dim myStep As Integer = addressStorage.fidx_SuiteNumber - addressStorage.fidx_SuiteType

            'to catch the case where the letter is in front of the number:
            Dim nextFreeIdx As Integer = addressStorage.NextAvailableIndex(addressStorage.fidx_SuiteNumber, myStep)

            If myStep < 0 Then

                ' Counting backwards moves the start to nextFreeIdx: number at 4 and nextFreeIdx 3
                ' give start 3 and length 2.
                addressStorage.fidx_SuiteNumberLength = addressStorage.fidx_SuiteNumber - nextFreeIdx + 1
                addressStorage.fidx_SuiteNumber = nextFreeIdx

            Else

                ' The +1 counts both ends: number at 6 and nextFreeIdx 7 give length 2.
                addressStorage.fidx_SuiteNumberLength = nextFreeIdx - addressStorage.fidx_SuiteNumber + 1

            End If

            addressStorage.SuiteNumber = ""
            For i As Integer = addressStorage.fidx_SuiteNumber To addressStorage.fidx_SuiteNumber + addressStorage.fidx_SuiteNumberLength - 1

                addressStorage.SuiteNumber &= addressStorage.AddressArray(i) & " "

            Next i

            addressStorage.SuiteNumber = addressStorage.SuiteNumber.Trim()

        End If

    End Sub

    Private Sub FindPOBox()

        ' Exceptions here are swallowed, so a failed PO box search does not stop the parse.
        Try

            addressStorage.fidx_POBoxType = Array.IndexOf(addressStorage.AddressArray, "_pob_")

            If addressStorage.fidx_POBoxType >= 0 Then
                addressStorage.POBoxType = "PO BOX"

                ' The box number is the token right after _pob_, if there is one. Only the first
                ' _pob_ counts.
                addressStorage.fidx_POBoxNumber = addressStorage.fidx_POBoxType + 1

                If addressStorage.fidx_POBoxNumber < addressStorage.AddressArray.Length Then
                    addressStorage.POBoxNumber = addressStorage.AddressArray(addressStorage.fidx_POBoxNumber)
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' How this procedure is working:
    ''' find the main fidx_Name:
    ''' </summary>
    Private Sub FindName()

        ' The name starts right after whichever of number and pre-direction is further right. For
        ' "123 n main st", number 0 and pre-direction 1 give a name start of 2 and a length of 3 -
        ' 2 = 1.
        If addressStorage.fidx_PreDirection >= 0 Or addressStorage.fidx_Number >= 0 Then

            addressStorage.fidx_Name = Math.Max(addressStorage.fidx_Number, addressStorage.fidx_PreDirection) + 1
            addressStorage.fidx_NameLength = addressStorage.fidx_Suffix - addressStorage.fidx_Name

        ElseIf addressStorage.fidx_POBoxType >= 0 And addressStorage.fidx_POBoxNumber < addressStorage.fidx_Suffix - 1 Then

            addressStorage.fidx_Name = addressStorage.fidx_POBoxNumber + 1
            addressStorage.fidx_NameLength = addressStorage.fidx_Suffix - addressStorage.fidx_Name

        End If

        If addressStorage.fidx_NameLength >= 0 Then

            For ii As Integer = addressStorage.fidx_Name To addressStorage.fidx_Name + addressStorage.fidx_NameLength - 1

                addressStorage.Name &= addressStorage.AddressArray(ii) & " "

            Next ii

            ' The kept characters & # - ' can lead the name, as in "-main". They and any other
            ' non-word characters are cut from the start.
            addressStorage.Name = cleanStringStart(addressStorage.Name)
            ' A purely numeric word gains its ordinal ending here, so "44" becomes "44th".
            addressStorage.Name = numericStreetToText(addressStorage.Name.Trim())

        End If

        If addressStorage.fidx_SuiteNumber = addressStorage.fidx_Suffix + 1 And addressStorage.fidx_SuiteNumberLength > 1 Then

            'added this 'case-of' segment after testing for STREET NAME CROSSING and BOULEVARD, based
            'on coming to this point and having two words minimum. These are road names that are both directions
            ' there, STREET and CROSSING already exist in the WellKnownStreetNames Class. Don't change the above code
            ' because it is doing what it needs to.
            ' Otherwise, the first word would be identified as the suite, which is incorrect
            addressStorage.fidx_SuiteNumber += 1

            ' Moving the start up by one and shortening by one keeps the suite ending at the same
            ' index.
            addressStorage.fidx_SuiteNumberLength -= 1

            addressStorage.SuiteNumber = String.Empty

            For suiteLetter As Integer = addressStorage.fidx_SuiteNumber To addressStorage.fidx_SuiteNumber + addressStorage.fidx_SuiteNumberLength - 1

                addressStorage.SuiteNumber &= addressStorage.AddressArray(suiteLetter) & " "

            Next suiteLetter

            addressStorage.SuiteNumber = numericStreetToText(addressStorage.SuiteNumber.Trim())

        End If


        ' A post name is taken only when a token follows the suffix and that slot is not yet
        ' claimed.
        If addressStorage.fidx_Suffix < addressStorage.AddressArray.Length - 1 And addressStorage(addressStorage.fidx_Suffix + 1) = False Then

            addressStorage.fidx_PostName = addressStorage.fidx_Suffix + 1
            ' Changed Function to determine post name length, so that we can add back mysterious
            ' street numbers to the post name in case users request them and store them.
            addressStorage.fidx_PostNameLength = addressStorage.freeIndexLength(addressStorage.fidx_PostName)

            For ii As Integer = addressStorage.fidx_PostName To addressStorage.fidx_PostName + addressStorage.fidx_PostNameLength - 1
                addressStorage.PostName &= addressStorage.AddressArray(ii) & " "
            Next ii

            addressStorage.PostName = addressStorage.PostName.Trim()

        End If

        ' Name and suffix share an index when the number or pre-direction stands right before the
        ' suffix, as in "main 5 ave". The number is dropped and the free tokens before the suffix
        ' become the name. If FirstAvailableIndex is 0, that example gives "main 5th".
        If addressStorage.fidx_Name = addressStorage.fidx_Suffix Then

            'If we arrive at a situation where we have name and suffix filled with the same data,
            'then start over by extracting the entire string and searching for a number and 
            'directionals.
            addressStorage.fidx_Name = addressStorage.FirstAvailableIndex
            addressStorage.fidx_NameLength = addressStorage.fidx_Suffix - addressStorage.fidx_Name
            addressStorage.fidx_Number = -1
            addressStorage.Number = ""
            addressStorage.Name = ""

            For ii As Integer = addressStorage.fidx_Name To addressStorage.fidx_Suffix - 1
                addressStorage.Name &= " " & addressStorage.AddressArray(ii)
            Next ii

            addressStorage.Name = numericStreetToText(addressStorage.Name.Trim())

        End If


    End Sub

    Private Function cleanStringStart(ByVal inStr As String) As String

        Dim rgx As Regex = New Regex("\A\W*")

        Return rgx.Replace(inStr, "")

    End Function

    Private Sub FindPreDirection()

        ' The scan stops two tokens before the suffix, so a direction directly before the suffix
        ' stays in the name. In "123 north ave" the loop runs from 1 to 0, never executes, and
        ' "north" becomes the name.
        For ii As Integer = addressStorage.fidx_Number + 1 To addressStorage.fidx_Suffix - 2
            If checkDirection(addressStorage.AddressArray(ii)) Then

                addressStorage.PreDirection = checkDirection.Direction(addressStorage.AddressArray(ii))
                addressStorage.fidx_PreDirection = ii
                Exit Sub

            End If
        Next ii
    End Sub

    Private Sub FindPostDirection()

        ' Only tokens after the suffix are searched, and the first direction found wins.
        For ii As Integer = addressStorage.fidx_Suffix + 1 To (addressStorage.AddressArray.Length) - 1

            If checkDirection(addressStorage.AddressArray(ii)) Then

                addressStorage.PostDirection = checkDirection.Direction(addressStorage.AddressArray(ii))
                addressStorage.fidx_PostDirection = ii

                Exit Sub

            End If

        Next ii

    End Sub

    ''' <summary>
    ''' Finds the first element that is or could be a street number
    ''' </summary>
    Private Sub FindMainStreetNumber()

        ' The pattern anchors only at the start of a word, so prefixes count: "4b" and "fifteenth"
        ' both qualify. The first match between the first free slot and the suffix wins.
        For idx As Integer = addressStorage.FirstAvailableIndex To addressStorage.fidx_Suffix - 1

            'Because of the following line, if local station 7 is located at 303 Windwood Drive, local will be part of the name
            'only to the extent that the suite number comes before the street number
            If addressStorage.NotPartOfPOBox(idx) AndAlso
            Regex.Match(addressStorage.AddressArray(idx), "\b(?>[\d]|one|two|three|four|five|six|seven|eight|nine|ten|eleven|twelve|thirteen|fourteen|fifteen)").Success Then

                addressStorage.Number = addressStorage.AddressArray(idx)
                addressStorage.fidx_Number = idx
                Exit Sub

            End If

        Next idx

    End Sub

    ''' <summary>
    ''' Searching for the word with the street name suffix assigned to it-
    ''' 
    ''' if dix lives on Broadway Ln., dix is part of the address, not part of the place name.
    ''' 
    ''' This shifts all words to the right of Lane into a NumAfterSuffix variable that will be 
    ''' attached to the suffix when the street address is reconstituted using the ToString
    ''' </summary>
    Private Function FindMainSuffixName() As Boolean

        ' Searching for a street suffix, from the last word to the first word
        For idx As Integer = addressStorage.AddressArray.Length - 1 To 0 Step -1

            'This is a suffix
            If checkAvailableSuffixes(addressStorage.AddressArray(idx)) Then

                ' The scan runs from the last word, so the rightmost suffix wins. If both words
                ' are in the dictionary, "123 park lane ave" gets "ave".
                Dim checkToken As StreetSuffix = checkAvailableSuffixes.Item(addressStorage.AddressArray(idx))

                addressStorage.Suffix = checkToken.Suffix
                addressStorage.fidx_Suffix = idx
                addressStorage.NumberAfterSuffix = checkToken.NumberAfterSuffix

                Return True

            End If

        Next idx

        ' didn't find any suffixes, so this one could be an ill suffix address
        ' This happens when the street name is an address, as in The Alley Way is an address
        For idx As Integer = 0 To (addressStorage.AddressArray.Length) - 1

            ' This is reached only when no suffix word exists. The first unclaimed well-known name
            ' supplies both the name and its suffix.
            If checkWellKnowAddresses(addressStorage.AddressArray(idx)) AndAlso addressStorage(idx) = False Then

                Dim checkToken As WellKnownStreetName = checkWellKnowAddresses.item(addressStorage.AddressArray(idx))

                'while adding the suffix before incrementing idx, the name of the street 
                ' is in idx, and the suffix follows in idx+1.
                addressStorage.addIndexToStorageArray(idx)
                addressStorage.AddressArray(idx) = checkToken.Name
                addressStorage.AddressArray(idx + 1) = checkToken.Suffix
                addressStorage.fidx_Suffix = idx + 1
                addressStorage.Suffix = checkToken.Suffix

                Return True

            End If

        Next idx

        Return False

    End Function

    ''' <summary>
    ''' This function takes a numeric string and converts it to a numeric string with the suffix 
    ''' attached. 14 becomes 14th; 22 becomes 22nd; 24 becomes 24th
    ''' </summary>
    Private Function numericStreetToText(ByVal inStr As String) As String
        ' A street number can be:
        '   Nothing, in which case, we do nothing
        '   Not nothing, not a number, in which case, we do nothing
        '   Not nothing, is a number, in which case, we add a suffix.

        Try

            Dim ch As String = ""
            ' Split with no argument splits on any whitespace, and the words are rejoined with
            ' single spaces.
            Dim st() As String = inStr.Split()

            For Each s As String In st

                If IsNumeric(s) Then

                    ' Numbers ending in 10 to 13 take "th" whatever their last digit, so 111
                    ' becomes 111th and 212 becomes 212th.
                    If s.EndsWith("10") Or s.EndsWith("11") Or s.EndsWith("12") Or s.EndsWith("13") Then
                        s = s & "th"
                    Else
                        ' Otherwise the last digit decides: 21st, 102nd, 33rd, 45th.
                        Select Case s.Substring(s.Length - 1)
                            Case "1"
                                s = s & "st"
                            Case "2"
                                s = s & "nd"
                            Case "3"
                                s = s & "rd"
                            Case Else
                                s = s & "th"
                        End Select

                    End If

                End If

                ch = ch & " " & s

            Next s

            Return ch.Trim()

        Catch e As Exception

            ' On any error the text is returned unchanged.
            Return inStr

        End Try

    End Function

    ''' <summary>
    ''' The following code examines the current address for any number of different PO Box expressions
    ''' and replaces them with the expression _pob_, which the algorithm is checking for.
    ''' </summary>
    Private Function fixPOBox(ByVal inStr As String) As String

        ' This runs after fixNonWordCharacters, so "p.o. box" has already become "po box".
        ' Replacements are padded with spaces to keep _pob_ a separate word, and fixDoubleSpaces
        ' later removes the extra spaces.
        inStr = Regex.Replace(inStr, "\bpo box\b", " _pob_ ")

        inStr = Regex.Replace(inStr, "\bp o box\b", " _pob_ ")

        inStr = Regex.Replace(inStr, "\bpostofficebox\b", " _pob_ ")

        inStr = Regex.Replace(inStr, "\bpost office box\b", " _pob_ ")

        inStr = Regex.Replace(inStr, "\bpobox\b", " _pob_ ")

        ' The underscores around _pob_ are word characters, so \bpob\b cannot match inside an
        ' already replaced _pob_, and the token is never wrapped twice.
        inStr = Regex.Replace(inStr, "\bpob\b", " _pob_ ")

        inStr = Regex.Replace(inStr, "\bpobx\b", " _pob_ ")

        inStr = Regex.Replace(inStr, "\bpo bx\b", " _pob_ ")

        ' The double and triple space forms are needed because fixDoubleSpaces has not run yet.
        inStr = Regex.Replace(inStr, "\bpo  box\b", " _pob_ ")

        inStr = Regex.Replace(inStr, "\bpo   box\b", " _pob_ ")

        ' A bare "box" counts as a PO box only as the first word.
        inStr = Regex.Replace(inStr, "\Abox\b", " _pob_ ")

        Return inStr.Trim

    End Function

    Private Function fixDirectionalData(ByVal inStr As String) As String

        ' Each pattern needs whitespace on both sides, so a pair at the very start or end of the
        ' text is not merged. This runs before fixNonWordCharacters, so only letters separated by
        ' whitespace alone are joined: "12 n e main" becomes "12 ne main".
        inStr = Regex.Replace(inStr, "\sn\se\s", " ne ")

        inStr = Regex.Replace(inStr, "\sn\sw\s", " nw ")

        inStr = Regex.Replace(inStr, "\ss\se\s", " se ")

        inStr = Regex.Replace(inStr, "\ss\sw\s", " sw ")

        inStr = Regex.Replace(inStr, "\snorth\seast\s", " ne ")

        inStr = Regex.Replace(inStr, "\snorth\swest\s", " nw ")

        inStr = Regex.Replace(inStr, "\ssouth\seast\s", " se ")

        Return Regex.Replace(inStr, "\ssouth\swest\s", " sw ")

    End Function

    Private Function fixNonWordCharacters(ByVal inStr As String) As String

        ' Every character other than a word character, space, &, #, - or ' is removed without
        ' leaving a space. Tabs, carriage returns, periods and soft hyphens vanish and the text on
        ' both sides joins, so "p.o." becomes "po".
        Dim tmp As String = Regex.Replace(inStr, "[^\w &#\-']", "") 'Letting the apostrophe live

        'Let's change any and signs into an and word.
        Return Regex.Replace(tmp, "\s&\s", " and ")

    End Function

    ''' <summary>
    ''' This function checks the first part of a string for two space delimited numbers.
    ''' The string that starts with the numbers can not be less than four words long and the two 
    ''' two numbers must be space delimited. If the first part of the string has two number distict
    ''' words, fon example 17796 12, then this function will rteurn 17796-12
    ''' </summary>
    ''' <param name="inStr">inStr is a string that we want to check to see if it begins with two number words</param>
    ''' <returns>Returns a string with the two number worsd hyphenated together</returns>
    ''' <remarks>An example of a string where this function woudl return true woudl be
    ''' 17796 13 N Wiywen River Dr
    ''' Returns 17796-13 N Wiywen River Dr
    ''' </remarks>
    Private Function fixDoubleNumbericStarts(ByVal inStr As String) As String

        ' Fewer than four words are left alone. "12 34 main st" has four words and becomes "12-34
        ' main st".
        If inStr.Split().Length < 4 Then Return inStr

        ' The pattern is anchored at the start, and the lookahead requires whitespace after the
        ' second number, so "12 34th main st" is not joined.
        Dim doubleNumber As Regex = New Regex("^[0-9]+\s[0-9]+(?=\s)")

        Dim mtch = doubleNumber.Match(inStr).Value

        If mtch.Length > 0 Then

            Dim replaceWith = mtch.Replace(" ", "-")

            Return doubleNumber.Replace(inStr, replaceWith)

        End If

        Return inStr

    End Function

    ''' <summary>
    ''' Fixes dobule spaces existing within any string.
    ''' </summary>
    ''' <param name="inStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function fixDoubleSpaces(ByVal inStr As String) As String

        ' Each pass halves runs of spaces, so four spaces take two passes: 4 to 2 to 1. Only the
        ' space character is handled.
        Dim ch As String = inStr.Replace("  ", " ")

        If ch.Length <> inStr.Length Then
            ch = fixDoubleSpaces(ch)
        Else
            Return ch
        End If

        Return ch

    End Function


#End Region


End Class


#End Region

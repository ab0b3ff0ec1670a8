Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Reflection
Imports System.Text

''' <summary>
''' Two entry points: set the par_ fields and call GenerateMapValueExtended, or read
''' getMapValueExtended with arguments. The chained properties work on m_currentValue instead. The
''' lists and the address parser are loaded once per instance, in the constructor.
''' </summary>
Public Class AlvoRix_keymatch

    Private m_currentValue As String
    Private m_GlobalBaseDir As String = ""
    Private m_ReplaceListDir As String = ""

    ''' <summary>
    ''' Matches any character other than letters, digits, whitespace, "&amp;" and "-". These are
    ''' deleted, not replaced with spaces.
    ''' </summary>
    Private re As New Regex("([^a-z0-9A-Z\s&\-]|['\.])")
    ''' <summary>
    ''' Runs of whitespace and hyphens collapse to one space.
    ''' </summary>
    Private re2 As New Regex("(\s|-)+")
    Private reDomain1 As New Regex("(?i)(?<=www\.|www2\.|web\.|ftp\.|[/@])([\-a-z0-9]{2,})(?=\.)")
    ''' <summary>
    ''' The {2} repeats the same lookahead, so this matches a leading label followed by a dot and at
    ''' least two letters: "acme.com" gives "acme".
    ''' </summary>
    Private reDomain2 As New Regex("(?i)^([\-a-z0-9]{2,})(?=\.[a-z]{2,}){2}")

    Private m_CMDcol As New SolteRen.ISOCountryMatcher
    Private m_StateMatch As BelvoZo.StateMatcher
    Private m_AddressParse As New EvbeNia.StreetAddressParser
    Private m_GlobalNameReplaceList As NameReplaceList
    Private m_GlobalReplaceList As CleanCompanyName
    Private m_DedupeMatchTypesDataSet As New DataSet

    Public par_ResultValue As String
    Public par_InputValue As Object
    Public par_MatchType As String
    Public par_Transpose As Boolean = False
    Public par_Fuzzy As Boolean = False
    Public par_AlphaClean As Boolean = False
    Public par_FirstLetters As Integer = -1
    Public par_BlankReturn As String = ""
    Public par_MatchBlank As Boolean = False
    Public par_RegExText As String = ""
    Public par_KeyStep As Integer = 0

    Public Function GenerateMapValueExtended() As AlvoRix_keymatch
        Try
            Dim outputValue As String = Utility_Functions.DbVarAsString(par_InputValue).Trim()

            ' if blank, return a blank so we can skip creating a UK
            If outputValue.Length = 0 Then
                ' With par_MatchBlank set, blank input gives an empty key even when
                ' par_BlankReturn is not empty.
                If par_MatchBlank Then
                    par_ResultValue = ""
                Else
                    par_ResultValue = par_BlankReturn
                End If

                Return Me
            End If

            ' Run AlphaClean Function
            If par_AlphaClean Then
                outputValue = f_AlphaClean(outputValue)
            End If

            ' perform matching selected in dialog.
            Select Case par_MatchType.ToLower ' case of m_matchtype doesn't match case of options. Make proper case.
                Case "exact"
                    outputValue = outputValue.ToLower()
                Case "firstname"
                    outputValue = f_FirstNameMatch(outputValue).ToLower()
                Case "cleaned account name"
                    outputValue = f_CleanNameMatch(outputValue).ToLower()
                Case "relaxed address match" 'Added 2.12.3.0, 8/3/2010
                    outputValue = f_RelaxedAddressMatch(outputValue).ToLower()
                Case "address match", "street address match"
                    outputValue = f_AddressMatch(outputValue).ToLower()
                Case "salesforce.com id match"
                    ' This result is not lowercased here, but the final ToLower still runs; IDs
                    ' that differ only in case keep distinct keys because their suffixes differ.
                    outputValue = f_SalesforceID(outputValue)
                Case "zip 5 and 9"
                    outputValue = f_Zip5and9(outputValue)
                Case "country match"
                    outputValue = f_Countrymatch(outputValue)
                Case "state match"
                    outputValue = f_Statematch(outputValue)
                Case "domain"
                    outputValue = f_DomainValue(outputValue)
                Case "relaxed domain" 'Added 2.12.16.0, 8/15/2013
                    outputValue = f_relaxedDomainMatch(outputValue)
                Case "numeric"
                    outputValue = f_NumericMatch(outputValue)
                Case "relaxed na phone match"
                    outputValue = f_RelaxedNAPhoneMatch(outputValue)
                Case "acronym"
                    outputValue = f_Acronym(outputValue, par_Transpose, False).ToLower()
                Case "acronym (cleaned name)"
                    outputValue = f_Acronym(outputValue, par_Transpose, True)
                Case "date"
                    outputValue = f_DateMatch(outputValue)
                Case Else
                    ' The letters and words checks share par_FirstLetters as the count; zero or
                    ' less leaves the value unchanged.
                    If par_MatchType.ToLower.StartsWith("first ") And par_MatchType.ToLower.EndsWith(" letters") Then
                        If par_FirstLetters > 0 Then
                            outputValue = f_FirstXXLetters(outputValue, par_FirstLetters)
                        End If
                    End If
                    If par_MatchType.ToLower.StartsWith("first ") And par_MatchType.ToLower.EndsWith(" words") Then
                        If par_FirstLetters > 0 Then
                            outputValue = f_FirstXXWords(outputValue, par_FirstLetters)
                        End If
                    End If
                    ' "regular expression y/n" must be tested before the plain prefix, since it
                    ' also starts with "regular expression".
                    If par_MatchType.ToLower.StartsWith("regular expression y/n") Then
                        outputValue = f_RegularExpressionYesNo(outputValue, par_RegExText)
                    ElseIf par_MatchType.ToLower.StartsWith("regular expression") Then
                        outputValue = f_RegularExpression(outputValue, par_RegExText)
                    End If
            End Select
            outputValue = outputValue.Trim()

            ' Run Transpose Function
            If par_Transpose Then
                ' Transpose runs before the blank check below, so an empty key here becomes "_"
                ' (see f_Transpose) and is not replaced by par_BlankReturn.
                outputValue = f_Transpose(outputValue)
            End If

            ' Run Fuzzy Function
            If par_Fuzzy Then
                outputValue = f_Fuzzy(outputValue)
            End If
            ' Only a result that is empty after every step takes par_BlankReturn, which is then
            ' lowercased with the rest.
            If outputValue.Length = 0 Then
                outputValue = par_BlankReturn
            End If

            ' The catch path skips this ToLower, so a failed conversion, such as an unparseable
            ' date, keeps the input's case.
            par_ResultValue = outputValue.ToLower()
        Catch ex As Exception
            ' When in doubt, return the original value
            par_ResultValue = Utility_Functions.DbVarAsString(par_InputValue).Trim()
        End Try
        Return Me
    End Function

    ''' <summary>
    ''' Creates a new instance of the keymatch function library.
    ''' </summary>
    ''' <param name="inReplaceListDir">Full path to replace lists.</param>
    Public Sub New(inReplaceListDir As String)
        ' The XML must be embedded under exactly this resource name. If it is missing,
        ' GetManifestResourceStream returns Nothing and ReadXml fails, so construction fails.
        Dim dataFile As Stream = Assembly.GetExecutingAssembly().GetManifestResourceStream("FentaLio.DedupeMatchTypes.xml")
        m_DedupeMatchTypesDataSet.ReadXml(dataFile)

        m_GlobalNameReplaceList = New NameReplaceList(inReplaceListDir, False)
        m_GlobalReplaceList = New CleanCompanyName(inReplaceListDir)
        ' The file name is appended with no separator, so inReplaceListDir must end with one.
        ' GlobalBaseDir always ends with "\".
        m_StateMatch = New BelvoZo.StateMatcher(inReplaceListDir & "StateMatchOverRides.txt")
    End Sub

    ''' <summary>
    ''' Update Existing Value with Makes sure the value is in uper case.
    ''' </summary>
    ''' <returns>chained AlvoRix_keymatch object</returns>
    Public ReadOnly Property ToUpper() As AlvoRix_keymatch
        Get
            m_currentValue = f_ToUpper(m_currentValue)
            Return Me
        End Get
    End Property
    ''' <summary>
    ''' Accepts the input string and Makes sure the value is in uper case.
    ''' </summary>
    ''' <param name="inStr">Value to be made uppercase</param>
    Public Function f_ToUpper(ByVal inStr As String) As String
        Return inStr.ToUpper()
    End Function

    ''' <summary>
    ''' Update Existing Value with Makes sure the value is in lower case.
    ''' </summary>
    ''' <returns>chained AlvoRix_keymatch object</returns>
    Public ReadOnly Property ToLower() As AlvoRix_keymatch
        Get
            m_currentValue = f_ToLower(m_currentValue)
            Return Me
        End Get
    End Property

    Public Function f_ToLower(ByVal inStr As String) As String
        Return inStr.ToLower()
    End Function
    Public ReadOnly Property Trim(Optional ByVal Trimchar As String = " ") As AlvoRix_keymatch
        Get
            m_currentValue = f_Trim(m_currentValue, Trimchar)
            Return Me
        End Get
    End Property
    ''' <summary>
    ''' Update Existing Value with Makes sure the value is trimmed.
    ''' </summary>
    ''' <returns>The trimmed string.</returns>
    Public Function f_Trim(ByVal inStr As String, Optional ByVal TrimChar As String = " ") As String
        ' CChar keeps only the first character of TrimChar, so only that one character is trimmed
        ' from both ends.
        Return inStr.Trim(CChar(TrimChar))
    End Function

    ''' <summary>
    ''' Returns the first letter of the string.
    ''' </summary>
    ''' <value>Updates the existing value.</value>
    ''' <returns>chained AlvoRix_keymatch object</returns>
    Public ReadOnly Property FirstLetter() As AlvoRix_keymatch
        Get
            m_currentValue = f_FirstLetter(m_currentValue)
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Returns the first letter of the string.
    ''' </summary>
    ''' <param name="inStr">The string to match.</param>
    ''' <returns>A string that is the first letter of the string.</returns>
    Public Function f_FirstLetter(ByVal inStr As String) As String
        If inStr.Length = 0 Then
            Return ""
        Else
            Return inStr.Substring(0, 1)
        End If
    End Function

    Public ReadOnly Property relaxedDomainMatch As String
        Get
            m_currentValue = f_relaxedDomainMatch(m_currentValue)
            Return m_currentValue
        End Get
    End Property

    Public Function f_relaxedDomainMatch(ByVal inStr As String) As String
        ' Returns substring because lookahead asserition is zero-width

        Dim workstr As String = inStr
        workstr = Regex.Replace(workstr, "http://", "", RegexOptions.IgnoreCase)
        workstr = Regex.Replace(workstr, "https://", "", RegexOptions.IgnoreCase)
        workstr = Regex.Replace(workstr, "ftp://", "", RegexOptions.IgnoreCase)

        Try
            Dim matchstr As String = reDomain1.Match(workstr).ToString
            If matchstr.Length > 0 Then Return matchstr

            matchstr = reDomain2.Match(workstr).ToString
            If matchstr.Length > 0 AndAlso Not matchstr.ToLower.Equals("www") Then Return matchstr

            ' at this point we failed to match a non-www part. Return the original input string.
            Return inStr
        Catch ex As Exception
            Return inStr
        End Try
    End Function
    ''' <summary>
    ''' Returns just the domain we want from an email address or web address.
    ''' </summary>
    ''' <returns>The domain part of the current value.</returns>
    Public ReadOnly Property domainValue() As String
        Get
            m_currentValue = f_DomainValue(m_currentValue)
            Return m_currentValue
        End Get
    End Property

    ''' <summary>
    ''' Returns just the domain we want from an email address or web address.
    ''' </summary>
    ''' <param name="inStr">Sting to examine.</param>
    ''' <returns>The domain part of the string.</returns>
    Public Function f_DomainValue(ByVal inStr As String) As String
        Try
            Dim InputEmailPosition = inStr.IndexOf("@")
            If InputEmailPosition >= 0 Then
                inStr = inStr.Substring(InputEmailPosition + 1)
            Else
                InputEmailPosition = inStr.ToLower.IndexOf("www.")
                If InputEmailPosition >= 0 Then
                    inStr = inStr.Substring(InputEmailPosition + 4)
                End If
            End If
        Catch ex As Exception
            Return inStr
        End Try
        Return inStr
    End Function

    ''' <summary>
    ''' Converts a 15 or 18 character salesforce.com ID to its 18 character form.
    ''' </summary>
    ''' <returns>updated AlvoRix_keymatch object.</returns>
    Public ReadOnly Property SalesforceID() As AlvoRix_keymatch
        Get
            m_currentValue = f_SalesforceID(m_currentValue)
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Converts a 15 or 18 character salesforce.com ID to its 18 character form.
    ''' </summary>
    ''' <param name="inStr">Sting to examine.</param>
    ''' <returns>The 18 character ID, or the input if it is not an ID.</returns>
    Public Function f_SalesforceID(ByVal inStr As String) As String
        If inStr.Length = 15 Or inStr.Length = 18 Then
            ' An 18-character input is cut back to 15 and its suffix is rebuilt from the case of
            ' those 15, so both forms of one ID give the same key. Any other 15- or 18-character
            ' value also gets a suffix.
            inStr = inStr.Substring(0, 15)
            ' Compute a 3 digit extension using the upper/lower case character algorithm.
            Dim Suffix As String = ""
            ' 32 = 26 letters (A-Z), and numbers 0-5
            Dim BaseLookupSetOf32 As String() = New String(32) {}
            ' Base-32 lookup table
            For ix As Integer = 65 To 90
                BaseLookupSetOf32(ix - 65) = Chr(ix)
            Next
            For ix As Integer = 48 To 53
                ' ix - 22 puts "0" (48) at slot 26 and "5" (53) at slot 31, right after the
                ' letters.
                BaseLookupSetOf32(ix - 22) = Chr(ix)
            Next
            For loopCounter As Integer = 0 To 2  ' iterate three times
                Dim arrChars As Char() = inStr.ToCharArray(loopCounter * 5, 5)
                ' Each 5-character chunk becomes a 5-bit number from its case pattern, 0 to 31,
                ' which indexes the table. For the chunk "aBcDe" the bits read "01010", so the
                ' index is 10 and the suffix letter is "K".
                Dim iLookupTableIndex As Byte = Convert.ToByte(ConvertChunkToBitString(arrChars), 2)
                Suffix &= BaseLookupSetOf32(iLookupTableIndex)
            Next
            inStr &= Suffix
        End If
        Return inStr
    End Function

    Public Function ConvertChunkToBitString(ByRef Chunk As Char()) As String
        ' Counts the number of upper case characters in a chunk, 
        ' and returns a bit string where the bit is '1' if the 
        ' character is an upper case letter.
        Dim BitString As String = ""
        ' Check each character in the chunk to see if it is an 
        ' upper case letter.
        For ix As Integer = 4 To 0 Step -1
            If Char.IsUpper(Chunk(ix)) Then BitString &= "1" Else BitString &= "0"
        Next
        Return BitString
    End Function

    ''' <summary>
    ''' Takes a 5 digit zip code from a 9 digit zip code.
    ''' </summary>
    ''' <returns>updated AlvoRix_keymatch object</returns>
    Public ReadOnly Property Zip5and9() As AlvoRix_keymatch
        Get
            m_currentValue = f_Zip5and9(m_currentValue)
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Takes a 5 digit zip code from a 9 digit zip code, added leading zeros to non-US codes.
    ''' </summary>
    ''' <param name="inStr">The field value returned from the current key.</param>
    ''' <returns>A 5-digit zip code with leading zeros.</returns>
    Public Function f_Zip5and9(ByVal inStr As String) As String
        ' Only a hyphen after the first character cuts the value, so "02134-1234" gives "02134".
        ' Values of five or more characters with no hyphen are kept whole.
        If inStr.IndexOf("-") > 0 Then inStr = inStr.Substring(0, inStr.IndexOf("-"))
        ' Short codes are left-padded: "123" becomes "00000123", whose last five characters are
        ' "00123". Empty input gives "00000".
        If inStr.Length < 5 Then             'Padd out blank zipcodes with zeros
            inStr = "00000" & inStr
            inStr = inStr.Substring(inStr.Length - 5)
        End If
        Return inStr.ToLower()
    End Function

    ''' <summary>
    ''' Matches country names to a 3-Character ISO code from a variety of country names.
    ''' </summary>
    ''' <returns>A 3-character ISO code.</returns>
    Public ReadOnly Property CountryMatch() As AlvoRix_keymatch
        Get
            m_currentValue = f_Countrymatch(m_currentValue)
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Matches country names to a 3-Character ISO code from a variety of country names.
    ''' </summary>
    ''' <param name="inStr">The field value returned from the current key.</param>
    ''' <returns>A 3-character ISO code.</returns>
    Private Function f_Countrymatch(ByVal inStr As String) As String
        Return m_CMDcol.getFixedCountry3CharName(inStr)
    End Function

    ''' <summary>
    ''' Matches state names to a 2-Character US state code from a variety of inputs.
    ''' </summary>
    ''' <returns>A 2-character state code.</returns>
    Public ReadOnly Property StateMatch() As AlvoRix_keymatch
        Get
            m_currentValue = f_Statematch(m_currentValue)
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Matches state names to a 2-Character US state code from a variety of inputs.
    ''' </summary>
    ''' <param name="inStr">The field value returned from the current key.</param>
    ''' <returns>A 2-character state code.</returns>
    Private Function f_Statematch(ByVal inStr As String) As String
        Return m_StateMatch.getFixedStateName(inStr)
    End Function

    ''' <summary>
    ''' Replace underlines, commas, apostrophes, dashes and similar items from company names with a space.
    ''' </summary>
    ''' <returns>The Clean Alpha of a string</returns>
    Public ReadOnly Property AlphaClean() As AlvoRix_keymatch
        Get
            m_currentValue = f_AlphaClean(m_currentValue)
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Replace underlines, commas, apostrophes, dashes and similar items from company names with a space.
    ''' </summary>
    ''' <param name="inStr">Value to be cleaned.</param>
    ''' <returns>The Clean Alpha of a string</returns>
    Public Function f_AlphaClean(ByVal inStr As String) As String
        ' Deletion comes first, so "O'Neil-Smith,  Co." becomes "ONeil-Smith  Co" and then "ONeil
        ' Smith Co".
        inStr = re2.Replace(re.Replace(inStr, ""), " ")
        Return inStr
    End Function

    ''' <summary>
    ''' Sorts company, contains company or company names into a standard order.
    ''' </summary>
    ''' <returns>A Sorted string</returns>
    Public ReadOnly Property Transpose() As AlvoRix_keymatch
        Get
            m_currentValue = f_Transpose(m_currentValue)
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Sorts company, contains company or company names into a standard order.
    ''' </summary>
    ''' <param name="inStr">Company string to transpose.</param>
    ''' <returns>A Sorted string</returns>
    Public Function f_Transpose(ByVal inStr As String) As String
        Dim tSB As New System.Text.StringBuilder
        ' Splitting on a single space means runs of spaces give empty entries, which sort first
        ' and add leading underscores. "Smith Acme" gives "Acme_Smith".
        Dim tSort As String() = inStr.Split(" "c)
        System.Array.Sort(tSort)
        tSB.Length = 0
        For Each strEntry As String In tSort
            tSB.Append(strEntry & "_")
        Next
        ' A lone "_" from an empty input is not trimmed, so empty input returns "_".
        If tSB.Length > 1 Then
            tSB.Length = tSB.Length - 1
        End If
        Return tSB.ToString
    End Function

    ''' <summary>
    ''' Strips Country Codes from Phone number and extracts the number after the 00-0 area code.
    ''' </summary>
    ''' <returns>Relaxed North Amertican (digits 4-10, excluding area code) phone number.</returns>
    Public ReadOnly Property RelaxedNAPhoneMatch() As AlvoRix_keymatch
        Get
            m_currentValue = f_RelaxedNAPhoneMatch(m_currentValue)
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Strips Country Codes from Phone number and extracts the number after the 00-0 area code.
    ''' </summary>
    ''' <param name="inStr">The phone number to clean.</param>
    ''' <returns>Relaxed North Amertican (digits 4-10, excluding area code) phone number.</returns>
    Public Function f_RelaxedNAPhoneMatch(ByVal inStr As String) As String
        Dim workPhone As New System.Text.StringBuilder

        ' if blank, return a blank so we can skip creating a UK
        If inStr.Length = 0 Then Return ""

        workPhone.Length = 0
        workPhone.Append(Utility_Functions.MakeInt(inStr))

        If workPhone.Length = 0 Then Return ""

        ' Exactly one leading "0" or "1" is dropped.
        If workPhone(0) = "0" Or workPhone(0) = "1" Then
            workPhone.Remove(0, 1)
        End If
        ' Up to 7 digits are kept whole, 8 or 9 digits are returned whole, and 10 or more keep
        ' only the 7 digits after the first three. If MakeInt yields 12125550123, dropping the 1
        ' gives 2125550123, and Substring(3, 7) gives 5550123. Digits past the tenth are
        ' discarded.
        If workPhone.Length <= 7 Then
            Return workPhone.ToString()
        Else
            If workPhone.Length >= 10 Then
                Return workPhone.ToString().Substring(3, 7)
            Else
                Return workPhone.ToString()
            End If
        End If
    End Function

    ''' <summary>
    ''' Converts the string to a one or two place (plus up to 3-character check digit) meta-phone fuzzy value.
    ''' </summary>
    ''' <returns>The "sounds like" meta-phone value for the string.</returns>
    Public ReadOnly Property Fuzzy() As AlvoRix_keymatch
        Get
            m_currentValue = f_Fuzzy(m_currentValue)
            Return Me
        End Get
    End Property
    ''' <summary>
    ''' Converts the string to a one or two place (plus up to 3-character check digit) meta-phone fuzzy value.
    ''' </summary>
    ''' <param name="inStr">The string to fuzz.</param>
    ''' <returns>The "sounds like" meta-phone value for the string.</returns>
    Public Function f_Fuzzy(ByVal inStr As String) As String
        Return MetaPhoneUtil.MetaphoneVb(inStr).ToLower()
    End Function

    ''' <summary>
    ''' Builds an address match string from a variety of address inputs.
    ''' </summary>
    ''' <returns>A relaxed address match string.</returns>
    ''' <remarks>New in v2.12.13.0 of AlvoRix Data Studio, 7/1/2011</remarks>
    Public ReadOnly Property RelaxedAddressMatch() As AlvoRix_keymatch
        Get
            m_currentValue = f_RelaxedAddressMatch(m_currentValue)
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Builds an address match string from a variety of address inputs.
    ''' </summary>
    ''' <param name="inStr">The field value returned from the current key.</param>
    ''' <returns>A relaxed address match string.</returns>
    ''' <remarks>New in v2.12.13.0 of AlvoRix Data Studio, 7/1/2011</remarks>
    Public Function f_RelaxedAddressMatch(ByVal inStr As String) As String
        'Watch for errors down the line caused by returning a value shorter than two letters.
        If inStr.Length < 6 Then
            Return inStr
        Else
            ' m_AddressParse is one instance per object and holds its input and result between
            ' these calls, so calls on the same object must not overlap. Values under six
            ' characters skip the parser, and invalid parses fall back to the input.
            m_AddressParse.inputAddress = inStr
            m_AddressParse.Parse()
            If m_AddressParse.ParsedAddress.validAddress() Then
                Return m_AddressParse.ParsedAddress.RelaxedAddress
            Else
                Return inStr
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds an address match string from a variety of address inputs.
    ''' </summary>
    ''' <returns>An address match string.</returns>
    Public ReadOnly Property AddressMatch() As AlvoRix_keymatch
        Get
            m_currentValue = f_AddressMatch(m_currentValue)
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Builds an address match string from a variety of address inputs.
    ''' </summary>
    ''' <param name="inStr">The field value returned from the current key.</param>
    ''' <returns>An address match string.</returns>
    Public Function f_AddressMatch(ByVal inStr As String) As String
        'Watch for errors down the line caused by returning a value shorter than two letters.
        If inStr.Length < 6 Then
            Return inStr
        Else
            ' The same shared parser and fallbacks apply as in f_RelaxedAddressMatch; only the
            ' returned form differs.
            m_AddressParse.inputAddress = inStr
            m_AddressParse.Parse()
            If m_AddressParse.ParsedAddress.validAddress() Then
                Return m_AddressParse.ParsedAddress.Address
            Else
                Return inStr
            End If
        End If
    End Function

    Public ReadOnly Property DateMatch() As AlvoRix_keymatch
        Get
            m_currentValue = f_DateMatch(m_currentValue)
            Return Me
        End Get
    End Property

    Public Function f_DateMatch(ByVal inStr As String) As String
        ' Parsing follows the current culture, so day and month order depends on the machine.
        ' Unparseable text throws, and the caller's catch returns the input.
        Dim frmtDate As Date = System.Convert.ToDateTime(inStr)
        Return frmtDate.ToString("yyyy-MM-dd")
    End Function

    ''' <summary>
    ''' Removes all characters that are not 0123456789.
    ''' </summary>
    ''' <returns>Numeric Match</returns>
    Public ReadOnly Property NumericMatch() As AlvoRix_keymatch
        Get
            m_currentValue = f_NumericMatch(m_currentValue)
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Removes all characters that are not 0123456789.
    ''' </summary>
    ''' <param name="inStr">The says field.</param>
    ''' <returns>Numeric Match</returns>
    Public Function f_NumericMatch(ByVal inStr As String) As String
        Dim NegativeNumberFlag As Boolean = False
        'put in some protection for errors
        Dim replaceText As New Regex("[^0123456789.]")
        If inStr.Length.Equals(0) Then Return ""
        Try
            If inStr.Substring(0, 1).Equals("-") Then NegativeNumberFlag = True
        Catch ex As Exception
            Return ""
        End Try

        If NegativeNumberFlag = True Then
            Return "-" & replaceText.Replace(inStr, "")
        Else
            Return replaceText.Replace(inStr, "")
        End If
    End Function

    ''' <summary>
    ''' Performs a first name match on the input by converting nicknames to first names.
    ''' </summary>
    ''' <returns>First Name String.</returns>
    Public ReadOnly Property FirstNameMatch() As AlvoRix_keymatch
        Get
            m_currentValue = f_FirstNameMatch(m_currentValue)
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Performs a first name match on the input by converting nicknames to first names.
    ''' </summary>
    ''' <param name="inStr">First name field.</param>
    ''' <returns>First Name String.</returns>
    Public Function f_FirstNameMatch(ByVal inStr As String) As String
        Return m_GlobalNameReplaceList.GetName(inStr).ToLower()
    End Function

    ''' <summary>
    ''' Removes the last work (corp, ltd) +1 from the clean-match name (e.g. [Big Company Inc.] results in [Big Company]).
    ''' </summary>
    ''' <param name="inStr">value to be changed.</param>
    ''' <returns>cleaned last name.</returns>
    Public Function f_CleanNameMatch(ByVal inStr As String) As String
        Return m_GlobalReplaceList.CleanName(inStr, False)
    End Function

    ''' <summary>
    ''' Returns the first X letters of the field as in input into the function.
    ''' </summary>
    ''' <returns>updated AlvoRix_keymatch object containing new value</returns>
    Public ReadOnly Property FirstXXLetters(ByVal numLetters As Integer) As AlvoRix_keymatch
        Get
            m_currentValue = f_FirstXXLetters(m_currentValue, numLetters)
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Returns the first X letters of the field as in input into the function.
    ''' </summary>
    ''' <param name="inStr">The field value returned from the current key.</param>
    ''' <param name="numLetters">The desired number of letters.</param>
    ''' <returns>A string composed of the first number defined of characters.</returns>
    Public Function f_FirstXXLetters(ByVal inStr As String, ByVal numLetters As Integer) As String
        ' numLetters must not be negative, or Substring throws.
        If inStr.Length <= numLetters Then
            Return inStr.ToLower()
        Else
            Return inStr.Substring(0, numLetters).ToLower()
        End If
    End Function

    ''' <summary>
    ''' Returns the first X words of the field as in input into the function.
    ''' </summary>
    ''' <param name="inStr">The field value returned from the current key.</param>
    ''' <param name="numWords">The desired number of words.</param>
    ''' <returns>A string composed of the first number defined of words.</returns>
    Public Function f_FirstXXWords(ByVal inStr As String, ByVal numWords As Integer) As String
        Try
            Dim tReturn As String = String.Empty
            ' Splitting on a single space means doubled spaces count as empty words. Two words of
            ' "Big  Blue Co" give just "big".
            Dim vBig As String() = inStr.Split(" "c)
            ' The count is capped at the number of entries. A numWords of zero or less returns "".
            Dim upTo = Math.Min(numWords - 1, UBound(vBig))
            For ix As Integer = 0 To upTo
                tReturn &= vBig(ix) & " "
            Next
            Return tReturn.ToLower().Trim()
        Catch ex As Exception
            Return inStr.ToLower()
        End Try
    End Function

    ''' <summary>
    ''' Returns the acronym of a field as if input into the function.
    ''' </summary>
    ''' <param name="inStr">The field value returned from the current key.</param>
    ''' <param name="transposeWords">Sorts words alphabetically for better matches.</param>
    ''' <param name="CleanName">If true CleanName function is called before processing.</param>
    ''' <returns>The acronym of the first letters of words in inputted field.</returns>
    Public Function f_Acronym(ByVal inStr As String, ByVal transposeWords As String, Optional ByVal CleanName As Boolean = False) As String
        Dim tReturn As String = String.Empty
        ' AlphaClean first collapses whitespace to single spaces, so Split yields no empty words
        ' from the raw input.
        inStr = f_AlphaClean(inStr)

        If inStr.Length = 0 Then Return ""

        If CleanName Then
            inStr = m_GlobalReplaceList.CleanName(inStr, True)
        End If

        Dim s As String()
        s = inStr.Split()

        ' transposeWords is a String read with CBool, so callers pass "True" or "False"; a Boolean
        ' argument converts to those. Any other text throws.
        If CBool(transposeWords) Then
            Array.Sort(s)
        End If

        ' A one-word value is returned whole rather than as its first letter. "Big Blue Widget"
        ' gives "BBW"; with sorting, "Widget Big Blue" gives the same.
        If s.Length = 1 Then
            Return inStr
        Else
            For Each xs As String In s
                tReturn &= xs.Substring(0, 1)
            Next
            Return tReturn
        End If
    End Function

    Public Function f_RegularExpression(ByVal inStr As String, ByVal RegExText As String) As String
        Try
            ' No match gives "", which later takes the blank handling of the caller. A bad pattern
            ' throws, and the input is returned.
            Return Regex.Match(inStr, RegExText, RegexOptions.IgnoreCase).ToString()
        Catch ex As Exception
            Return inStr
        End Try
    End Function

    ''' <summary>
    ''' Returns True if a string matched using a regular expression.
    ''' </summary>
    ''' <param name="inStr">The field value returned from the current key.</param>
    ''' <param name="RegExText">The regular expression used.</param>
    ''' <returns>"Yes" if the regular expression matched the string, "No" otherwise.
    ''' If the match is empty because no match was found, "No" is returned.</returns>
    Public Function f_RegularExpressionYesNo(ByVal inStr As String, ByVal RegExText As String) As String
        Try
            ' A bad pattern returns the input itself, not "No".
            If Regex.Match(inStr, RegExText, RegexOptions.IgnoreCase).Success Then
                Return "Yes"
            End If
            Return "No"
        Catch ex As Exception
            Return inStr
        End Try
    End Function

    ''' <summary>
    ''' Runs the same steps as GenerateMapValueExtended but from arguments, leaving the par_ fields
    ''' untouched. Blank input always gives "", with no par_MatchBlank choice. Transpose reaches
    ''' f_Acronym in its String form.
    ''' </summary>
    Public ReadOnly Property getMapValueExtended(ByVal InObj As Object, ByVal MatchType As String, Optional ByVal Transpose As Boolean = False, Optional ByVal Fuzzy As Boolean = False, Optional ByVal AlphaClean As Boolean = False, Optional ByVal FirstLetters As Integer = -1, Optional ByVal BlankReturn As String = "", Optional ByVal RegExText As String = "") As String
        Get
            Try
                Dim outputValue As String = Utility_Functions.DbVarAsString(InObj).Trim()

                ' if blank, return a blank so we can skip creating a UK
                If outputValue.Length = 0 Then Return ""

                ' Run AlphaClean Function
                If AlphaClean Then
                    outputValue = f_AlphaClean(outputValue)
                End If

                ' perform matching selected in dialog.
                Select Case MatchType.ToLower
                    Case "exact"
                        outputValue = outputValue.ToLower()
                    Case "firstname"
                        outputValue = f_FirstNameMatch(outputValue).ToLower()
                    Case "cleaned account name"
                        outputValue = f_CleanNameMatch(outputValue).ToLower()
                    Case "relaxed address match"
                        outputValue = f_RelaxedAddressMatch(outputValue).ToLower()
                    Case "address match", "street address match"
                        outputValue = f_AddressMatch(outputValue).ToLower()
                    Case "salesforce.com id match"
                        outputValue = f_SalesforceID(outputValue)
                    Case "zip 5 and 9"
                        outputValue = f_Zip5and9(outputValue)
                    Case "country match"
                        outputValue = f_Countrymatch(outputValue)
                    Case "state match"
                        outputValue = f_Statematch(outputValue)
                    Case "domain"
                        outputValue = f_DomainValue(outputValue)
                    Case "relaxed domain"
                        outputValue = f_relaxedDomainMatch(outputValue)
                    Case "numeric"
                        outputValue = f_NumericMatch(outputValue)
                    Case "relaxed na phone match"
                        outputValue = f_RelaxedNAPhoneMatch(outputValue)
                    Case "acronym"
                        outputValue = f_Acronym(outputValue, CStr(Transpose), False).ToLower()
                    Case "acronym (cleaned name)"
                        outputValue = f_Acronym(outputValue, CStr(Transpose), True)
                    Case "date"
                        outputValue = f_DateMatch(outputValue)
                    Case Else
                        If MatchType.ToLower.StartsWith("first ") And MatchType.ToLower.EndsWith(" letters") Then
                            If FirstLetters > 0 Then
                                outputValue = f_FirstXXLetters(outputValue, FirstLetters)
                            End If
                        End If
                        If MatchType.ToLower.StartsWith("first ") And MatchType.ToLower.EndsWith(" words") Then
                            If FirstLetters > 0 Then
                                outputValue = f_FirstXXWords(outputValue, FirstLetters)
                            End If
                        End If
                        If MatchType.ToLower.StartsWith("regular expression y/n") Then
                            outputValue = f_RegularExpressionYesNo(outputValue, RegExText)
                        ElseIf MatchType.ToLower.StartsWith("regular expression") Then
                            outputValue = f_RegularExpression(outputValue, RegExText)
                        End If
                End Select
                outputValue = outputValue.Trim()

                ' Run Transpose Function
                If Transpose Then
                    outputValue = f_Transpose(outputValue)
                End If

                ' Run Fuzzy Function
                If Fuzzy Then
                    outputValue = f_Fuzzy(outputValue)
                End If
                If outputValue.Length = 0 Then
                    outputValue = BlankReturn
                End If

                Return outputValue.ToLower()
            Catch ex As Exception
                ' When in doubt, return the original value
                Return Utility_Functions.DbVarAsString(InObj).Trim()
            End Try
        End Get
    End Property

    Public Sub EditNameReplaceList(Optional ByVal vsm As Object = Nothing)
        m_GlobalNameReplaceList.Edit(vsm)
    End Sub
    Public Sub EditReplaceList(Optional ByVal vsm As Object = Nothing)
        m_GlobalReplaceList.Edit(vsm)
    End Sub

    Public ReadOnly Property CMDcol() As SolteRen.ISOCountryMatcher
        Get
            Return m_CMDcol
        End Get
    End Property

    Public Property GlobalBaseDir() As String
        Get
            If m_GlobalBaseDir.Length = 0 Then
                ' The directory of the CodeBase URI can come back prefixed with "file:\". Those
                ' six characters are cut so the result is a plain path. The value is cached;
                ' setting "" makes the next read recompute it.
                Dim gp As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.GetName.CodeBase)
                If gp.ToLower.IndexOf("file:\") >= 0 Then
                    gp = gp.Substring(6)
                End If
                m_GlobalBaseDir = gp & "\"
            End If
            Return m_GlobalBaseDir
        End Get
        Set(ByVal value As String)
            m_GlobalBaseDir = value
        End Set
    End Property

    Public Property ReplaceListDir() As String
        Get
            If m_ReplaceListDir.Length = 0 Then
                m_ReplaceListDir = GlobalBaseDir()
            End If
            Return m_ReplaceListDir
        End Get
        Set(ByVal value As String)
            m_ReplaceListDir = value
        End Set
    End Property

    Public ReadOnly Property DedupeMatchTypesTable() As DataTable
        Get
            ' Returns Nothing if the embedded XML has no table of this name.
            Return m_DedupeMatchTypesDataSet.Tables("DedupeMatchTypes")
        End Get
    End Property

End Class

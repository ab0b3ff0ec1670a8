' Exposes a set of field-transforming functions for string slicing and casing, rounding, dates,
' and cleanup of phone numbers, zip codes, addresses, names, states and countries. Each takes
' loosely typed values and returns a converted result. Many of them catch exceptions and fall back
' to the input, an empty string, zero or DateTime.MinValue instead of throwing. One instance holds
' the helper objects: the proper-case converters, the address and name parsers, the state and
' country matchers and a zip pattern. Their settings, such as UseFuzzyMatch and ReturnLongName,
' are set just before each lookup and stay set afterward. The random functions share a seed-once
' flag.
Imports System.Text.RegularExpressions
Imports FentaLio
Imports PhoneNumbers
Public Class EvalFunctions
	''' <summary>
	''' Used by the address and proper-case name functions below; the constructor attaches the
	''' override file to it when that file exists.
	''' </summary>
	Private setProperCase As new NameCase(False)
    Private setProperCaseWithState As new NameCase(True)
    Private addressParse As new EvbeNia.StreetAddressParser
	''' <summary>
	''' Built during field initialization, before the constructor body runs, with an overrides file
	''' path in the replace-list directory.
	''' </summary>
	Private stateMatch As New BelvoZo.StateMatcher(StartupGlobals.DTGlobalFiles.BaseDirReplaceList(False) & "StateMatchOverRides.txt")
    Private countryMatch As New SolteRen.ISOCountryMatcher()
    Private nameParser As New FentaLio.NameParser
	''' <summary>
	''' Matches the whole string only: 4 or 5 digits, optionally followed by a hyphen and exactly 4
	''' digits. For example "2134" and "02134-1234" pass, while "02134 1234" and "2134-56" fail.
	''' </summary>
	Private retExPrimaryCheck As New Regex("\A[0-9]{4,5}(?:-[0-9]{4})?\z")

	Sub New()
		' The override file is attached only when it exists, so without it both converters run on
		' their own defaults; both get the same file.
		If IO.File.Exists(StartupGlobals.DTGlobalFiles.BaseDirReplaceList(False) & "ProperCaseOverrides.txt") Then
			setProperCase.UserCaseOverridesFile = StartupGlobals.DTGlobalFiles.BaseDirReplaceList(False) & "ProperCaseOverrides.txt"
			setProperCaseWithState.UserCaseOverridesFile = StartupGlobals.DTGlobalFiles.BaseDirReplaceList(False) & "ProperCaseOverrides.txt"
		End If
	End Sub

	Public Function toNumber(InputValue As Object) As Double
		Return util.DbVarAsDouble(InputValue)
	End Function

	Public Function convertToString(InputValue As Object) As String
		Return CStr(InputValue)
	End Function

	Public Function now() As DateTime
		Return DateAndTime.Now
	End Function

	Public Function today() As DateTime
		Return DateAndTime.Today
	End Function

	''' <summary>
	''' Per-instance flag, so each EvalFunctions object calls Randomize once no matter how many
	''' random values it produces.
	''' </summary>
	Private randomSeeded As Boolean = False

	' Randomize seeds from the system timer on the first call only.
	Private Sub SeedRandomOnce()
		If Not randomSeeded Then
			Randomize()
			randomSeeded = True
		End If
	End Sub

	Public Function random_0to1() As Double
		SeedRandomOnce()
		Return util.Convert2Double(Rnd())
	End Function

	Public Function random_0to100() As Integer
		SeedRandomOnce()
		' Rnd returns a value in [0, 1), and CInt rounds rather than truncates, so the result
		' spans 0 to 100 inclusive. For example 0.996 * 100 = 99.6 becomes 100.
		Return CInt(Rnd() * 100)
	End Function

    Public Function Mid_1(StringValue As String, index As Double) As String
        ' Mid is 1-based and CInt rounds the Double with banker's rounding, so Mid_1("abcdef", 3)
        ' gives "cdef" and an index of 2.5 becomes 2.
        Return Mid(StringValue, CInt(index))
    End Function

    Public Function Mid_2(StringValue As String, index As Double, Length As Double) As String
        Return Mid(StringValue, CInt(index), CInt(Length))
    End Function

	Public Function Left(StringValue As String, NumberOfChars As Double) As String
		' Counts of zero or less give "", and counts at or past the length give the whole string,
		' so callers never get an argument error from Strings.Left.
		If CInt(NumberOfChars) <= 0 Then Return ""
		If CInt(NumberOfChars) >= StringValue.Length Then Return StringValue
		Return Strings.Left(StringValue, CInt(NumberOfChars))
	End Function

	Public Function Right(StringValue As String, NumberOfChars As Double) As String
		If CInt(NumberOfChars) <= 0 Then Return ""
		If CInt(NumberOfChars) >= StringValue.Length Then Return StringValue
		Return Strings.Right(StringValue, CInt(NumberOfChars))
	End Function

	Public Function len(StringValue As String) As Double
		Return Strings.Len(StringValue)
	End Function

	Public Function isNull(inputObject As Object) As Boolean
		Try
			' DBNull must be tested before CStr, because CStr(DBNull) throws and the catch would
			' then report False. Nothing, an empty string form and DateTime.MinValue also count as
			' null.
			If IsDBNull(inputObject) Then Return True
			If IsNothing(inputObject) Then Return True
			If CStr(inputObject).Length.Equals(0) Then Return True
			If inputObject.GetType().ToString().ToLower().Equals("system.datetime") Then
				If inputObject = Date.MinValue Then Return True
			End If
			Return False
		Catch ex As Exception
			Return False
		End Try
	End Function

    ''' <summary>
    ''' The chosen value is converted to a Double and returned in its string form, so "5" comes back
    ''' as "5" and "5.50" as "5.5". If the condition conversion throws, the false value is used.
    ''' </summary>
    Public Function if_NumberReturn(Condition As Object, TrueValue As Object, FalseValue As Object) As String
        Try
            If util.DbVarAsBoolean(Condition) Then
                Return util.DbVarAsDouble(TrueValue).ToString
            Else
                Return util.DbVarAsDouble(FalseValue).ToString
            End If
        Catch ex As Exception
            Return util.DbVarAsDouble(FalseValue).ToString
        End Try
    End Function

    Public Function if_DateReturn(Condition As Boolean, TrueValue As DateTime, FalseValue As DateTime) As DateTime
        Try
            If Condition Then
                Return TrueValue
            Else
                Return FalseValue
            End If
        Catch ex As Exception
            Return FalseValue
        End Try
    End Function

    Public Function if_StringReturn(Condition As Boolean, TrueValue As String, FalseValue As String) As String
        Try
            If Condition Then
                Return TrueValue
            Else
                Return FalseValue
            End If
        Catch ex As Exception
            Return FalseValue
        End Try
    End Function

	Public Function FileNameWithExtension(pathAndFileName As String) As String
		Try
			Return IO.Path.GetFileName(pathAndFileName)
		Catch ex As Exception
			Return pathAndFileName
		End Try
	End Function

	''' <summary>
	''' A new Regex is built from the pattern on every call. The result is the first match's text,
	''' or "" when nothing matches or the pattern is invalid.
	''' </summary>
	Public Function RegExMatch(InputString As Object, RegularExpression As Object) As String
		Try
			Dim regex As New Regex(RegularExpression)
			Return regex.Match(InputString).Value
		Catch ex As Exception
			Return ""
		End Try
	End Function

	Public Function AllTextBeforeChar(InputString As Object, CharToSearchFor As Object) As String
		Try
			' Searches for the whole search string, not just one character, and takes the text
			' before its first occurrence, for example ("a@b@c", "@") gives "a". A missing search
			' string yields "".
			Dim idx As Integer = CStr(InputString).IndexOf(CStr(CharToSearchFor))
			If idx.Equals(-1) Then Return ""
			Return CStr(InputString).Substring(0, idx)
		Catch ex As Exception
			Return ""
		End Try
	End Function

	Public Function AllTextAfterChar(InputString As Object, CharToSearchFor As Object) As String
		Try
			Dim idx As Integer = CStr(InputString).IndexOf(CStr(CharToSearchFor))
			If idx.Equals(-1) Then Return ""
			' Skips exactly one character past the match position, so ("a@b@c", "@") gives "b@c".
			Return CStr(InputString).Substring(idx + 1)
		Catch ex As Exception
			Return ""
		End Try
	End Function

	Public Function FirstWord(StringValue As String) As String
		Try
			' Splits on single spaces, so a leading space makes the first word "".
			Return StringValue.Split(CChar(" "))(0)
		Catch ex As Exception
			Return StringValue
		End Try
	End Function

	Public Function LastWord(StringValue As String) As String
		Try
			' A trailing space makes the last element "", so "John Smith " returns "".
			Dim words() As String = StringValue.Split(CChar(" "))
			Return words(UBound(words))
		Catch ex As Exception
			Return StringValue
		End Try
	End Function

	Public Function RemoveLastWord(StringValue As String) As String
		Try
			Dim words() As String = StringValue.Split(CChar(" "))
			' Drops the last element; for a single word the array shrinks to empty and the result
			' is "". "John Q Public" becomes "John Q".
			ReDim Preserve words(UBound(words) - 1)
			Dim output As String = String.Empty
			For Each word As String In words
				output &= word & " "
			Next
			Return output.Trim
		Catch ex As Exception
			Return StringValue
		End Try
	End Function

	Public Function UCase(StringValue) As String
		Try
			StringValue = CStr(StringValue)
			Return Strings.UCase(StringValue)
		Catch ex As Exception
			Return ""
		End Try
	End Function

	Public Function LCase(StringValue) As String
		Try
			StringValue = CStr(StringValue)
			Return Strings.LCase(StringValue)
		Catch ex As Exception
			Return StringValue
		End Try
	End Function

	Public Function WCase(StringValue) As String
		Try
			StringValue = CStr(StringValue)
            If len(StringValue) = 0 Then Return ""
            ' Uppercases only the first character and lowercases the rest, so "mcDONALD" becomes
            ' "Mcdonald". The length check uses this class's len, which handles the converted
            ' value.
            Return Strings.UCase(StringValue.Substring(0, 1)) & Strings.LCase(StringValue.Substring(1))
		Catch ex As Exception
			Return StringValue
		End Try
	End Function

	Public Function [Date](year, month, day) As DateTime
		Try
			year = CInt(year)
			month = CInt(month)
			day = CInt(day)
			' An impossible date such as month 13 or February 30 throws in the DateTime
			' constructor and yields DateTime.MinValue, which isNull treats as null.
			Return New DateTime(CInt(year), CInt(month), CInt(day))
		Catch ex As Exception
			Return DateTime.MinValue
		End Try
	End Function

	Public Function DateAddValue(IntervalString, ValueToAdd, DateToEffect) As DateTime
		Try
			' Only these DateAdd interval codes are accepted; "m" is months and "n" is minutes.
			' Adding one month to January 31 with "m" lands on the last day of February.
			Dim ValidIntervals() As String = {"d", "h", "m", "n", "q", "s", "ww", "yyyy"}
			If Not util.InListArray(IntervalString, ValidIntervals, True) Then
				Return DateTime.MinValue
			End If
			Return DateAdd(IntervalString, ValueToAdd, DateToEffect)
		Catch ex As Exception
			Return DateTime.MinValue
		End Try
	End Function

	Public Function [Int](NumberValue) As Double
		Try
			NumberValue = util.Convert2Double(NumberValue)
			' Conversion.Int floors toward negative infinity, so -2.5 becomes -3 and 2.7 becomes
			' 2.
			Return Conversion.Int(NumberValue)
		Catch ex As Exception
			Return 0
		End Try
	End Function

	Public Function Round(NumberValue) As Double
		Try
			NumberValue = util.Convert2Double(NumberValue)
			' Math.Round with no mode uses banker's rounding, so 2.5 gives 2 and 3.5 gives 4.
			Return Math.Round(NumberValue)
		Catch ex As Exception
			Return 0
		End Try
	End Function

	Public Function RoundFractional(NumberValue, FractionalDigits) As Double
		Try
			FractionalDigits = CInt(FractionalDigits)
			NumberValue = util.Convert2Double(NumberValue)
			' Math.Round rejects digit counts outside 0 to 15, and that exception turns into a
			' result of 0.
			Return Math.Round(NumberValue, FractionalDigits)
		Catch ex As Exception
			Return 0
		End Try
	End Function

	Public Function NaPhoneFix(StringValue) As String
		If IsDBNull(StringValue) Then Return ""

		Dim input As String = CStr(StringValue)
		Dim originalText As String = input

		Try
			Dim digitsOnly As New Regex("\D")

			Dim USFormat As New Regex("(\d{3})(\d{3})(\d{4})(\d*)")
			input = digitsOnly.Replace(input, "")

			' Leading 0s and 1s are treated as trunk or country prefixes and removed; all of them
			' are stripped, not just one.
			While (input.StartsWith("0") Or input.StartsWith("1"))
				input = input.Substring(1)
			End While

			' For "+1 (555) 123-4567 ext 89" the digits are "1555123456789", then "555123456789"
			' after stripping. That is longer than 10, so the result is "(555) 123-4567 x89".
			If input.Length <= 10 Then
				input = USFormat.Replace(input, "($1) $2-$3")
			Else
				input = USFormat.Replace(input, "($1) $2-$3 x$4")
			End If

			' A formatted 10-digit number is exactly 14 characters. Fewer than 10 digits leaves
			' the pattern unmatched and the raw digits shorter than 14, so the original text is
			' returned.
			If input.Length >= 14 Then
				Return input
			Else
				Return originalText
			End If
		Catch
			Return originalText
		End Try
	End Function


	Public Function IntlPhoneFix(PhoneField As Object, CountryField As Object) As String
		Dim originalText As String = ""
		Dim sIn As String = ""

        Dim digitsOnly As New System.Text.RegularExpressions.Regex("\D")

		Dim phone As PhoneNumber
		Dim toUtil As PhoneNumberUtil
		Dim sCountryCode As String = ""
		Dim sExtension As String = ""

		Try

			If IsDBNull(PhoneField) Then Return ""
			sIn = CStr(PhoneField).Trim()
			originalText = sIn

			If IsDBNull(CountryField) Then Return originalText

			sCountryCode = CStr(CountryField).Trim()

			If sIn = "" Then Return originalText
			If sIn.Length < 2 Then Return originalText

			' A number can only be interpreted with a country value or an explicit "+"
			' international prefix; otherwise the trimmed input comes back unchanged.
			If sCountryCode = "" And Not sIn.StartsWith("+") Then Return originalText


			If sIn.Contains("x") Then
				' Everything from the first lowercase "x" to the end is taken as the extension and
				' reduced to digits, then appended again after formatting.
				sExtension = sIn.Substring(sIn.IndexOf("x"), sIn.Length - sIn.IndexOf("x")).Trim()
				sExtension = digitsOnly.Replace(sExtension, "")
			End If


			toUtil = PhoneNumberUtil.GetInstance()

            ' A numeric country value is looked up as an ISO numeric code, and anything else is
            ' name-matched. That sets fuzzy matching on the shared matcher, and it stays on until
            ' another country call resets it.
            If util.isNumeric(sCountryCode) Then
                sCountryCode = countryMatch.getFixedCountry2CharNameForISO(CInt(sCountryCode))
            Else
                countryMatch.UseFuzzyMatch = True
                sCountryCode = countryMatch.getFixedCountry2CharName(sCountryCode)
            End If

            ' PhoneNumberUtil parses relative to the two-letter region and formats in
            ' international style. Any parse failure falls to the catch and returns the trimmed
            ' input.
            phone = toUtil.Parse(sIn, sCountryCode)
            sIn = toUtil.Format(phone, PhoneNumberFormat.INTERNATIONAL)

			If Not sExtension = "" Then
				sIn = sIn & " x" & sExtension
			End If

			Return sIn
		Catch ex As Exception
            Return originalText
        End Try
    End Function

    Public Function RelaxedDomain(ValueToCheck) As String
        Dim www As New Regex("(?i)(?<=www\.|web\.|ftp\.|[/@])([\-a-z0-9]{2,})(?=\.)")
        ' Fallback for bare hosts: the leading label of the string followed by a dot and at least
        ' two letters, so "example.com" gives "example".
        Dim rel As New Regex("(?i)^([\-a-z0-9]{2,})(?=\.[a-z]{2,}){2}")
        Dim reduce As String = util.DbVarAsString(ValueToCheck)
		reduce = Regex.Replace(reduce, "http://", "", RegexOptions.IgnoreCase)
		reduce = Regex.Replace(reduce, "https://", "", RegexOptions.IgnoreCase)
		reduce = Regex.Replace(reduce, "ftp://", "", RegexOptions.IgnoreCase)

        Try
            Dim pass As String = www.Match(reduce).ToString()
			If pass.Length > 0 Then Return pass
			'Otherwise check against rel regex
			pass = rel.Match(reduce).ToString()
			'As long as there is something right back
			If pass.Length > 0 AndAlso Not pass.ToLower().Equals("www") Then Return pass
			' When neither pattern yields a usable label, the scheme-stripped string is returned.
			Return reduce
		Catch ex As Exception
			Return CStr(ValueToCheck)
		End Try
	End Function

	Public Function ZipCodeClean(StringValue) As String
		If IsDBNull(StringValue) Then Return ""
		' Only values matching the zip pattern are reshaped; anything else is returned exactly as
		' given.
		If Not retExPrimaryCheck.Match(CStr(StringValue)).Success Then Return CStr(StringValue)
		Dim input As String = CStr(StringValue)
		Dim originalText As String = input
		Try

			Dim changeToOnlyDigits As New Regex("[^-\d]")

			input = changeToOnlyDigits.Replace(input, "")

			Dim ZipPartsArray() As String
			Dim NewZip As String

			ZipPartsArray = input.Split(CChar("-"))

			If ZipPartsArray.Length > 1 Then
				' Pads each part with leading zeros using this class's Right, so "2134-5678"
				' becomes "02134-5678".
				NewZip = Right("00000" & ZipPartsArray(0), 5) & "-" & Right("0000" & ZipPartsArray(1), 4)
				Return NewZip
			Else
				Select Case input.Length
					Case 5
						Return input
					Case 4
						' Restores the leading zero lost when a zip is stored as a number, so
						' "2134" becomes "02134".
						Return "0" & input
					Case 8
						Return "0" & input.Substring(0, 4) & "-" & input.Substring(4)
					Case 9
						Return input.Substring(0, 5) & "-" & input.Substring(5)
					Case Else
						Return input
				End Select
			End If
		Catch
			Return originalText
		End Try
	End Function

	Public Function Normalized_US_Address(InputAddress) As String
		If IsDBNull(InputAddress) Then Return ""
		Try
			' The shared parser keeps state between setting the input, calling Parse and reading
			' ParsedAddress, so these steps must stay in this order on one instance.
			addressParse.inputAddress = InputAddress.ToString
			addressParse.Parse()
			If addressParse.ParsedAddress.validAddress() Then
				Return setProperCase.ProperCaseForceAll(addressParse.ParsedAddress.Address)
			Else
				' Failures come back as text beginning "Error:" instead of exceptions, so they
				' appear in the output value.
				Return "Error: Can not parse address"
			End If
		Catch ex As Exception
			Return "Error: " & ex.Message()
		End Try
	End Function


	Public Function Normalized_US_Address2LineSuiteFirst(InputAddress) As String
		If IsDBNull(InputAddress) Then Return ""
		Try
			addressParse.inputAddress = InputAddress.ToString
			addressParse.Parse()
            If addressParse.ParsedAddress.validAddress() Then
                Return setProperCase.ProperCaseForceAll(addressParse.ParsedAddress.TwoLineAddressSuiteFirst)
            Else
				Return "Error: Can not parse address"
			End If
		Catch ex As Exception
			Return "Error: " & ex.Message()
		End Try
	End Function

	Public Function Normalized_US_Address2LineSuiteLast(InputAddress) As String
		If IsDBNull(InputAddress) Then Return ""
		Try
			addressParse.inputAddress = InputAddress.ToString
			addressParse.Parse()
			If addressParse.ParsedAddress.validAddress() Then
				Return setProperCase.ProperCaseForceAll(addressParse.ParsedAddress.TwoLineAddressSuiteLast)
			Else
				Return "Error: Can not parse address"
			End If
		Catch ex As Exception
			Return "Error: " & ex.Message()
		End Try
	End Function

	Public Function ParseNameReturnFirstName(FullName As String) As String
		Dim pName As ParsedName = nameParser.ParseName(FullName)
		' A Nothing result from the parser becomes error text instead of a null reference.
		If IsNothing(pName) Then Return "Error: Could not parse name"
		Return pName.FirstName
	End Function

	Public Function ParseNameReturnLastName(FullName As String, Optional IncludeSuffix As Boolean = False) As String
		Dim pName As ParsedName = nameParser.ParseName(FullName)
		If IsNothing(pName) Then Return "Error: Could not parse name"
		' Joining and then trimming avoids a trailing space when there is no suffix, so "Smith"
		' plus "Jr." gives "Smith Jr." and "Smith" alone stays "Smith".
		If IncludeSuffix Then Return (pName.LastName & " " & pName.Suffix).Trim()
		Return pName.LastName
	End Function

	Public Function ParseNameReturnTitle(FullName As String) As String
		Dim pName As ParsedName = nameParser.ParseName(FullName)
		If IsNothing(pName) Then Return "Error: Could not parse name"
		Return pName.Prefix
	End Function

	Public Function ParseNameReturnSuffix(FullName As String) As String
		Dim pName As ParsedName = nameParser.ParseName(FullName)
		If IsNothing(pName) Then Return "Error: Could not parse name"
		Return pName.Suffix
	End Function

	Public Function StateMatchShortName(StateValue As Object, Optional ByVal UseFuzzy As Boolean = False) As String
		If IsDBNull(StateValue) Then Return ""
		' The shared matcher's output form and fuzzy setting are set on every call, because they
		' persist from whichever call ran last.
		stateMatch.ReturnLongName = False
		stateMatch.UseFuzzyMatch = UseFuzzy
		Return stateMatch.getFixedStateName(CStr(StateValue))
	End Function

	Public Function StateMatchLongName(StateValue As Object, Optional ByVal UseFuzzy As Boolean = False) As String
		If IsDBNull(StateValue) Then Return ""
		stateMatch.ReturnLongName = True
		stateMatch.UseFuzzyMatch = UseFuzzy
		Return stateMatch.getFixedStateName(CStr(StateValue))
	End Function

	Public Function CountryMatchReturnLongName(CountryValue As String, Optional ByVal UseFuzzy As Boolean = False) As String
		If IsDBNull(CountryValue) Then Return ""
		' Each call resets fuzzy matching, which also overrides the value left on by IntlPhoneFix.
		countryMatch.UseFuzzyMatch = UseFuzzy
		Return countryMatch.getFixedCountryLongName(CountryValue)
	End Function

	Public Function CountryMatchReturn2CharacterName(CountryValue As String, Optional ByVal UseFuzzy As Boolean = False) As String
		If IsDBNull(CountryValue) Then Return ""
		countryMatch.UseFuzzyMatch = UseFuzzy
		Return countryMatch.getFixedCountry2CharName(CountryValue)
	End Function

	Public Function CountryMatchReturn3CharacterName(CountryValue As String, Optional ByVal UseFuzzy As Boolean = False) As String
		If IsDBNull(CountryValue) Then Return ""
		countryMatch.UseFuzzyMatch = UseFuzzy
		Return countryMatch.getFixedCountry3CharName(CountryValue)
	End Function

	Public Function CountryMatchReturnISONumber(CountryValue As String, Optional ByVal UseFuzzy As Boolean = False) As String
		If IsDBNull(CountryValue) Then Return ""
		countryMatch.UseFuzzyMatch = UseFuzzy
		' The matcher's ISO number is returned in its string form.
		Return countryMatch.getFixedCountryISONumber(CountryValue).ToString()
    End Function

    Public Function ProperCaseName(StringValue) As String
        If IsDBNull(StringValue) Then Return ""
        ' Both proper-case functions use the same converter, so the override file loaded in the
        ' constructor applies to both.
        Return setProperCase.ProperCase(CStr(StringValue))
    End Function

    Public Function ProperCaseNameForceAll(StringValue) As String
        If IsDBNull(StringValue) Then Return ""
        Return setProperCase.ProperCaseForceAll(CStr(StringValue))
    End Function

	Public Function StringReplace(StringValue As String, Find As String, Replacement As String) As String
		If IsDBNull(StringValue) Then Return ""
		If StringValue.Length.Equals(0) Then Return ""
        Try
            ' CompareMethod.Text makes the match case-insensitive, and a count of -1 replaces
            ' every occurrence. ("Main ST", "st", "Street") gives "Main Street".
            Return Replace(StringValue, Find, Replacement, 1, -1, CompareMethod.Text)
		Catch ex As Exception
            Return StringValue
        End Try
    End Function

	Public Function StringReplaceCS(StringValue As String, Find As String, Replacement As String) As String
		If IsDBNull(StringValue) Then Return ""
		If StringValue.Length.Equals(0) Then Return ""
		Try
			' The binary comparison is case-sensitive, so ("Main ST", "st", "Street") is left
			' unchanged.
			Return Replace(StringValue, Find, Replacement, 1, -1, CompareMethod.Binary)
		Catch ex As Exception
			Return StringValue
		End Try
	End Function
	Public Function RegExReplace(StringValue As String, RegulareExpression As String, Replacement As String) As String
		Try
			Dim regex As New Regex(RegulareExpression)
			' The replacement can use .NET group references such as $1. An invalid pattern returns
			' the input unchanged.
			Return regex.Replace(StringValue, Replacement)
		Catch ex As Exception
			Return StringValue
		End Try
	End Function

	Public Function ConvertDate(InputDate As String) As Date
		' CDate parses with the current culture, and an unparsable string raises
		' InvalidCastException to the caller because there is no catch here.
		Return CDate(InputDate)
	End Function

	Public Function CR() As String
		Return ControlChars.Cr
	End Function

	Public Function LF() As String
		Return ControlChars.Lf
	End Function

	Public Function CRLF() As String
		Return ControlChars.CrLf
	End Function

	Public Function TrimSpaces(StringValue As String) As String
		If IsDBNull(StringValue) Then Return ""
		' Trims only space characters; tabs and line breaks stay.
		Return StringValue.Trim(" "c)
	End Function

	Public Function TrimEnd(StringValue As String, TrimString As String) As String
		If IsDBNull(StringValue) Then Return ""
		' CChar keeps only the first character of TrimString, so a TrimString of ";," trims
		' trailing semicolons only.
		Return StringValue.TrimEnd(CChar(TrimString))
	End Function

	Public Function TrimEndSpaces(StringValue As String) As String
		If IsDBNull(StringValue) Then Return ""
		Return StringValue.TrimEnd(" "c)
	End Function

	Public Function TrimStartSpaces(StringValue As String) As String
		If IsDBNull(StringValue) Then Return ""
		Return StringValue.TrimStart(" "c)
	End Function

End Class

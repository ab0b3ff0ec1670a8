Imports System.Text

''' <summary>
''' Proper casing of names and addresses. ProperCase recases only words typed all upper or all
''' lower case and keeps mixed-case words as typed; ProperCaseForceAll recases every word. Words
''' in the overrides file, one per line, always take the casing written there.
''' </summary>
Public Class NameCase

    Private Shared ReadOnly RomanNumerals As String() = {"II", "III", "IV", "VI", "VII", "VIII", "IX"}
    Private Shared ReadOnly StateCodes As String() = {"AL", "AK", "AZ", "AR", "CA", "CO", "CT", "DE", "DC", "FL", "GA", "HI", "ID", "IL", "IN", "IA", "KS", "KY", "LA", "ME", "MD", "MA", "MI", "MN", "MS", "MO", "MT", "NE", "NV", "NH", "NJ", "NM", "NY", "NC", "ND", "OH", "OK", "OR", "PA", "PR", "RI", "SC", "SD", "TN", "TX", "UT", "VT", "VA", "WA", "WV", "WI", "WY"}

    Private ReadOnly _keepStateCodes As Boolean
    Private _overrides As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private _overridesFile As String = ""

    ''' <param name="keepStateCodes">True keeps two-letter US state codes in capitals.</param>
    Public Sub New(ByVal keepStateCodes As Boolean)
        _keepStateCodes = keepStateCodes
    End Sub

    Public Property UserCaseOverridesFile() As String
        Get
            Return _overridesFile
        End Get
        Set(ByVal value As String)
            _overridesFile = value
            _overrides.Clear()
            For Each line As String In IO.File.ReadAllLines(value)
                If line.Trim.Length > 0 Then _overrides(line.Trim) = line.Trim
            Next
        End Set
    End Property

    Public Function ProperCase(ByVal value As String) As String
        Return Recase(value, False)
    End Function

    Public Function ProperCaseForceAll(ByVal value As String) As String
        Return Recase(value, True)
    End Function

    Private Function Recase(ByVal value As String, ByVal forceAll As Boolean) As String
        If String.IsNullOrEmpty(value) Then Return value
        Dim words As String() = value.Split(" "c)
        For i As Integer = 0 To words.Length - 1
            words(i) = RecaseWord(words(i), forceAll)
        Next
        Return String.Join(" ", words)
    End Function

    Private Function RecaseWord(ByVal word As String, ByVal forceAll As Boolean) As String
        If word.Length = 0 Then Return word
        If _overrides.ContainsKey(word) Then Return _overrides(word)
        Dim upper As String = word.ToUpperInvariant
        Dim lower As String = word.ToLowerInvariant
        If Not forceAll AndAlso word <> upper AndAlso word <> lower Then Return word
        If Array.IndexOf(RomanNumerals, upper) >= 0 Then Return upper
        If _keepStateCodes AndAlso Array.IndexOf(StateCodes, upper) >= 0 Then Return upper

        ' A letter starts a new part after a space, hyphen, period, slash or bracket, and after
        ' an apostrophe in second place (O'Brien). Letters after digits stay lower (1st, 22nd).
        Dim sb As New StringBuilder(lower)
        For i As Integer = 0 To sb.Length - 1
            If Char.IsLetter(sb(i)) Then
                Dim startsPart As Boolean = (i = 0) OrElse "-./(".IndexOf(sb(i - 1)) >= 0 OrElse (i = 2 AndAlso sb(1) = "'"c)
                If startsPart Then sb(i) = Char.ToUpperInvariant(sb(i))
            End If
        Next
        If lower.StartsWith("mc") AndAlso lower.Length > 2 AndAlso Char.IsLetter(lower(2)) Then sb(2) = Char.ToUpperInvariant(sb(2))
        Return sb.ToString
    End Function

End Class

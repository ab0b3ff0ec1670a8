''' <summary>
''' The metaphone "sounds like" key that f_Fuzzy returns and that BelvoZo.StateMatcher and
''' SolteRen.ISOCountryMatcher look up with UseFuzzyMatch (those two parts compile this file too).
''' Non-letters are dropped and a run of one letter other than C is read once; only a leading vowel
''' is kept. The phonetic keys of the state and country lists follow these rules, including S or T
''' before IA/IO giving XS or XT ("rxs" Russia, "krxt" Croatia) and a silent final S ("kns" Kansas).
''' </summary>
Friend Module MetaPhoneUtil
    Private Const Vowels As String = "AEIOU"

    ''' <summary>
    ''' Returns the key in upper case ("0" stands for TH); empty or letterless text gives "".
    ''' </summary>
    Friend Function MetaphoneVb(ByVal inStr As String) As String
        Dim w As String = System.Text.RegularExpressions.Regex.Replace(If(inStr, "").ToUpperInvariant(), "[^A-Z]", "")
        w = System.Text.RegularExpressions.Regex.Replace(w, "([ABD-Z])\1+", "$1")
        If w.Length = 0 Then Return ""
        ' Silent first letters of AE, GN, KN, PN, WR and WH; a leading X sounds as S.
        Select Case w.Substring(0, Math.Min(2, w.Length))
            Case "AE", "GN", "KN", "PN", "WR" : w = w.Substring(1)
            Case "WH" : w = "W" & w.Substring(2)
            Case Else : If w(0) = "X"c Then w = "S" & w.Substring(1)
        End Select

        Dim key As New System.Text.StringBuilder
        For i As Integer = 0 To w.Length - 1
            Dim c As Char = w(i)
            Dim p As Char = CharAt(w, i - 1)
            Dim nx As Char = CharAt(w, i + 1)
            Dim nn As Char = CharAt(w, i + 2)
            Select Case c
                Case "A"c, "E"c, "I"c, "O"c, "U"c
                    If i = 0 Then key.Append(c)
                Case "B"c
                    ' Silent in a closing MB, as in "plumb".
                    If Not (p = "M"c AndAlso i = w.Length - 1) Then key.Append("B")
                Case "C"c
                    If nx = "I"c AndAlso nn = "A"c Then
                        key.Append("X")
                    ElseIf nx = "H"c Then
                        key.Append(If(p = "S"c OrElse (i = 0 AndAlso nn = "R"c), "K", "X"))
                    ElseIf "EIY".IndexOf(nx) >= 0 Then
                        If p <> "S"c Then key.Append("S")
                    Else
                        key.Append("K")
                    End If
                Case "D"c
                    key.Append(If(nx = "G"c AndAlso "EIY".IndexOf(nn) >= 0, "J", "T"))
                Case "G"c
                    If nx = "H"c AndAlso i + 2 < w.Length AndAlso Vowels.IndexOf(nn) < 0 Then
                        ' GH before a consonant is silent.
                    ElseIf nx = "N"c AndAlso (i + 2 = w.Length OrElse w.Substring(i + 1) = "NED") Then
                        ' A closing GN or GNED is silent.
                    ElseIf p = "D"c AndAlso "EIY".IndexOf(nx) >= 0 Then
                        ' Already given as J by the D of DGE, DGI, DGY.
                    ElseIf "EIY".IndexOf(nx) >= 0 Then
                        key.Append("J")
                    Else
                        key.Append("K")
                    End If
                Case "H"c
                    If "CGPST".IndexOf(p) < 0 AndAlso Not (Vowels.IndexOf(p) >= 0 AndAlso Vowels.IndexOf(nx) < 0) Then key.Append("H")
                Case "K"c
                    If p <> "C"c Then key.Append("K")
                Case "P"c
                    key.Append(If(nx = "H"c, "F", "P"))
                Case "Q"c
                    key.Append("K")
                Case "S"c
                    If i = w.Length - 1 Then
                        ' A final S is silent.
                    ElseIf nx = "H"c Then
                        key.Append("X")
                    ElseIf nx = "I"c AndAlso (nn = "O"c OrElse nn = "A"c) Then
                        key.Append("XS")
                    Else
                        key.Append("S")
                    End If
                Case "T"c
                    If nx = "I"c AndAlso (nn = "O"c OrElse nn = "A"c) Then
                        key.Append("XT")
                    ElseIf nx = "H"c Then
                        key.Append("0")
                    ElseIf Not (nx = "C"c AndAlso nn = "H"c) Then
                        key.Append("T")
                    End If
                Case "V"c
                    key.Append("F")
                Case "W"c, "Y"c
                    If Vowels.IndexOf(nx) >= 0 Then key.Append(c)
                Case "X"c
                    key.Append("KS")
                Case "Z"c
                    key.Append("S")
                Case Else
                    key.Append(c)
            End Select
        Next
        Return key.ToString()
    End Function

    ''' <summary>
    ''' The letter at idx, or a space outside the word, so that no rule matches there.
    ''' </summary>
    Private Function CharAt(ByVal w As String, ByVal idx As Integer) As Char
        If idx < 0 OrElse idx >= w.Length Then Return " "c
        Return w(idx)
    End Function
End Module

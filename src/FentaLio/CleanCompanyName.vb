' Normalises company names by applying an ordered list of substring replacements, stripping listed
' trailing and then leading words, and finally lowercasing and trimming. CleanCompanyName reads
' the rules from replacelist.xml into a DataSet and copies its ReplaceVal, StartVal and EndVal
' tables into three dictionary classes. Replacements run in the order their rows were added,
' tracked by an index and sorted by SortReplaceValues. StartEndVal pads each start or end word
' with a space, so only whole words match. Saving edits in the dialog reloads the rules, and the
' object can be deep-copied by binary serialisation.
Imports System.IO
Imports System.Data
Imports System.Runtime.Serialization.Formatters.Binary

<Serializable()>
Public Class CleanCompanyName
    Dim m_CleanDataSet As New DataSet
    ''' <summary>
    ''' Joined to the file name by plain concatenation, so it must already end with a path
    ''' separator.
    ''' </summary>
    Dim m_LoadDir As String = ""
    Dim m_ccnRVDictionary As New ccnReplaceListDictionary
    Dim m_ccnRemEndDictionary As New ccnCleanEndValueDictionary
    Dim m_ccnRemStartDictionary As New ccnCleanStartValueDictionary
    Public Sub New(ByVal LoadDir As String)
        m_LoadDir = LoadDir
        Load()
    End Sub
    Private Sub Load()
        m_CleanDataSet.Reset()
        ' This read sits outside the Try, so a missing or malformed file makes the constructor
        ' throw.
        m_CleanDataSet.ReadXml(m_LoadDir + "replacelist.xml")
        ' A missing ReplaceVal or EndVal table makes Tables(...) return Nothing and the loop
        ' throw; the empty Catch absorbs it, leaving that dictionary and any later ones empty.
        Try
            Call checkFixReplaceList(m_CleanDataSet)
            ' Replacement Dictionary ---------------------------------------------------------------------------------------
            m_ccnRVDictionary.Clear()
            For Each ccnRV As DataRow In m_CleanDataSet.Tables("ReplaceVal").Rows()
                ' Keys are lowercased here, so the case-sensitive Contains check inside add sees
                ' the same key it stores; a repeated acctText keeps its first row.
                m_ccnRVDictionary.add(ccnRV("acctText").ToString.ToLower, ccnRV("replacetext").ToString.ToLower)
            Next
            ' remove start Dictionary --------------------------------------------------------------------------------------
            m_ccnRemStartDictionary.Clear()
            For Each ccnRV As DataRow In m_CleanDataSet.Tables("StartVal").Rows()
                m_ccnRemStartDictionary.add(ccnRV("Prefix").ToString.ToLower)
            Next
            ' remove end Dictionary -------------------------------------------------------------------------------------
            m_ccnRemEndDictionary.Clear()
            For Each ccnRV As DataRow In m_CleanDataSet.Tables("EndVal").Rows()
                m_ccnRemEndDictionary.add(ccnRV("EndText").ToString.ToLower)
            Next
        Catch ex As Exception

        End Try
    End Sub
    Public ReadOnly Property CleanDataSet As Data.DataSet
        Get
            Return m_CleanDataSet
        End Get
    End Property
    ''' <summary>
    ''' vsm is late bound and must expose FormAdornerVisualStyle and
    ''' FormAdornerVisualStyleOfficeColorScheme when it is passed.
    ''' </summary>
    Public Sub Edit(Optional vsm As Object = Nothing)
        Dim ccnEdt As New replacelist
        If Not IsNothing(vsm) Then
            ccnEdt.VisualStyleInfo = vsm
            ccnEdt.officeFormAdornerDT.VisualStyle = vsm.FormAdornerVisualStyle
            ccnEdt.officeFormAdornerDT.OfficeColorScheme = vsm.FormAdornerVisualStyleOfficeColorScheme
        End If
        ccnEdt.replaceXMLfile = m_LoadDir + "replacelist.xml"
        ccnEdt.ShowDialog()
        ccnEdt.Dispose()
        ' Rules are rebuilt from disk only when the dialog reports a change; otherwise the loaded
        ' dictionaries stay as they were.
        If ccnEdt.Changed Then
            Call Load()
        End If
    End Sub
    Public Function CleanName(ByVal newAccountName As String, Optional ByVal justStartEnd As Boolean = False) As String
        Try
            Return l_CleanName(newAccountName, justStartEnd)
        Catch ex As Exception
            ' Any failure during cleaning returns the caller's name untouched rather than
            ' throwing.
            Return newAccountName
        End Try
    End Function
    Public Function CloneObject() As CleanCompanyName
        ' Serialising and deserialising the whole object yields a deep copy, including the DataSet
        ' and all three dictionaries.
        Dim stmData As Stream = New MemoryStream
        Dim BF As New BinaryFormatter
        BF.Serialize(stmData, Me)
        stmData.Position = 0
        Return BF.Deserialize(stmData)
    End Function
    ''' <summary>
    ''' The order is replacements, end words, start words, then spacing, case and trim. With prefix
    ''' "the" and end word "inc", "The Acme Inc" loses " Inc" and then "The ", giving "acme".
    ''' </summary>
    Private Function l_CleanName(ByVal baseVal As String, Optional ByVal justStartEnd As Boolean = False) As String
        If justStartEnd Then
            Return CleanDoubleSpaces(m_ccnRemStartDictionary.RemoveStartValue(m_ccnRemEndDictionary.RemoveEndValue(baseVal))).ToLower.Trim
        Else
            Return CleanDoubleSpaces(m_ccnRemStartDictionary.RemoveStartValue(m_ccnRemEndDictionary.RemoveEndValue(m_ccnRVDictionary.ReplaceValue(baseVal)))).ToLower.Trim
        End If
    End Function
    Private Sub checkFixReplaceList(ByRef CleanDataSet As DataSet)
        ' Only the StartVal table is created when absent; it is seeded with "The" and written back
        ' so later loads find it.
        If Not tabExists(CleanDataSet, "StartVal") Then
            Dim newCol As New DataColumn("Prefix")
            Dim newTab As DataTable = CleanDataSet.Tables.Add("StartVal")
            newCol.AllowDBNull = False
            newTab.Columns.Add(newCol)
            newTab.AcceptChanges()
            Dim newRow As DataRow = newTab.NewRow
            newRow(0) = "The"
            newTab.Rows.Add(newRow)
            newTab.AcceptChanges()
            CleanDataSet.AcceptChanges()
            Call CleanDataSet.WriteXml(m_LoadDir + "replacelist.xml")
        End If
    End Sub
End Class
<Serializable()>
Public Class ccnReplaceValue
    Public ReplaceFrom As String
    Public ReplaceWith As String
    ''' <summary>
    ''' Gives the position in the replacement order; the constructor always overwrites the -1.
    ''' </summary>
    Public Index As Integer = -1
    Public Sub New(rFrom As String, rWith As String, rIndex As Integer)
        ReplaceFrom = rFrom.ToLower
        ReplaceWith = rWith.ToLower
        Index = rIndex
    End Sub
End Class
Public Class SortReplaceValues
    Implements IComparer
    ''' <summary>
    ''' Orders by Index ascending, so replacements run in the order they were added.
    ''' </summary>
    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Dim ri As ccnReplaceValue = x
        Dim rj As ccnReplaceValue = y
        If ri.Index > rj.Index Then
            Return 1
        ElseIf ri.Index < rj.Index Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class
<Serializable()>
Public Class ccnReplaceListDictionary
    Inherits DictionaryBase
    ''' <summary>
    ''' Increases only when a new key is stored and is not reset by Clear, so indexes keep rising
    ''' across reloads while still following row order.
    ''' </summary>
    Dim CurrentIndex As Integer = 0
    Public Sub add(ByVal Key As String, ByVal Item As ccnReplaceValue)
        If Not Dictionary.Contains(Key) Then
            Dictionary.Add(Key, Item)
        End If
    End Sub
    Public Sub add(ByVal strFrom As String, ByVal strWith As String)
        Dim newccnReplaceValue As New ccnReplaceValue(strFrom.ToLower, strWith, CurrentIndex)
        ' The raw strFrom is checked but the lowercased form is stored, so callers should pass
        ' lowercase keys to make the duplicate check agree.
        If Not Dictionary.Contains(strFrom) Then
            Dictionary.Add(strFrom.ToLower, newccnReplaceValue)
            CurrentIndex += 1
        End If
    End Sub
    Public Sub remove(ByVal Key As String)
        Dictionary.Remove(Key)
    End Sub
    Default Public ReadOnly Property item(ByVal Key As String) As ccnReplaceValue
        Get
            Return Dictionary.Item(Key)
        End Get
    End Property
    Public Function ReplaceValue(ByVal inStr As String) As String
        For Each SV As ccnReplaceValue In SortedItems()
            ' Rules run one after another on the same string, so a later rule can match text
            ' produced by an earlier one.
            If inStr.IndexOf(SV.ReplaceFrom, StringComparison.CurrentCultureIgnoreCase) >= 0 Then
                inStr = Replace(inStr, SV.ReplaceFrom, SV.ReplaceWith, Count:=-1, Compare:=CompareMethod.Text)
            End If
        Next
        Return inStr
    End Function
    Public ReadOnly Property SortedItems() As ccnReplaceValue()
        Get
            ' An empty dictionary gives Ar(-1), an empty array, and ReplaceValue then returns its
            ' input unchanged.
            Dim Ar(Dictionary.Count - 1) As ccnReplaceValue
            Dim I As Integer = 0
            For Each sv As ccnReplaceValue In Dictionary.Values
                Ar(I) = sv
                I += 1
            Next
            Array.Sort(Ar, New SortReplaceValues)
            Return Ar
        End Get
    End Property

End Class
<Serializable()>
Public Class ccnCleanStartValueDictionary
    Inherits DictionaryBase
    Public Sub add(ByVal Key As String)
        Dim NewStartEndVal As New StartEndVal(Key, True)
        If Not Dictionary.Contains(NewStartEndVal.Key) Then
            Dictionary.Add(NewStartEndVal.Key, NewStartEndVal)
        End If
    End Sub
    Public Sub remove(ByVal Key As String)
        Dictionary.Remove(Key.ToLower.Trim)
    End Sub
    Default Public ReadOnly Property item(ByVal Key As String) As StartEndVal
        Get
            Return Dictionary.Item(Key.ToLower.Trim)
        End Get
    End Property
    Public Function RemoveStartValue(ByVal inStr As String) As String
        Dim lastVal As String = ""
        ' Repeats whole passes until one changes nothing, so "The The Co" loses both prefixes. An
        ' empty input equals the initial "" and skips the loop.
        While Not lastVal.Equals(inStr, StringComparison.CurrentCultureIgnoreCase)
            lastVal = inStr
            For Each sv As StartEndVal In Dictionary.Values
                ' StartEnd ends in a space, so "the" strips "The X" but leaves "Theodore" and a
                ' bare "The" alone.
                If inStr.StartsWith(sv.StartEnd, StringComparison.CurrentCultureIgnoreCase) Then
                    inStr = inStr.Substring(sv.StartEnd.Length).Trim
                End If
            Next
        End While
        Return inStr
    End Function
End Class
<Serializable()>
Public Class StartEndVal
    Public Key As String
    Public StartEnd As String
    Public Sub New(inKey As String, startVal As Boolean)
        Me.Key = inKey.ToLower.Trim
        If startVal Then
            ' The trailing space for start words and leading space for end words limit matches to
            ' whole words.
            Me.StartEnd = Me.Key + " "
        Else
            Me.StartEnd = " " + Me.Key
        End If
    End Sub
End Class
<Serializable()>
Public Class ccnCleanEndValueDictionary
    Inherits DictionaryBase
    Public Sub add(ByVal Key As String)
        Dim NewStartEndVal As New StartEndVal(Key, False)
        If Not Dictionary.Contains(NewStartEndVal.Key) Then
            Dictionary.Add(NewStartEndVal.Key, NewStartEndVal)
        End If
    End Sub
    Public Sub remove(ByVal Key As String)
        Dictionary.Remove(Key.ToLower.Trim)
    End Sub
    Default Public ReadOnly Property item(ByVal Key As String) As StartEndVal
        Get
            Return Dictionary.Item(Key.ToLower.Trim)
        End Get
    End Property
    Public Function RemoveEndValue(ByVal inStr As String) As String
        Dim lastVal As String = ""
        ' Like RemoveStartValue, repeats until a pass leaves the string unchanged, so stacked
        ' endings such as "Co Ltd" are removed one per match.
        While Not lastVal.Equals(inStr, StringComparison.CurrentCultureIgnoreCase)
            lastVal = inStr
            For Each sv As StartEndVal In Dictionary.Values
                If inStr.EndsWith(sv.StartEnd, StringComparison.CurrentCultureIgnoreCase) Then
                    ' Cuts the matched ending and its leading space, then trims; "Acme Inc" with
                    ' end word "inc" becomes "Acme".
                    inStr = inStr.Substring(0, inStr.Length - sv.StartEnd.Length).Trim
                End If
            Next
        End While
        Return inStr
    End Function
End Class

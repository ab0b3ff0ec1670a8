' Holds per-group duplicate data, one DataTable per group key, in a dictionary keyed by the
' lower-cased key, so lookups ignore case. LoadTable splits a main table into these group tables
' by the AlvoRix_DupeKey column. SetDataScores then copies score, icon and use values from the
' group tables back into matching rows of the main table.
Imports System.Collections

Public Class FindMasters
    Inherits DictionaryBase

  Public Sub Add(ByVal key As String, addTab As DataTable)
    Dim dgData As New DupeGroupData
        dgData.GroupKey = key
        dgData.DTable = addTab
        ' Keys are lower-cased, so adding a key that differs from an existing one only in case
        ' throws as a duplicate.
        Dictionary.Add(key.ToLower, dgData)
  End Sub
    Public Sub Add(ByVal key As String, dgData As DupeGroupData)
        Dictionary.Add(key.ToLower, dgData)
    End Sub
  Public Sub Remove(ByVal key As String)
    Dictionary.Remove(key.ToLower)
  End Sub
    Default Public ReadOnly Property Item(ByVal key As String) As DupeGroupData
        Get
            Dim dgData As DupeGroupData
            Try
                ' A lookup that throws, such as one with a null key, yields Nothing instead of an
                ' error.
                dgData = CType(Dictionary.Item(key.ToLower), DupeGroupData)
            Catch ex As Exception
                dgData = Nothing
            End Try
            Return dgData
        End Get
    End Property
    Public Sub LoadTable(ByVal keyList As String(), ByRef dTab As DataTable)
        Dim iView As DataView
        For Each mkey As String In keyList
            ' Single quotes in the key are escaped so the filter expression stays valid; ToTable
            ' copies the matching rows into a new, separate table.
            iView = New DataView(dTab, "AlvoRix_DupeKey = '" & util.escapeSingleQuotes(mkey, False) & "'", "", DataViewRowState.CurrentRows)
            Add(mkey, iView.ToTable)
        Next
    End Sub
    Public Sub SetDataScores(ByRef mainTable As DataTable, justChecked As Boolean, onlyAuto As Boolean)
        Dim groupKey As String

        Dim rKey As String = String.Empty
        Dim row As DataRow
        ' A starting value that a real key is not expected to equal, so the first row loads its
        ' group's table.
        Dim groupMasterKey As String = "ZZZZZZZZZZZZZZZZZZZZZZZZ"
        Dim dgData As DupeGroupData = Nothing
        Dim tFilter As String
        If justChecked Then
            If onlyAuto Then
                tFilter = "AlvoRix_Use and AlvoRix_Icon = 31"
            Else
                tFilter = "AlvoRix_Use"
            End If
        Else
            tFilter = "Id <> ''"
        End If
        ' Sorting by group key keeps rows of a group together, so each group's table is looked up
        ' once per run of rows.
        Dim mrows As DataRow() = mainTable.Select(tFilter, "AlvoRix_DupeKey")
        For Each tRow As DataRow In mrows
            groupKey = CType(tRow("AlvoRix_DupeKey"), String)
            rKey = CType(tRow("Id"), String)
            If Not groupKey.Equals(groupMasterKey) Then         'We are in a new group
                dgData = Item(groupKey)         'Set the table for this group
                groupMasterKey = groupKey          'Set the master key for this new group
            End If

            ' Expects each selected main row's Id to exist in its group table; otherwise indexing
            ' the empty result throws.
            row = dgData.DTable.Select("Id = '" & rKey & "'")(0)             'This is the corresponding record in the DupeData table.  Use this data to set the record in the Table
            tRow("AlvoRix_Score") = row("AlvoRix_Score")
            tRow("AlvoRix_Icon") = row("AlvoRix_Icon")
            tRow("AlvoRix_Use") = row("AlvoRix_Use")
        Next
    End Sub
End Class
Public Class DupeGroupData
    Public GroupKey As String
    Public DTable As DataTable
End Class

' Records each found-and-replaced cell as its row, column, old value and new value, in an
' ArrayList that reports how many hits there are and how many distinct columns they span.
Imports Microsoft.VisualBasic

Public Class FoundReplaceValue
  Public FoundRow As Integer
  Public FoundCol As Integer
  Public OriginalValue As String
  Public NewValue As String
End Class

Public Class FoundReplaceList
  Inherits ArrayList

  Public Sub AddFoundReplace(ByVal foundRow As Integer, ByVal foundCol As Integer, _
                             ByVal originalValue As String, ByVal newValue As String)
    Dim frv As New FoundReplaceValue
    frv.FoundRow = foundRow
    frv.FoundCol = foundCol
    frv.OriginalValue = originalValue
    frv.NewValue = newValue
    Me.Add(frv)
  End Sub

#Region "Properties"
  Public ReadOnly Property TotalCount() As Integer
    Get
      Return Me.Count
    End Get
  End Property


  Public ReadOnly Property ColumnCount() As Integer
    Get
      ' create a hash table of the columns
      Dim columnTable As New Hashtable
      Dim frv As FoundReplaceValue
      For i = 0 To Me.Count - 1
        ' Each item is converted to FoundReplaceValue, so the list should hold only entries added
        ' through AddFoundReplace.
        frv = Me(i)
        ' The column number is the key, so duplicates count once. Hits in columns 2, 5 and 2 give
        ' 2, and an empty list gives 0.
        If Not columnTable.Contains(frv.FoundCol) Then
          columnTable.Add(frv.FoundCol, frv.FoundCol)
        End If
      Next
      Return (columnTable.Count)
    End Get
  End Property
#End Region

End Class

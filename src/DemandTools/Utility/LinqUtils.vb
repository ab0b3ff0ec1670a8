Option Explicit On

Namespace Utility
Module LinqUtils

    Public Function IsMemoField(ByRef dTab As DataTable, ByVal dCol As String, Optional ByVal memoMax As Integer = 255) As Boolean
        ' Each value is measured by its ToString length. With the default 255, any
        ' value of 255 or more characters makes this True.
        Return (From dRow As DataRow In dTab.Rows
                 Where dRow.Item(dCol).ToString.Length >= memoMax).Any
    End Function

    Public Function GetMemoFieldLength(ByRef dTab As DataTable, ByVal dCol As String) As Integer
        ' This is the longest ToString length in the column. An empty table returns the seed 0.
        Return dTab.Rows.Cast(Of DataRow)().Aggregate(0, Function(currentLength As Integer, dRow As DataRow) Math.Max(currentLength, dRow.Item(dCol).ToString.Length))
    End Function
End Module

End Namespace

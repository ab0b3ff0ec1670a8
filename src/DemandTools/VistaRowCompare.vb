' Orders two VistaDB rows by the value in a named score column, for sorting calls that take an
' IComparer.
Imports VistaDB.DDA

Public Class VistaRowCompare
    Implements IComparer

    Private ReadOnly _ascendingConvert As Integer = 1
    Private ReadOnly _scoreCol As String = "AlvoRix_Score"

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim xData As IVistaDBRow = CType(x, IVistaDBRow)
        Dim yData As IVistaDBRow = CType(y, IVistaDBRow)
        ' Any exception while reading or comparing the values makes the rows count as equal.
        Try
            If xData(_scoreCol).Value = yData(_scoreCol).Value Then Return 0
            If xData(_scoreCol).Value < yData(_scoreCol).Value Then Return -1 * _ascendingConvert
            If xData(_scoreCol).Value > yData(_scoreCol).Value Then Return 1 * _ascendingConvert
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Sub New(ByVal scoreCol As String, Optional useDsc As Boolean = False)
        _scoreCol = scoreCol
        ' Descending order flips every nonzero result, so 3 against 5 gives 1 instead of -1.
        If useDsc Then _ascendingConvert = -1
    End Sub
End Class

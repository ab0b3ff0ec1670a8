Imports System.Text.RegularExpressions
Partial Module Util
    Public Function TrimByteArray(ByVal byteArray As Byte(), ByVal charToTrim As Integer) As Byte()
        ' Drops the first charToTrim bytes and copies the rest into a new array; a 10-byte input
        ' with charToTrim 3 gives a 7-byte array. charToTrim must lie between 0 and the input
        ' length.
        Dim retBytes(byteArray.Length - charToTrim - 1) As Byte
        Buffer.BlockCopy(byteArray, charToTrim, retBytes, 0, retBytes.Length)
        Return retBytes
    End Function

    Public Function ArrayColList(ByRef datTable As DataTable, Optional ByVal forceLowerCase As Boolean = False) As String()
        Dim retStr() As String = Nothing
        Dim ri As Int32 = 0
        For Each dCol As DataColumn In datTable.Columns
            ' The array grows by one slot per column, so a table with no columns returns Nothing
            ' rather than an empty array.
            ReDim Preserve retStr(ri)
            If forceLowerCase Then retStr(ri) = dCol.ColumnName.ToLower Else retStr(ri) = dCol.ColumnName
            ri += 1
        Next
        Return retStr
    End Function
    Public Sub StringFileExport(ByRef outString As String, ByVal fileName As String)
        ' FileMode.Create replaces any existing file at this path.
        Dim fs As New System.IO.FileStream(fileName, IO.FileMode.Create)
        Dim s As New System.IO.StreamWriter(fs)
        s.Write(outString)
        ' Closing the writer first flushes its buffered text into the stream.
        s.Close()
        fs.Close()
    End Sub

    Public Function JanusTrueFalse(ByVal boolVal As Boolean) As Janus.Windows.UI.InheritableBoolean
        Select Case boolVal
            Case False
                Return Janus.Windows.UI.InheritableBoolean.False
            Case True
                Return Janus.Windows.UI.InheritableBoolean.True
        End Select
    End Function
    Public Sub ShowSalesforceData(ByVal entityName As String, ByVal objectId As String)
        ' %7B and %7D are URL-encoded braces wrapped around the record id.
        Process.Start(DTGlobalPrims.CrmApiWrapper.ViewRecordUri & "main.aspx?etn=" + entityName.ToLower & "&pagetype=entityrecord&id=%7B" & objectId & "%7D")
    End Sub
End Module

''' <summary>
''' Lists the tables and views that an OLE DB data source (Access file, data link file, text folder)
''' offers, by name. Errors from the provider reach the caller.
''' </summary>
Public Class OleDbGetTables
    Public Function GetTableNames(ByVal connString As String) As String()
        Dim names As New List(Of String)
        Using conn As New System.Data.OleDb.OleDbConnection(connString)
            conn.Open()
            For Each tableType As String In New String() {"TABLE", "VIEW"}
                Dim schemaTable As DataTable = conn.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, tableType})
                For Each row As DataRow In schemaTable.Rows
                    names.Add(CStr(row("TABLE_NAME")))
                Next
            Next
        End Using
        Return names.ToArray()
    End Function
End Class

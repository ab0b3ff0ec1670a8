Partial Public Class DataTableExporter
    ''' <summary>
    ''' Writes the table to FileName in the format its extension names: csv (and any other
    ''' extension), tab, xml, xls, xlsx, dbf, sql, mdb or accdb. Only the ShowFields columns are
    ''' written (all when none are set), in XlsGridOrder first. A failure sets exportError and
    ''' ExportErrorString, and shows a message while showError is True.
    ''' </summary>
    Public Sub saveData()
        m_exportError = False
        m_exportErrorString = ""
        m_status = "Saving"
        Try
            setExportFormats()
            applyGridOrder()
            Select Case IO.Path.GetExtension(m_FileName).ToLower
                Case ".tab"
                    saveDelimited(vbTab)
                Case ".xml"
                    m_dataTable.TableName = exportName()
                    m_dataTable.WriteXml(m_FileName, XmlWriteMode.WriteSchema)
                Case ".xls"
                    saveWorkbook(New NPOI.HSSF.UserModel.HSSFWorkbook)
                Case ".xlsx"
                    saveWorkbook(New NPOI.XSSF.Streaming.SXSSFWorkbook)
                Case ".dbf"
                    saveDbf()
                Case ".sql"
                    saveSql()
                Case ".mdb", ".accdb"
                    saveAccess()
                Case Else
                    saveDelimited(m_CSVcomma)
            End Select
            m_status = "Done"
        Catch ex As Exception
            m_exportError = True
            m_exportErrorString = ex.Message
            m_status = "Error"
            If m_showError Then MsgBox("The file " & m_FileName & " could not be saved." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Export")
        End Try
    End Sub

    ' Columns named in XlsGridOrder move to the front in that order; the others follow as they were.
    Private Sub applyGridOrder()
        If IsNothing(m_xlsGridOrder) Then Exit Sub
        Dim pos As Integer = 0
        For Each colName As String In m_xlsGridOrder.Distinct
            If m_dataTable.Columns.Contains(colName) Then
                m_dataTable.Columns(colName).SetOrdinal(pos)
                pos += 1
            End If
        Next
    End Sub

    ' Sheet or table name: TableName when set, else the table's own name, cut to Excel's 31.
    Private Function exportName() As String
        Dim tName As String = New Text.RegularExpressions.Regex("[^-_\w]").Replace(If(m_tableName, ""), "")
        If tName.Length = 0 Then tName = m_dataTable.TableName
        If tName.Length = 0 Then tName = "Sheet1"
        Return Left(tName, 31)
    End Function

    Private Function isNumber(value As Object) As Boolean
        Dim code As TypeCode = Type.GetTypeCode(value.GetType)
        Return code >= TypeCode.SByte And code <= TypeCode.Decimal
    End Function

    Private Sub saveDelimited(delimiter As String)
        Dim cols As DataColumn() = m_dataTable.Columns.Cast(Of DataColumn).ToArray
        Dim isText As Boolean() = cols.Select(Function(c) inListArray(c.ColumnName, TextAreaFields)).ToArray
        Using sw As New IO.StreamWriter(m_FileName, False, m_Encoding)
            sw.NewLine = vbCrLf
            sw.WriteLine(String.Join(delimiter, cols.Select(Function(c) csvValue(c.ColumnName, delimiter, True))))
            For Each row As DataRow In m_dataTable.Rows
                sw.WriteLine(String.Join(delimiter, cols.Select(Function(c, i) csvValue(DbVarAsString(row(c)), delimiter, isText(i)))))
            Next
        End Using
    End Sub

    ' Text fields are always qualified when ForceTextQualifier is set; any value holding the
    ' delimiter, the qualifier or a line break is qualified, with the qualifier doubled inside.
    Private Function csvValue(value As String, delimiter As String, isText As Boolean) As String
        If m_TextQualifier.Length = 0 Then Return value
        If (isText And m_ForceTextQualifier) OrElse value.Contains(delimiter) OrElse value.Contains(m_TextQualifier) OrElse value.IndexOfAny({ChrW(13), ChrW(10)}) >= 0 Then
            Return m_TextQualifier & value.Replace(m_TextQualifier, m_TextQualifier & m_TextQualifier) & m_TextQualifier
        End If
        Return value
    End Function

    ' Row 1 holds the column names. Empty values get an empty cell (the streaming xlsx writer
    ' ends a row at a missing one). Numbers and booleans keep their type; other values are
    ' written as text (dates as yyyy-MM-ddTHH:mm:ss), cut to Excel's 32767 characters.
    Private Sub saveWorkbook(book As NPOI.SS.UserModel.IWorkbook)
        Try
            Dim sheet As NPOI.SS.UserModel.ISheet = book.CreateSheet(exportName())
            Dim xRow As NPOI.SS.UserModel.IRow = sheet.CreateRow(0)
            For c As Integer = 0 To m_dataTable.Columns.Count - 1
                xRow.CreateCell(c).SetCellValue(m_dataTable.Columns(c).ColumnName)
            Next
            For r As Integer = 0 To m_dataTable.Rows.Count - 1
                xRow = sheet.CreateRow(r + 1)
                For c As Integer = 0 To m_dataTable.Columns.Count - 1
                    Dim value As Object = m_dataTable.Rows(r)(c)
                    If IsDBNull(value) Then xRow.CreateCell(c) : Continue For
                    If TypeOf value Is Boolean Then
                        xRow.CreateCell(c).SetCellValue(CBool(value))
                    ElseIf isNumber(value) Then
                        xRow.CreateCell(c).SetCellValue(CDbl(value))
                    Else
                        xRow.CreateCell(c).SetCellValue(Left(DbVarAsString(value), 32767))
                    End If
                Next
            Next
            Using fs As New IO.FileStream(m_FileName, IO.FileMode.Create)
                book.Write(fs)
            End Using
        Finally
            If TypeOf book Is NPOI.XSSF.Streaming.SXSSFWorkbook Then CType(book, NPOI.XSSF.Streaming.SXSSFWorkbook).Dispose()
        End Try
    End Sub

    ' dBase III file: every column a character field (at most 254 bytes) with a unique name of up
    ' to 10 letters, digits or underscores.
    Private Sub saveDbf()
        Dim cols As DataColumn() = m_dataTable.Columns.Cast(Of DataColumn).ToArray
        Dim names As New List(Of String)
        Dim widths(cols.Length - 1) As Integer
        For i As Integer = 0 To cols.Length - 1
            Dim fName As String = Left(Text.RegularExpressions.Regex.Replace(cols(i).ColumnName, "[^A-Za-z0-9_]", "_").ToUpper, 10)
            If names.Contains(fName) Then fName = Left(fName, 10 - CStr(i).Length) & CStr(i)
            names.Add(fName)
            widths(i) = 1
            For Each row As DataRow In m_dataTable.Rows
                widths(i) = Math.Min(254, Math.Max(widths(i), m_Encoding.GetByteCount(DbVarAsString(row(i)))))
            Next
        Next
        Using bw As New IO.BinaryWriter(IO.File.Create(m_FileName))
            bw.Write(CByte(3))
            bw.Write({CByte(Now.Year - 1900), CByte(Now.Month), CByte(Now.Day)})
            bw.Write(m_dataTable.Rows.Count)
            bw.Write(CShort(32 + 32 * cols.Length + 1))
            bw.Write(CShort(1 + widths.Sum))
            bw.Write(New Byte(19) {})
            For i As Integer = 0 To cols.Length - 1
                Dim nameBytes(10) As Byte
                Text.Encoding.ASCII.GetBytes(names(i), 0, names(i).Length, nameBytes, 0)
                bw.Write(nameBytes)
                bw.Write(CByte(AscW("C"c)))
                bw.Write(New Byte(3) {})
                bw.Write({CByte(widths(i)), CByte(0)})
                bw.Write(New Byte(13) {})
            Next
            bw.Write(CByte(&HD))
            For Each row As DataRow In m_dataTable.Rows
                bw.Write(CByte(&H20))
                For i As Integer = 0 To cols.Length - 1
                    Dim cell As Byte() = m_Encoding.GetBytes(DbVarAsString(row(i)).PadRight(widths(i)))
                    bw.Write(cell, 0, widths(i))
                Next
            Next
            bw.Write(CByte(&H1A))
        End Using
    End Sub

    ' Script of one CREATE TABLE and one INSERT per row; memo fields become NVARCHAR(MAX).
    Private Sub saveSql()
        Dim tName As String = exportName()
        Dim cols As DataColumn() = m_dataTable.Columns.Cast(Of DataColumn).ToArray
        Dim colList As String = String.Join(", ", cols.Select(Function(c) "[" & c.ColumnName & "]"))
        Using sw As New IO.StreamWriter(m_FileName, False, m_Encoding)
            sw.NewLine = vbCrLf
            sw.WriteLine("CREATE TABLE [" & tName & "] (" & String.Join(", ", cols.Select(Function(c) "[" & c.ColumnName & "] " & sqlType(c))) & ");")
            For Each row As DataRow In m_dataTable.Rows
                sw.WriteLine("INSERT INTO [" & tName & "] (" & colList & ") VALUES (" & String.Join(", ", cols.Select(Function(c) sqlValue(row(c)))) & ");")
            Next
        End Using
    End Sub

    Private Function sqlType(col As DataColumn) As String
        If col.DataType Is GetType(Boolean) Then Return "BIT"
        If col.DataType Is GetType(DateTime) Then Return "DATETIME"
        If Type.GetTypeCode(col.DataType) >= TypeCode.SByte And Type.GetTypeCode(col.DataType) <= TypeCode.Decimal Then Return "FLOAT"
        Return If(inListArray(col.ColumnName, MemoFields), "NVARCHAR(MAX)", "NVARCHAR(255)")
    End Function

    Private Function sqlValue(value As Object) As String
        If IsDBNull(value) Then Return "NULL"
        If TypeOf value Is Boolean Then Return If(CBool(value), "1", "0")
        If isNumber(value) Then Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
        Return "N'" & DbVarAsString(value).Replace("'", "''") & "'"
    End Function

    ' A new Access file (made through ADOX) holding one table; memo fields become MEMO columns
    ' and periods in field names become underscores. Rows go in as command parameters.
    Private Sub saveAccess()
        Dim isMemo As Boolean() = m_dataTable.Columns.Cast(Of DataColumn).Select(Function(c) inListArray(c.ColumnName, MemoFields)).ToArray
        fixMDBfieldNames()
        If IO.File.Exists(m_FileName) Then IO.File.Delete(m_FileName)
        Dim provider As String = If(IO.Path.GetExtension(m_FileName).ToLower = ".mdb", "Microsoft.Jet.OLEDB.4.0", "Microsoft.ACE.OLEDB.12.0")
        Dim connStr As String = "Provider=" & provider & ";Data Source=" & m_FileName
        Dim catalog As Object = CreateObject("ADOX.Catalog")
        catalog.Create(connStr)
        catalog.ActiveConnection.Close()
        Dim cols As DataColumn() = m_dataTable.Columns.Cast(Of DataColumn).ToArray
        Using conn As New OleDb.OleDbConnection(connStr)
            conn.Open()
            Using cmd As OleDb.OleDbCommand = conn.CreateCommand
                cmd.CommandText = "CREATE TABLE [" & exportName() & "] (" & String.Join(", ", cols.Select(Function(c, i) "[" & c.ColumnName & "] " & If(isMemo(i), "MEMO", sqlType(c).Replace("NVARCHAR(255)", "TEXT(255)").Replace("FLOAT", "DOUBLE")))) & ")"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO [" & exportName() & "] VALUES (" & String.Join(", ", cols.Select(Function(c) "?")) & ")"
                For Each col As DataColumn In cols
                    cmd.Parameters.Add(New OleDb.OleDbParameter)
                Next
                For Each row As DataRow In m_dataTable.Rows
                    For i As Integer = 0 To cols.Length - 1
                        cmd.Parameters(i).Value = row(i)
                    Next
                    cmd.ExecuteNonQuery()
                Next
            End Using
        End Using
    End Sub
End Class

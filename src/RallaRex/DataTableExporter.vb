' Holds a private copy of a DataTable and prepares it for writing to a spreadsheet, database, CSV,
' tab, XML or SQL file, with a SaveFileDialog for choosing the target path. Callers set the table
' first, then optionally choose the fields to keep, a row delete filter and CSV delimiter,
' qualifier and encoding settings, and then call ShowFileDialog to get FileName or Cancel.
' setExportFormats prunes unselected columns and fills the MemoFields and TextAreaFields name
' lists that the writers consult. The small Db helpers turn DBNull, Nothing and bad values into
' empty strings or zero instead of throwing.
Imports System.IO
Imports VM.xPort
Imports System.Data
Imports System.Text.RegularExpressions

Public Class DataTableExporter
    Private saveDialogForm As New System.Windows.Forms.SaveFileDialog
    '
    '  DataTableExporter
    '  Dec 2005
    '  Exports DataTable to either a XLS file or CSV file.
    '
    '
    '  Variables
    '
    Private m_dataTable As DataTable = Nothing
    ''' <summary>
    ''' Filter expression passed to DataTable.Select by ProcessDeleteFilterString; matching rows are
    ''' removed.
    ''' </summary>
    Private m_filterString As String = ""
    Private m_status As String = ""
    Private m_cancel As Boolean = False
    Private m_FileName As String
    Private m_tableName As String = ""
    Private m_metaTable As DataTable
    Private m_fields() As String
    ''' <summary>
    ''' Kept in step with m_fields so addShowField can grow the array by one slot without
    ''' recounting.
    ''' </summary>
    Private m_fieldCount As Integer = 0
    Private m_dbCommand As IDbCommand
    Private m_UseCommand As Boolean = False
    Private m_exportError As Boolean = False
    Private m_exportErrorString As String = ""
    Private m_showError As Boolean = True
    Private m_CSVcomma As String = ","
    Private m_Encoding As System.Text.Encoding = System.Text.Encoding.Default
    ''' <summary>
    ''' Chr(34) is the double quote character, wrapped around CSV text values.
    ''' </summary>
    Private m_TextQualifier As String = Chr(34)
    Private m_ForceTextQualifier As Boolean = False
    Private MemoFields As String() = Nothing ' Array to hold memo field names if necessary
    Private TextAreaFields As String() = Nothing ' Array to hold general text field names, used by CSV for detecting commas
    Public Property XlsGridOrder As String()
        Get
            Return m_xlsGridOrder
        End Get
        Set(value As String())
            ' Only names found in the current table are kept, and each is stored with the table's
            ' own spelling, so "NAME" becomes "Name" if the column is "Name". The table must
            ' already be set, because colExists reads its columns.
            Dim c As Integer = 0
            For Each oneName In value
                If Me.colExists(m_dataTable, oneName) Then
                    ReDim Preserve m_xlsGridOrder(c)
                    m_xlsGridOrder(c) = m_dataTable.Columns(oneName).ColumnName
                    c += 1
                End If
            Next
        End Set
    End Property
    Public Property Encoding() As System.Text.Encoding
        Get
            Return m_Encoding
        End Get
        Set(ByVal value As System.Text.Encoding)
            m_Encoding = value
        End Set
    End Property
    Public Property CSVcomma() As String
        Get
            Return m_CSVcomma
        End Get
        Set(ByVal value As String)
            ' An empty value is ignored and the previous delimiter stays. "comma" and "tab" are
            ' matched case-insensitively as keywords; any other text becomes the delimiter as
            ' given.
            If value.Length <> 0 Then
                Select Case value.ToLower
                    Case "comma"
                        m_CSVcomma = ","
                    Case "tab"
                        m_CSVcomma = vbTab
                    Case Else
                        m_CSVcomma = value
                End Select
            End If
        End Set
    End Property
    Public Property TextQualifier() As String
        Get
            Return m_TextQualifier
        End Get
        Set(ByVal value As String)
            m_TextQualifier = value
        End Set
    End Property
    Public Property ForceTextQualifier() As Boolean
        Get
            Return m_ForceTextQualifier
        End Get
        Set(ByVal value As Boolean)
            m_ForceTextQualifier = value
        End Set
    End Property
    Public Property showError() As Boolean
        Get
            Return m_showError
        End Get
        Set(ByVal Value As Boolean)
            m_showError = Value
        End Set
    End Property
    Public ReadOnly Property ExportErrorString() As String
        Get
            Return m_exportErrorString
        End Get
    End Property
    Public Property exportError() As Boolean
        Get
            Return m_exportError
        End Get
        Set(ByVal value As Boolean)
            m_exportError = value
        End Set
    End Property
    Public Property UseCommand() As Boolean
        Get
            Return m_UseCommand
        End Get
        Set(ByVal value As Boolean)
            m_UseCommand = value
        End Set
    End Property
    Public Property dbCommand() As IDbCommand
        Get
            Return m_dbCommand
        End Get
        Set(ByVal value As IDbCommand)
            m_dbCommand = value
        End Set
    End Property
    Public Function checkFileType(inFile As String) As Boolean
        Try
            ' The extension is lowercased before matching, so "Data.CSV" passes. Errors from
            ' GetExtension, such as a Nothing path, are caught and return False.
            Select Case (IO.Path.GetExtension(inFile).ToLower)
                Case ".csv", ".xls", ".xml", ".dbf", ".xlsx", ".sql", ".accdb", ".tab"
                    Return True
                Case ".mdb"
                    ' The .mdb format is accepted only in a 32-bit process, matching the dialog
                    ' filters built in the constructors.
                    Return Not Environment.Is64BitProcess  ' True if NOT 64 bit process
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private m_xlsGridOrder As String() = Nothing
    Public Property ShowFields() As String()
        Get
            Return m_fields
        End Get
        Set(ByVal value As String())
            'Remember field count for faster runtime
            m_fields = value
            ' Setting Nothing resets the count to zero, which setExportFormats reads as keeping
            ' every column.
            If Not IsNothing(m_fields) Then m_fieldCount = m_fields.Length Else m_fieldCount = 0
        End Set
    End Property
    Public Sub addShowField(ByVal newField As String)
        ' Each call grows the array by one slot and appends the name, so names added this way
        ' follow any list set through ShowFields.
        ReDim Preserve m_fields(m_fieldCount)
        m_fields(m_fieldCount) = newField
        m_fieldCount += 1
    End Sub
    Public ReadOnly Property ShowFieldCount() As Integer
        Get
            Return m_fieldCount
        End Get
    End Property
    Public Property dataTable() As Data.DataTable
        Get
            Return m_dataTable
        End Get
        Set(ByVal value As Data.DataTable)
            ' The regex strips every character that is not a hyphen, underscore, letter or digit,
            ' so "My Table" becomes "MyTable".
            Dim RgEx As New Regex("[^-_\w]")   ' Only allow filenames with certain standard legal characters
            m_dataTable = New DataTable
            ' Copy detaches the stored table from the caller's table, so later column removal and
            ' row deletion leave the source untouched. A Nothing value throws here.
            m_dataTable = value.Copy()
            Dim tableXname As String = RgEx.Replace(m_dataTable.TableName, "")
            ' XML-encoded space and apostrophe sequences survive the regex because they are made
            ' of word characters, so they are turned into single underscores: "Sales_x0020_Q1"
            ' becomes "Sales_Q1".
            tableXname = tableXname.Replace("_x0020_", "_")
            tableXname = tableXname.Replace("_x0027_", "_")
            ' Names longer than 31 characters are cut to their first 20 characters.
            If tableXname.Length > 31 Then tableXname = tableXname.Substring(0, 20)
            m_dataTable.TableName = tableXname
            m_dataTable.AcceptChanges()
        End Set
    End Property
    Public Property DeleteFilterString() As String
        Get
            Return m_filterString
        End Get
        Set(ByVal value As String)
            m_filterString = value
        End Set
    End Property
    Public Sub ProcessDeleteFilterString()
        ' The table must already be set. Delete only marks the rows, and AcceptChanges then
        ' removes them from the table for good.
        For Each delRow As Data.DataRow In m_dataTable.Select(DeleteFilterString)
            delRow.Delete()
        Next
        m_dataTable.AcceptChanges()
    End Sub
    Public WriteOnly Property MetaTable() As Data.DataTable
        Set(ByVal value As Data.DataTable)
            m_metaTable = value
        End Set
    End Property
    Public Property Status() As String
        Get
            Return m_status
        End Get
        Set(ByVal value As String)
            m_status = value
        End Set
    End Property
    Public ReadOnly Property Cancel() As Boolean
        Get
            Return m_cancel
        End Get
    End Property
    Public Property TableName() As String
        Get
            Return m_tableName
        End Get
        Set(ByVal value As String)
            m_tableName = value
        End Set
    End Property
    Public Property FileName() As String
        Get
            Return m_FileName
        End Get
        Set(ByVal value As String)
            m_FileName = value
            ' The name is also placed in the dialog, so ShowFileDialog opens with it filled in.
            saveDialogForm.FileName = m_FileName
        End Set
    End Property
    Public Sub New()
        ' The 64-bit filter leaves out the .mdb entry. This shifts the position of every later
        ' entry, which matters to GetFilterIndex and to FilterIndex.
        If Environment.Is64BitProcess Then
            saveDialogForm.Filter = "Excel Worksheet|*.xls|Excel 2007 Worksheet|*.xlsx|Access 2007 Database|*.accdb|DBF Database|*.dbf|CSV files|*.csv|XML files|*.xml|Tab Delimited File|*.tab|SQL File|*.sql"
        Else ' For 32 bit processes
            saveDialogForm.Filter = "Excel Worksheet|*.xls|Excel 2007 Worksheet|*.xlsx|Access Database|*.mdb|Access 2007 Database|*.accdb|DBF Database|*.dbf|CSV files|*.csv|XML files|*.xml|Tab Delimited File|*.tab|SQL File|*.sql"
        End If
        saveDialogForm.SupportMultiDottedExtensions = True
        saveDialogForm.AddExtension = True
        saveDialogForm.OverwritePrompt = True
        saveDialogForm.CheckPathExists = True
    End Sub
    
    Public Sub New(ByVal CSV_Delimiter As String, ByVal CSV_TextQualifier As String, ByVal CSV_Encoding As System.Text.Encoding, ByVal CSV_ForceTextQualifier As Boolean, Optional ByVal CsvOnly As Boolean = False)
        If CsvOnly Then
            saveDialogForm.Filter = "CSV files|*.csv"
        ElseIf Environment.Is64BitProcess Then
            saveDialogForm.Filter = "Excel Worksheet|*.xls|Excel 2007 Worksheet|*.xlsx|Access 2007 Database|*.accdb|DBF Database|*.dbf|CSV files|*.csv|XML files|*.xml|Tab Delimited File|*.tab|SQL File|*.sql"
        Else ' For 32 bit processes
            saveDialogForm.Filter = "Excel Worksheet|*.xls|Excel 2007 Worksheet|*.xlsx|Access Database|*.mdb|Access 2007 Database|*.accdb|DBF Database|*.dbf|CSV files|*.csv|XML files|*.xml|Tab Delimited File|*.tab|SQL File|*.sql"
        End If
        ' The settings go through the property setters, so "tab" or "comma" as a delimiter is
        ' translated and an empty delimiter keeps the comma default.
        Me.CSVcomma = CSV_Delimiter
        Me.Encoding = CSV_Encoding
        Me.TextQualifier = CSV_TextQualifier
        Me.ForceTextQualifier = CSV_ForceTextQualifier
        saveDialogForm.SupportMultiDottedExtensions = True
        saveDialogForm.AddExtension = True
        saveDialogForm.OverwritePrompt = True
        saveDialogForm.CheckPathExists = True
    End Sub

    Public FileDialogBoxText As String = String.Empty   ' Default is no text, call the default FileDialog

    Public DefaultFileExtension As String = ""          ' Default is the first filter displayed, change to select a default based on extension
    Public Sub ShowFileDialog()
        ' Cancel is reset on each call, so it always reflects only the latest dialog.
        m_cancel = False
        If FileDialogBoxText.Length > 0 Then
            saveDialogForm.Title = FileDialogBoxText
        End If
        If DefaultFileExtension.Length > 0 Then
            saveDialogForm.FilterIndex = GetFilterIndex(saveDialogForm.Filter, DefaultFileExtension)
        End If
        If saveDialogForm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            '  File Selected
            m_FileName = saveDialogForm.FileName
            m_status = "File Selected"
            ' Add extension if needed
            Dim myExt As String = saveDialogForm.Filter.Split("|"c)(saveDialogForm.FilterIndex * 2 - 1).Substring(1) ' Find match for '|1
            ' The chosen extension is appended when the typed name ends differently, so "report"
            ' becomes "report.xls" and "data.txt" with the CSV filter becomes "data.txt.csv".
            If m_FileName.ToLower.EndsWith(myExt.ToLower) = False Then m_FileName &= myExt
        Else
            m_cancel = True
        End If
    End Sub

    Private Function GetFilterIndex(filterString As String, defaultExtension As String) As Integer
        Dim i As Integer = 0
        For Each part As String In filterString.Split("|"c)
            If part.Contains("." & defaultExtension.Trim("."c)) Then
                ' Patterns sit at odd indices of the split filter, so index i maps to filter
                ' number (i+1)/2. For example, "xlsx" first matches "*.xlsx" at i=3, giving
                ' FilterIndex 2. Leading dots on the argument are trimmed, so "xls" and ".xls" act
                ' the same.
                Return CInt((i + 1) / 2)
            End If
            i += 1
        Next
        Return 0 ' Nothing found, so set to default first item
    End Function
    ''' <summary>
    ''' Check to see if field has memo text, return true if there is a memo column, else return false
    ''' </summary>
    ''' <param name="dTab">Data Table</param>
    ''' <param name="dCol">Column to check</param>
    ''' <param name="memoMax">For CSV files, the value 255 is found to be a good value</param>
    ''' <returns>True if field is a memo field or contains memo text</returns>
    ''' <remarks></remarks>
    Public Function IsMemoField(ByRef dTab As DataTable, dCol As String, Optional memoMax As Integer = 255) As Boolean
        Try
            ' True as soon as any row's value, as text, reaches memoMax characters. With the
            ' default 255, a 300-character entry makes the column a memo field. Any exception,
            ' such as an unknown column name, is treated as memo.
            Return dTab.Rows.Cast(Of DataRow).Any(Function(dRow As DataRow) dRow(dCol).ToString.Length >= memoMax)
        Catch ex As Exception
            Return True
        End Try
    End Function

    Private Sub setExportFormats()
        Dim tempArray() As String = Nothing
        Dim tempfieldCount As Integer = 0
        Dim tempMemoArray() As String = Nothing
        Dim tempMemoCount As Integer = 0

        ' The kept columns are matched case-insensitively through inListArray. Names are gathered
        ' first and removed afterwards, because removing from the Columns collection while
        ' enumerating it would throw.
        If m_fieldCount > 0 Then
            ' Remove Fields from DataTable that have not been selected
            Dim delList() As String = Nothing
            Dim localDelCount As Integer = 0
            For Each col As DataColumn In m_dataTable.Columns
                If inListArray(col.ColumnName, m_fields) = False Then
                    ReDim Preserve delList(localDelCount)
                    delList(localDelCount) = col.ColumnName
                    localDelCount += 1
                End If
            Next
            If localDelCount > 0 Then
                For Each delColumn As String In delList
                    Dim thisColumn As DataColumn = m_dataTable.Columns(delColumn)
                    If Not IsNothing(thisColumn) Then
                        m_dataTable.Columns.Remove(thisColumn)
                    End If
                Next
                m_dataTable.AcceptChanges()
            End If
        End If
        ' Handle metaTable
        If IsNothing(m_metaTable) = False Then
            ' Collect memo fields listed in the metaTable
            Dim removeArray() As String = Nothing
            
            For Each mRow As DataRow In m_metaTable.Rows
                ' A meta row marks a memo field when its length is over 255 or its type is base64.
                ' The meta table must have "length", "type" and "field" columns. Missing or
                ' non-numeric lengths count as zero.
                If DbVarAsInteger(mRow.Item("length")) > 255 Or DbVarAsString(mRow.Item("type")).ToLower.Equals("base64") Then
                    ReDim Preserve tempMemoArray(tempMemoCount)
                    tempMemoArray(tempMemoCount) = DbVarAsString(mRow.Item("field"))
                    tempMemoCount += 1
                End If
            Next
            TextAreaFields = removeArray
             
        End If
        ' String columns whose data reaches the memo length are appended to the names taken from
        ' the meta table. A column flagged by both can appear twice.
        For Each myColumn As DataColumn In m_dataTable.Columns
            If myColumn.DataType Is GetType(String) Then ' Text field
                If IsMemoField(m_dataTable, myColumn.ColumnName) Then
                    ReDim Preserve tempMemoArray(tempMemoCount)
                    tempMemoArray(tempMemoCount) = DbVarAsString(myColumn.ColumnName)
                    tempMemoCount += 1
                End If
            End If
        Next
        MemoFields = tempMemoArray
        
        If IsNothing(m_dataTable) = False Then
            ' Find general text fields in case there is a comma and text qualifier is active
            For Each myColumn As DataColumn In m_dataTable.Columns
                ' The type name "System.String" contains "string" at position 7, so every String
                ' column is listed here.
                If myColumn.DataType.ToString.ToLower.IndexOf("string") > 0 Then
                    ReDim Preserve tempArray(tempfieldCount)
                    tempArray(tempfieldCount) = myColumn.ColumnName
                    tempfieldCount += 1
                End If
            Next
        End If
        TextAreaFields = tempArray
    End Sub
    Private Sub fixMDBfieldNames()
        For Each oneColumn As Data.DataColumn In m_dataTable.Columns
            ' Dots in column names are replaced with underscores, so "order.id" becomes
            ' "order_id".
            oneColumn.ColumnName = oneColumn.ColumnName.Replace(".", "_")
        Next
        m_dataTable.AcceptChanges()
    End Sub

    Public Function colExists(searchTable As DataTable, colName As String) As Boolean
        For Each col As Data.DataColumn In searchTable.Columns
            If colName.ToUpper.Equals(col.ColumnName.ToUpper) Then Return True
        Next
        Return False
    End Function
    Public Function DbVarAsString(checkObj As Object) As String
        Try
            ' GetType on Nothing throws, which the Catch turns into "". DBNull also becomes "",
            ' and DateTime values take a sortable ISO-like form such as 2001-02-03T04:05:06.
            Dim tempType As System.Type = checkObj.GetType
            If IsDBNull(checkObj) Then
                Return ""
            ElseIf checkObj.GetType.ToString() = "System.DateTime" Then
                Return CType(checkObj, Date).ToString("yyyy-MM-ddTHH:mm:ss")
            Else
                Return checkObj.ToString
            End If
        Catch
            Return ""
        End Try
    End Function
    Public Function DbVarAsInteger(checkObj As Object) As Integer
        Try
            Dim tempType As System.Type = checkObj.GetType
            If IsDBNull(checkObj) Then
                Return 0
            Else
                ' CInt rounds numeric values and parses numeric text, so "12" gives 12. Nothing,
                ' non-numeric text or an overflow fall into the Catch and give 0.
                Return CInt(checkObj)
            End If
        Catch
            Return 0
        End Try
    End Function

    Public Function inListArray(baseStr As String, listStr() As String, Optional CaseSensitive As Boolean = False) As Boolean
        'Purpose to look for a string in an array of strings; return true if found
        ' If CaseSensitive = True then uses case-sensitive searching
        Dim tempStr As String
        Try
            ' A Nothing list, or a Nothing entry reached before a match, throws inside the Try and
            ' gives False. The default comparison ignores case, so "Id" matches "ID".
            For Each tempStr In listStr
                If CaseSensitive = True Then
                    If baseStr.Equals(tempStr) Then
                        Return True
                    End If
                Else
                    If baseStr.ToUpper.Equals(tempStr.ToUpper) Then
                        Return True
                    End If
                End If
            Next
            'if get this far, return False
            Return False

        Catch
            Return False
        End Try

    End Function

End Class

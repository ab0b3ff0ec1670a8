' Lets a user or a batch caller choose a data source (CSV or tab text, Excel, Access, UDL, file
' DSN or system DSN), lists its tables in muWorksheet, then either loads the chosen table into a
' DataSet or only collects its column names and row count. Each entry point sets muInputFile.Text
' and Extension first; fillWorkSheetNames then fills the table list and UseWorkSheet does the
' load. Extension picks the connection string in fillWorkSheetNames, UseWorkSheet and
' getDataReader alike, and m_useODBC chosen there decides between ODBC and OleDb or the
' DataStreams readers. Results return through shared fields, the LoadError pair and the events.
Option Explicit On
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Data.Odbc
Imports System.IO
Imports System.Text.RegularExpressions
Public Class DataFileLoader2008
    ''' <summary>
    ''' NewFileLoaded and FileAndTableProvide fire when a new file or system DSN is chosen.
    ''' UseWorkSheet raises DataLoaded or DataLoadError after a load, or FileAndTableProvide and
    ''' WorkSheetSelectedNoDataLoad in no-load mode, unless its DontRaiseEvents flag is set.
    ''' </summary>
    Public Event NewFileLoaded()
    Public Event DataLoaded()
    Public Event DataLoadError()
    Public Event FileAndTableProvide()
    Public Event WorkSheetSelectedNoDataLoad()

    ''' <summary>
    ''' Untyped and late bound: value must expose VisualStyle, OfficeColorScheme and
    ''' OfficeCustomColor, which are copied onto the first color scheme of VisualStyleManagerMain. A
    ''' value lacking any of them fails at run time.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo()
        Set(ByVal value)
            VisualStyleManagerMain.ColorSchemes.Item(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes.Item(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes.Item(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    ''' <summary>
    ''' Reloads the current selection with DontRaiseEvents set, so no load or no-load events fire.
    ''' In no-load mode it only refreshes the column list and the count.
    ''' </summary>
    Public Sub ReloadData()
        UseWorkSheet(True)
    End Sub

    Dim m_CsvOnly As Boolean = False
    ''' <summary>
    ''' CSV-only mode also disables the system DSN button and narrows the file filter to CSV.
    ''' Button3_Click rejects any other choice. Setting False restores the full list of formats.
    ''' </summary>
    Public WriteOnly Property CsvOnly As Boolean
        Set(value As Boolean)
            m_CsvOnly = value
            UiButtonSystemDSN.Enabled = Not (m_CsvOnly)
            If (m_CsvOnly) Then
                OD2.Filter = "CSV Files|*.csv"
            Else
                OD2.Filter = "All Supported Files|*.udl;*.dsn;*.csv;*.tab;*.mdb;*.accdb;*.xls;*.xlsx" +
                             "|Excel Files|*.xls;*.xlsx|Access Database|*.mdb;*.accdb|CSV Files|" +
                             "*.csv|UDL Connection|*.udl|File DSN|*.dsn"
            End If
        End Set
    End Property
    ''' <summary>
    ''' Holds the message DataColumnInfo returned in no-load mode, and LoadWarning is true whenever
    ''' it is non-empty. The load-mode branch of UseWorkSheet never writes it.
    ''' </summary>
    Private m_LoadWarningMsg As String = String.Empty
    Public ReadOnly Property LoadWarningMsg As String
        Get
            Return m_LoadWarningMsg
        End Get
    End Property

    Public ReadOnly Property LoadWarning As Boolean
        Get
            Return (m_LoadWarningMsg.Length > 0)
        End Get
    End Property

    Public Property ReadAsUtf8 As Boolean
        Get
            Return UiCheckBoxReadUTF8.Checked
        End Get
        Set(value As Boolean)
            UiCheckBoxReadUTF8.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Chooses the mode of UseWorkSheet. True gathers only the columns and row count through
    ''' DataColumnInfo; False reads every row into m_DataImportDataSet. The field is public as well
    ''' as the property, so either may be set.
    ''' </summary>
    Public m_DontLoadData As Boolean = False
    Public Property DontLoadData As Boolean
        Get
            Return m_DontLoadData
        End Get
        Set(ByVal value As Boolean)
            m_DontLoadData = value
        End Set
    End Property

    ''' <summary>
    ''' Load-mode UseWorkSheet replaces this with a new DataSet each time, so a reference a caller
    ''' kept to an earlier DataSet no longer follows later loads.
    ''' </summary>
    Dim m_DataImportDataSet As DataSet
    Public Property DataImportDataSet() As DataSet
        Get
            DataImportDataSet = m_DataImportDataSet
        End Get
        Set(ByVal value As DataSet)
            m_DataImportDataSet = value
        End Set
    End Property
    ''' <summary>
    ''' Table name after cleanTableName and, once a load finishes, with TablePrefix in front. It is
    ''' the key used to find the loaded table inside the DataSet.
    ''' </summary>
    Dim m_DataImportTable As String = ""
    Public ReadOnly Property DataImportTable() As String
        Get
            DataImportTable = m_DataImportTable
        End Get
    End Property
    ''' <summary>
    ''' The raw selected list item, before quote stripping or prefixing. Only the ODBC and OleDb
    ''' load paths set it; a successful DataStreams CSV read or xlsDatasetReader load leaves the
    ''' earlier value.
    ''' </summary>
    Dim m_OriginalImportTable As String = ""
    Public ReadOnly Property OriginalImportTable() As String
        Get
            OriginalImportTable = m_OriginalImportTable
        End Get
    End Property

    Dim m_isDataLoaded As Boolean
    Public Property isDataLoaded() As Boolean
        Get
            isDataLoaded = m_isDataLoaded
        End Get
        Set(ByVal value As Boolean)
            m_isDataLoaded = value
        End Set
    End Property

    ''' <summary>
    ''' In no-load mode, data counts as present once DataColumnInfo has returned at least one column
    ''' name. In load mode it mirrors m_isDataLoaded, which UseWorkSheet sets only when the load
    ''' raised no error and found rows.
    ''' </summary>
    Public ReadOnly Property CheckIfDataLoaded() As Boolean
        Get
            If (Me.m_DontLoadData) Then
                CheckIfDataLoaded = Not (IsNothing(dataColumnsNoLoad)) AndAlso dataColumnsNoLoad.Length > 0
            Else
                CheckIfDataLoaded = m_isDataLoaded
            End If

        End Get
    End Property

    ''' <summary>
    ''' Gives column names from whichever mode is active, so callers need not know whether rows were
    ''' actually read.
    ''' </summary>
    Public ReadOnly Property DataColumnsLoadOrNoLoad As String()
        Get
            If (DontLoadData) Then
                DataColumnsLoadOrNoLoad = dataColumnsNoLoad
            Else
                DataColumnsLoadOrNoLoad = DataImportColumnList
            End If

        End Get
    End Property

    ''' <summary>
    ''' Needs a loaded DataSet holding a table named DataImportTable. Before a load, or after Clear
    ''' or ClearData, there is no such table to return columns from.
    ''' </summary>
    Public ReadOnly Property DataImportColumns As DataColumnCollection
        Get
            DataImportColumns = m_DataImportDataSet.Tables(m_DataImportTable).Columns
        End Get
    End Property

    ''' <summary>
    ''' Copies column names in DataTable order. A table with no columns gives an empty array,
    ''' because the upper bound becomes -1.
    ''' </summary>
    Public ReadOnly Property DataImportColumnList As String()
        Get
            Dim returnList(DataImportColumns.Count - 1) As String
            Dim ctr As Integer
            Dim tCol As System.Data.DataColumn
            For ctr = 0 To DataImportColumns.Count - 1 Step 1
                tCol = DataImportColumns(ctr)
                returnList(ctr) = tCol.ColumnName
            Next
            Return returnList
        End Get
    End Property

    ''' <summary>
    ''' Filled only in no-load mode from DataColumnInfo.OutputColumns, and reset to Nothing when a
    ''' new file is picked.
    ''' </summary>
    Private m_dataColumnsNoLoad() As String = Nothing
    Public ReadOnly Property dataColumnsNoLoad As String()
        Get
            Return m_dataColumnsNoLoad
        End Get
    End Property


    ''' <summary>
    ''' With UseOdbc set (copied from DataColumnInfo in no-load mode), the getter returns the input
    ''' box text. Otherwise it returns the bare file name, so a file sales.csv gives sales. The
    ''' setter ignores an empty string, so it cannot clear the name; DataFileNameFull can.
    ''' </summary>
    Public Property DataFileName() As String
        Get
            If (Me.UseOdbc) Then
                DataFileName = Me.muInputFile.Text
            Else
                If OD2.FileName.Length > 0 Then
                    DataFileName = System.IO.Path.GetFileNameWithoutExtension(OD2.FileName)
                Else
                    DataFileName = ""
                End If
            End If
        End Get
        Set(ByVal value As String)
            If value.Length > 0 Then
                OD2.FileName = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Full path, unlike DataFileName, and its setter accepts an empty string.
    ''' </summary>
    Public Property DataFileNameFull() As String
        Get
            DataFileNameFull = OD2.FileName
        End Get
        Set(ByVal value As String)
            OD2.FileName = value
        End Set
    End Property
    ''' <summary>
    ''' Placed in front of the table name only after a load completes, by the rename at the end of
    ''' UseWorkSheet.
    ''' </summary>
    Dim m_TablePrefix As String = ""
    Public Property TablePrefix() As String
        Get
            TablePrefix = m_TablePrefix
        End Get
        Set(ByVal value As String)
            m_TablePrefix = value
        End Set
    End Property
    ''' <summary>
    ''' The setter strips leading and trailing dots, so ".csv" from Path.GetExtension is stored as
    ''' "csv" and ".SystemDSN" as "SystemDSN". Every Select Case on Extension relies on that form.
    ''' </summary>
    Dim m_Extension As String = ""
    Public Property Extension() As String
        Get
            Extension = m_Extension
        End Get
        Set(ByVal value As String)
            m_Extension = value.Trim("."c)
        End Set
    End Property

    ''' <summary>
    ''' Resets the existing DataSet in place, removing its tables, instead of replacing it. It also
    ''' wipes the prefix, extension, table list, input box and OD2.FileName. ClearData below drops
    ''' only the data and the table name.
    ''' </summary>
    Public Sub Clear()
        If Not (IsNothing(m_DataImportDataSet)) Then
            m_DataImportDataSet.Reset()
            m_DataImportDataSet.AcceptChanges()
        End If
        m_DataImportTable = ""
        m_TablePrefix = ""
        m_Extension = ""
        muWorksheet.Items.Clear()
        muInputFile.Text = ""
        OD2.FileName = ""
        LabelNumberRecords.Text = "0 Records Loaded"
    End Sub

    ''' <summary>
    ''' Keeps the source, prefix and table list, so UseWorkSheet can load again from the same
    ''' selection.
    ''' </summary>
    Public Sub ClearData()
        If Not (IsNothing(m_DataImportDataSet)) Then
            m_DataImportDataSet.Reset()
            m_DataImportDataSet.AcceptChanges()
        End If
        m_DataImportTable = ""
    End Sub

    ''' <summary>
    ''' Loads rows even when the control is in no-load mode, then restores the saved flag.
    ''' UseWorkSheet raises its load events as usual.
    ''' </summary>
    Public Sub ForceLoadData()
        Dim savedDontLoadData As Boolean = m_DontLoadData
        DontLoadData = False
        UseWorkSheet()
        m_DontLoadData = savedDontLoadData
    End Sub


    ''' <summary>
    ''' Strips C0 control characters from every string column. The pattern leaves out tab (0x09),
    ''' line feed (0x0A) and carriage return (0x0D), so those survive; for example "A\x07B" becomes
    ''' "AB".
    ''' </summary>
    Public Sub RemoveBadChars()

        Dim myRegex As New Regex("[" +
                                 "\x00" + "\x01" + "\x02" + "\x03" + "\x04" + "\x05" + "\x06" +
                                 "\x07" + "\x08" + _
                                 "\x0B" + "\x0C" + "\x0E" + "\x0F" + _
                                 "\x10" + "\x11" + "\x12" + "\x13" + "\x14" + "\x15" + "\x16" +
                                 "\x17" + "\x18" + "\x19" + "\x1A" + "\x1B" + "\x1C" + "\x1D" + "\x1E" + "\x1F" +
                                 "]")
        ' An exception anywhere stops the pass without a message. Edits made before it stay as
        ' uncommitted changes, because the AcceptChanges below is then skipped.
        Try
            For Each tmprec As DataRow In DataImportDataSet.Tables(DataImportTable).Rows
                For Each col As System.Data.DataColumn In DataImportColumns
                    ' Tests the text of the type name, so only System.String columns are touched;
                    ' numeric and date columns keep their values.
                    If col.DataType.ToString.ToLower.EndsWith("string") Then
                        tmprec(col) = myRegex.Replace(DataHelpers.DbVarAsString(tmprec(col)), "")
                    End If
                Next
            Next
            DataImportDataSet.AcceptChanges()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Removes only trailing blank rows by walking up from the last row and stopping at the first
    ''' row with any non-blank value. For rows A, blank, B, blank, blank it deletes the last two and
    ''' keeps the blank between A and B. A value is blank when it is DBNull or is whitespace after
    ''' ToString.
    ''' </summary>
    Public Sub CleanEmptyRows()
        ' Set once and never reset inside the loop. This holds because the loop exits at the first
        ' non-blank row.
        Dim isBlank As Boolean = True
        Dim tval As Object
        Dim tcol As DataColumn
        Dim rowCtr As Integer

        ' Counting down keeps the indexes of rows not yet visited valid while rows are deleted.
        For rowCtr = DataImportDataSet.Tables(DataImportTable).Rows.Count - 1 To 0 Step -1
            For Each tcol In DataImportDataSet.Tables(DataImportTable).Columns
                tval = DataImportDataSet.Tables(DataImportTable).Rows(rowCtr).Item(tcol.ColumnName)
                If Not (IsDBNull(tval)) Then
                    If tval.ToString.Trim.Length > 0 Then
                        isBlank = False
                    End If
                End If
            Next
            If isBlank Then
                DataImportDataSet.Tables(DataImportTable).Rows(rowCtr).Delete()
            Else
                Exit For
            End If
        Next
        ' Commits the deletions so deleted rows leave the collection and the Rows.Count used for
        ' the label is the true remaining count.
        DataImportDataSet.Tables(DataImportTable).AcceptChanges()
        DataImportDataSet.AcceptChanges()
        LabelNumberRecords.Text = CStr(m_DataImportDataSet.Tables(m_DataImportTable).Rows.Count) & " Records Loaded"
    End Sub

    Dim m_TableRowCount As Integer = 0
    ''' <summary>
    ''' Setting the count also rewrites the label, worded by mode: "In Data Source" for no-load
    ''' counts and "Loaded" otherwise. Button3_Click resets the field directly and sets the label
    ''' itself.
    ''' </summary>
    Public Property TableRowCount() As Integer
        Get
            TableRowCount = m_TableRowCount
        End Get
        Set(ByVal value As Integer)
            m_TableRowCount = value
            If Me.m_DontLoadData Then
                LabelNumberRecords.Text = value.ToString() + " Records In Data Source"
            Else
                LabelNumberRecords.Text = value.ToString() + " Records Loaded"
            End If

        End Set
    End Property
    Dim m_ShowPrompts As Boolean = True
    Public Property ShowPrompts() As Boolean
        Get
            ShowPrompts = m_ShowPrompts
        End Get
        Set(ByVal value As Boolean)
            m_ShowPrompts = value
        End Set
    End Property
    ''' <summary>
    ''' Set by loadBatchData, UseWorkSheet and getDataReader. UseWorkSheet and getDataReader clear
    ''' it when a load starts, while the early checks in loadBatchData only ever set it.
    ''' </summary>
    Dim m_LoadError As Boolean = False
    Public Property LoadError() As Boolean
        Get
            LoadError = m_LoadError
        End Get
        Set(ByVal value As Boolean)
            m_LoadError = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as Nothing, so a caller reading it before any load gets Nothing rather than an empty
    ''' string.
    ''' </summary>
    Dim m_LoadErrorMsg As String = Nothing
    Public Property LoadErrorMsg() As String
        Get
            LoadErrorMsg = m_LoadErrorMsg
        End Get
        Set(ByVal value As String)
            m_LoadErrorMsg = value
        End Set
    End Property

    ''' <summary>
    ''' CommandString, UseOdbc and ConnectionString are filled only by no-load UseWorkSheet from
    ''' DataColumnInfo. UseOdbc also switches what DataFileName returns.
    ''' </summary>
    Public CommandString As String = String.Empty
    Public UseOdbc As Boolean = False

    ''' <summary>
    ''' Use external loader in order to load data file
    ''' </summary>
    ''' <param name="inputFile">CSV, XLS or XLSX file to be loaded</param>
    ''' <param name="inputTable">Table within file for Excel file (not needed for CSV as there is only one table)</param>
    Public Function loadBatchData(ByVal inputFile As String, ByVal inputTable As String) As Boolean
        ' A system DSN cannot be used here because systemdsn is not in goodExt. Extension is
        ' lowercased and stripped of its dot before this list is checked.
        Dim tableFound As Boolean = False
        Dim goodExt() As String = {"csv", "tab", "mdb", "udl", "xls", "dsn", "xlsx", "accdb"}
        Try
            'first make sure the input file exists
            If Dir(inputFile) = "" Then
                m_LoadError = True
                m_LoadErrorMsg = "Input file " & inputFile & " does not exist"
                Return False
            End If

            ' Path.GetExtension gives ".XLSX"; lowercasing plus the dot trimming in the Extension
            ' setter leaves "xlsx" to match goodExt.
            Extension = System.IO.Path.GetExtension(inputFile).ToLower
            'make sure the extension is valid
            If Not (DataHelpers.inStringArray(Extension, goodExt)) Then
                m_LoadError = True
                m_LoadErrorMsg = "Invalid file type " & Extension & ".  Format not recognized"
                Return False
            End If

            'OK, assign the data file name 
            Me.muInputFile.Text = inputFile
            ' The DataFileName setter writes OD2.FileName, so DataFileNameFull reports the batch
            ' input too.
            DataFileName = inputFile
            muWorksheet.Items.Clear()
            ' A failed listing has already shown a message box inside fillWorkSheetNames, even in
            ' batch use.
            If Not (fillWorkSheetNames()) Then
                m_LoadError = True
                m_LoadErrorMsg = "This is not a valid data source.  Please read this file into Excel and the save it as a Worksheet or CSV file"
                Return False
            End If


            'option for CSV file with no worksheets
            If Extension.ToLower.Equals("csv") Or Extension.ToLower.Equals("tab") Then
                ' Builds the name#ext form used by the CSV listing in fillWorkSheetNames, so
                ' sales.csv gives sales#csv. The list is then locked because a text file holds a
                ' single table.
                muWorksheet.SelectedItem = Path.GetFileNameWithoutExtension(muInputFile.Text) & "#" & Path.GetExtension(muInputFile.Text).Substring(1)
                muWorksheet.Enabled = False
                UseWorkSheet()
            Else

                'find the correct table and use it
                For ctr = 0 To muWorksheet.Items.Count - 1 Step 1
                    ' The match ignores case, but UseWorkSheet reads the name back from the list
                    ' item, so the item's casing wins over inputTable.
                    If muWorksheet.Items.Item(ctr).ToString.ToLower.Equals(inputTable.ToLower) Then
                        muWorksheet.SelectedIndex = ctr
                        tableFound = True
                        Exit For
                    End If
                Next


                If (tableFound) Then 'found desired table
                    ' UseWorkSheet overwrites this with the name taken from
                    ' muWorksheet.SelectedItem.
                    m_DataImportTable = inputTable
                    UseWorkSheet()
                Else
                    m_LoadError = True
                    m_LoadErrorMsg = "Could not find table: " & inputTable
                    Return False
                End If
            End If
            ' A load sets LoadError in UseWorkSheet when it fails or finds no rows; no-load mode
            ' records only a warning.
            Return DontLoadData OrElse Not m_LoadError
        Catch ex As Exception
            ' The no-load branch of UseWorkSheet has no handler of its own, so DataColumnInfo
            ' failures arrive here and become a load error.
            m_LoadError = True
            m_LoadErrorMsg = ex.Message

            Return (False)
        End Try
    End Function
    ''' <summary>
    ''' Resets every per-source result before listing the new file: the count, the no-load columns
    ''' and the loaded flag. CSV and tab files are selected and loaded at once; other formats wait
    ''' for the user to pick a table.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSelectFile.Click
        muWorksheet.Enabled = True
        If OD2.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Checked after the dialog closes. In CSV-only mode a non-CSV choice aborts without
            ' touching the list, count or flags of the current source.
            If (m_CsvOnly And Not (OD2.FileName.ToLower.EndsWith("csv"))) Then
                MsgBox("You can only select a CSV file for this operation")
                Exit Sub
            End If
            muInputFile.Text = OD2.FileName
            ' The Extension setter stores this without its dot, so the name#ext item built below
            ' has the form sales#csv.
            Extension = System.IO.Path.GetExtension(OD2.FileName)
            muWorksheet.Items.Clear()
            LabelNumberRecords.Text = ""
            m_TableRowCount = 0
            m_dataColumnsNoLoad = Nothing
            m_isDataLoaded = False
            RaiseEvent NewFileLoaded()
            RaiseEvent FileAndTableProvide()
            ' Dir returns an empty string when the file does not exist, and the list then stays
            ' empty.
            If Dir(OD2.FileName) <> "" Then
                If Not (fillWorkSheetNames()) Then
                    MsgBox("This is not a valid data source.  Check to see if the file is open or try to read it into Excel and save it as a native file")
                    Exit Sub
                Else
                    If Extension.ToLower.Equals("csv") Or Extension.ToLower.Equals("tab") Then
                        muWorksheet.SelectedItem = Path.GetFileNameWithoutExtension(muInputFile.Text) & "#" & Extension
                        muWorksheet.Enabled = False
                        UseWorkSheet()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chosen per format in fillWorkSheetNames, UseWorkSheet and getDataReader, and True only for
    ''' file and system DSNs. The dsn branches of UseWorkSheet and getDataReader leave it as it is,
    ''' so for file DSNs they depend on fillWorkSheetNames having set it for the same source.
    ''' </summary>
    Private m_useODBC As Boolean = False
    ''' <summary>
    ''' Fills muWorksheet with the tables of the current source. If anything fails it shows a
    ''' message box and returns False. Text formats point Data Source at the folder rather than the
    ''' file, since the text driver treats a folder as the database and each file as a table.
    ''' </summary>
    Private Function fillWorkSheetNames() As Boolean
        Dim dat As String
        Dim pathName As String
        Dim connString As String = ""
        Dim schemaTable As System.Data.DataTable
        Dim row As System.Data.DataRow

        Try
            Select Case Extension.ToLower
                Case "csv"
                    m_useODBC = False
                    dat = ";Extended Properties=""text;HDR=No;FMT=Delimited"""
                    pathName = Path.GetDirectoryName(muInputFile.Text)
                    connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & _
                    """" & dat
                Case "tab"
                    m_useODBC = False
                    dat = ";Extended Properties=""text;HDR=No;FMT=TabDelimited"""
                    pathName = Path.GetDirectoryName(muInputFile.Text)
                    connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & _
                    """" & dat
                Case "xls"
                    m_useODBC = False
                    dat = ";Extended Properties=""Excel 8.0;HDR=YES"""
                    pathName = muInputFile.Text
                    connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & _
                    """" & dat
                Case "xlsx"
                    m_useODBC = False
                    dat = ";Extended Properties=""Excel 12.0 Xml;HDR=YES"""
                    pathName = muInputFile.Text
                    connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & _
                    """" & dat
                Case "mdb"
                    m_useODBC = False
                    dat = ""
                    pathName = muInputFile.Text
                    connString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""" & pathName & _
                    """" & dat
                Case "accdb"
                    m_useODBC = False
                    dat = ";Persist Security Info=False;"
                    pathName = muInputFile.Text
                    connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & _
                    """" & dat
                Case "udl"
                    m_useODBC = False
                    dat = ""
                    pathName = "FILEDSN=" & muInputFile.Text & ";"
                    connString = "File Name=" & muInputFile.Text & ";"
                Case "dsn"
                    m_useODBC = True
                    dat = ""
                    pathName = "FILEDSN=" & muInputFile.Text & ";"
                    connString = pathName & dat
                Case "systemdsn"
                    m_useODBC = True
                    dat = ""
                    ' For a system DSN, muInputFile.Text is "<name>.SystemDSN". Removing
                    ' Extension's length plus the dot leaves the DSN name: "Sales.SystemDSN" has
                    ' 15 characters, and 15 - 9 - 1 = 5 keeps "Sales". The credentials from
                    ' OdbcCredentials follow it.
                    pathName = "DSN=" & muInputFile.Text.Substring(0, muInputFile.Text.Length - Me.Extension.Length - 1) &
                    DataColumnInfo.OdbcCredentials(dsnUID, dsnPwd)
                    connString = pathName & dat
            End Select

            If m_useODBC Then
                Dim odbc_conn As New Odbc.OdbcConnection
                Dim tableName As String
                Dim qualName As String = ""

                odbc_conn.ConnectionString = connString
                odbc_conn.Open()
                Try
                ' The inner handler closes the connection and rethrows, so the outer catch reports
                ' the error and returns False.
                schemaTable = odbc_conn.GetSchema("Tables")
                ' For Oracle drivers, tables are listed as owner.table, and only those whose owner
                ' equals the DSN user id, ignoring case. The owner column is TABLE_SCHEM when the
                ' schema has it and TABLE_OWNER otherwise. Other drivers list plain TABLE_NAME
                ' values.
                If dsnDriver.ToLower.IndexOf("oracle") >= 0 Then
                    If DataHelpers.colExists(schemaTable, "Table_schem") Then
                        qualName = "TABLE_SCHEM"
                    Else
                        qualName = "TABLE_OWNER"
                    End If
                Else
                    qualName = "TABLE_NAME"
                End If
                For Each row In schemaTable.Rows
                    If dsnDriver.ToLower.IndexOf("oracle") >= 0 Then
                        tableName = row(qualName) & "." & row("TABLE_NAME")
                        ' Trimming dots handles an empty owner, turning ".EMP" into "EMP".
                        tableName = tableName.Trim("."c)
                        If row(qualName).ToString.ToLower.Equals(Me.dsnUID.ToLower) Then
                            muWorksheet.Items.Add(tableName)
                        End If
                    Else
                        tableName = row("TABLE_NAME")
                        muWorksheet.Items.Add(tableName)
                    End If

                Next
                ' Views are appended after the tables with the same filtering, so both can be
                ' selected.
                schemaTable = odbc_conn.GetSchema("Views")
                For Each row In schemaTable.Rows
                    If dsnDriver.ToLower.IndexOf("oracle") >= 0 Then
                        tableName = row(qualName) & "." & row("TABLE_NAME")
                        tableName = tableName.Trim("."c)
                        If row(qualName).ToString.ToLower.Equals(Me.dsnUID.ToLower) Then
                            muWorksheet.Items.Add(tableName)
                        End If
                    Else
                        tableName = row("TABLE_NAME")
                        muWorksheet.Items.Add(tableName)
                    End If

                Next
                odbc_conn.Close()
                odbc_conn = Nothing
                Catch
                    odbc_conn.Close()
                    Throw
                End Try
            Else
                ' Non-DSN sources: Excel tries the ExcelClient connection first, CSV scans the
                ' folder, and mdb, accdb, udl and tab go through OleDbGetTables.
                Select Case m_Extension.ToLower
                    Case "xls", "xlsx"
                        Dim xlsconn As VM.xPort.ExcelClient.ExcelConnection = Nothing

                        Try
                            Dim connect As String =
                                "Data Source=" & Me.muInputFile.Text & _
                                    ";Format=" & Me.m_Extension.ToUpper & _
                                    ";HDR=True;"
                            xlsconn = New VM.xPort.ExcelClient.ExcelConnection(connect)
                            xlsconn.Open()
                            schemaTable = xlsconn.GetExcelSchemaTable(VM.xPort.ExcelClient.ExcelConnection.ExcelClientSchemaType.Tables)
                            For Each row In schemaTable.Rows
                                Me.muWorksheet.Items.Add(row("TABLE_NAME"))
                            Next
                        Catch ex As Exception

                            ' Any ExcelClient failure falls back to the OleDb schema. The
                            ' restriction array filters on its fourth entry, the table type, to
                            ' keep only TABLE rows.
                            Dim oleconn As New OleDbConnection
                            oleconn.ConnectionString = connString
                            oleconn.Open()
                            Try
                            schemaTable = oleconn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                            For Each row In schemaTable.Rows
                                muWorksheet.Items.Add(row("TABLE_NAME"))
                            Next
                            Finally
                                oleconn.Close()
                            End Try
                        Finally
                            ' Runs on both the success and the fallback paths, closing the
                            ' ExcelClient connection if it was created.
                            If Not (IsNothing(xlsconn)) Then
                                xlsconn.Close()
                                xlsconn = Nothing
                            End If
                        End Try

                    Case "csv"
                        Dim fileItem As String
                        ' Lists every .csv file in the input file's folder, not just the chosen
                        ' one, as name#ext: "sales.csv" becomes "sales#csv". The last three
                        ' characters are taken as written, so "A.CSV" gives A#CSV.
                        Dim fileList() = Directory.GetFiles(pathName, "*.csv")
                        For Each fileItem In fileList
                            Dim fileT As String = Path.GetFileName(fileItem)
                            muWorksheet.Items.Add(fileT.Substring(0, fileT.Length - 4) &
                                                  "#" & fileT.Substring(fileT.Length - 3))
                        Next
                    Case Else
                        Dim getter As New OleDbGetTables
                        Dim tableArray() As String
                        Dim nextTable As String
                        tableArray = getter.GetTableNames(connString)
                        For Each nextTable In tableArray
                            muWorksheet.Items.Add(nextTable)
                        Next
                End Select
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Does the actual load of the selected table. No-load mode hands the work to DataColumnInfo
    ''' and copies back its columns, count, connection and command. Load mode clears the error state
    ''' and builds a connection string from Extension. It then reads every row into a new DataSet
    ''' through ODBC, the DataStreams CSV reader, xlsDatasetReader or OleDb, prefixes the table
    ''' name, and treats zero rows as an error.
    ''' </summary>
    Private Sub UseWorkSheet(Optional DontRaiseEvents As Boolean = False)
        Dim params As String
        Dim dataSource As String
        Dim selectAllQuery As String = ""

        If (DontLoadData) Then
            Dim loader = New ZenneNor.DataColumnInfo
            loader.InputFile = muInputFile.Text
            loader.InputTable = muWorksheet.SelectedItem
            loader.DsnUid = dsnUID
            loader.DsnPwd = dsnPwd
            loader.DsnDriver = dsnDriver
            loader.FindColumnsAndCounts()
            m_LoadWarningMsg = loader.ErrorMsg
            m_DataImportTable = muWorksheet.SelectedItem
            ' Strips Excel-style quotes from the list item, so 'My Sheet$' becomes My Sheet$.
            m_DataImportTable = Me.cleanTableName(m_DataImportTable)
            ' Goes through the property so the label reads "Records In Data Source".
            Me.TableRowCount = loader.OutputCount
            m_dataColumnsNoLoad = loader.OutputColumns
            Me.ConnectionString = loader.ConnectionString
            Me.CommandString = loader.CommandString
            Me.UseOdbc = loader.UseOdbc
            If Not (DontRaiseEvents) Then
                RaiseEvent FileAndTableProvide()
                RaiseEvent WorkSheetSelectedNoDataLoad()
            End If
        Else
            'reset some parameters returned back to host application
            m_LoadError = False
            m_LoadErrorMsg = ""
            ' A fresh DataSet on every load; the previous one is not reused.
            m_DataImportDataSet = New DataSet

            Select Case Extension.ToLower
                Case "csv"
                    m_useODBC = False
                    params = ";Extended Properties=""text;HDR=YES;FMT=Delimited"""
                    Dim pathName As String = Path.GetDirectoryName(muInputFile.Text)
                    dataSource = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & """" & params
                Case "tab"
                    m_useODBC = False
                    params = ";Extended Properties=""text;HDR=YES;FMT=TabDelimited"""
                    Dim pathName As String = Path.GetDirectoryName(muInputFile.Text)
                    dataSource = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & """" & params
                Case "xls"
                    m_useODBC = False
                    params = ";Extended Properties=""Excel 8.0;HDR=YES"""
                    Dim pathName As String = muInputFile.Text
                    dataSource = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & """" & params
                Case "xlsx"
                    m_useODBC = False
                    params = ";Extended Properties=""Excel 12.0 Xml;HDR=YES"""
                    Dim pathName As String = muInputFile.Text
                    dataSource = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & """" & params

                Case "mdb"
                    m_useODBC = False
                    params = ""
                    Dim pathName As String = muInputFile.Text
                    dataSource = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""" & pathName & """" & params
                Case "accdb"
                    m_useODBC = False
                    params = ";Persist Security Info=False;"
                    Dim pathName As String = muInputFile.Text
                    dataSource = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & """" & params
                Case "udl"
                    m_useODBC = False
                    params = ""
                    Dim pathName As String = "FILEDSN=" & muInputFile.Text & ";"
                    dataSource = "File Name=" & muInputFile.Text & ";"
                Case "dsn"
                    params = ""
                    Dim pathName As String = "FILEDSN=" & muInputFile.Text & ";"
                    dataSource = pathName & params
                Case "systemdsn"
                    m_useODBC = True
                    params = ""
                    Dim pathName As String = "DSN=" & muInputFile.Text.Substring(0, muInputFile.Text.Length - Me.Extension.Length - 1) &
                    DataColumnInfo.OdbcCredentials(dsnUID, dsnPwd)
                    dataSource = pathName & params
            End Select

            m_DataImportTable = muWorksheet.SelectedItem
            m_DataImportTable = Me.cleanTableName(m_DataImportTable)
            ' Oracle does not accept bracket quoting, so its owner.table name goes in bare. Other
            ' sources get [name], which quotes names containing spaces or the # of text file
            ' tables.
            If dsnDriver.ToLower.IndexOf("oracle") >= 0 Then
                selectAllQuery = "Select * from " & m_DataImportTable
            Else
                selectAllQuery = "Select * from [" & m_DataImportTable & "]"
            End If

            Try
                If m_useODBC Then
                    Dim Odbc_Conn As New System.Data.Odbc.OdbcConnection
                    Dim Odbc_Cmd As New System.Data.Odbc.OdbcCommand

                    LabelLoading.Visible = True
                    System.Windows.Forms.Application.DoEvents()

                    Odbc_Conn.ConnectionString = dataSource
                    ' Gives the connection up to 120 seconds to open.
                    Odbc_Conn.ConnectionTimeout = 120

                    Odbc_Cmd.CommandText = selectAllQuery
                    Odbc_Cmd.Connection = Odbc_Conn

                    Odbc_Conn.Open()
                    Try
                    Odbc_Cmd.ExecuteReader().Close() 'just used to load the schema
                    m_OriginalImportTable = muWorksheet.SelectedItem

                    Dim myAdaptor As New System.Data.Odbc.OdbcDataAdapter(selectAllQuery, Odbc_Conn)

                    ' Oracle rows are filled without a table name, so the adapter creates a table
                    ' named Table, which is then renamed. Other drivers get FillSchema first, so
                    ' column types and keys come from the source before rows are added.
                    If dsnDriver.ToLower.IndexOf("oracle") >= 0 Then
                        myAdaptor.Fill(m_DataImportDataSet)
                        m_DataImportDataSet.Tables(0).TableName = m_DataImportTable
                    Else
                        myAdaptor.FillSchema(m_DataImportDataSet, SchemaType.Source, m_DataImportTable)
                        myAdaptor.Fill(m_DataImportDataSet, m_DataImportTable)
                    End If
                    ' Counts the rows actually read, whereas the OleDb paths ask the source with
                    ' count(*).
                    Me.TableRowCount = m_DataImportDataSet.Tables(m_DataImportTable).Rows.Count
                    myAdaptor.Dispose()
                    myAdaptor = Nothing
                    Odbc_Cmd.Dispose()
                    Finally
                        Odbc_Conn.Close()
                    End Try
                    Odbc_Conn = Nothing

                Else
                    Select Case m_Extension.ToLower
                        Case "csv", "tab"
                            Dim MyReader As DataStreams.Csv.CsvReader = Nothing
                            Dim P_delimiter As String
                            Dim myColctr As Integer
                            Dim ColName As String
                            Dim tName As String
                            Dim ColNameArray() As String = Nothing
                            Dim NumColumns As Integer = 0
                            Dim adjustColNames As Boolean = False
                            Try
                                LabelLoading.Visible = True
                                System.Windows.Forms.Application.DoEvents()
                                ' Tab files split on Chr(9) and everything else on commas.
                                ' ReadAsUtf8 forces UTF-8 decoding; otherwise the reader's own
                                ' default applies.
                                If m_Extension.ToLower.Equals("tab") Then
                                    P_delimiter = Chr(9)
                                Else
                                    P_delimiter = ","
                                End If
                                If Me.ReadAsUtf8 Then

                                    MyReader = New DataStreams.Csv.CsvReader(muInputFile.Text, P_delimiter, System.Text.Encoding.UTF8)
                                Else

                                    MyReader = New DataStreams.Csv.CsvReader(muInputFile.Text, P_delimiter)
                                End If
                                Dim ci As New CultureInfo("en-us")


                                m_DataImportDataSet = New DataSet
                                ' ReadToEnd supplies the whole table, which is added as Tables(0)
                                ' and renamed to the cleaned selection, such as sales#csv.
                                m_DataImportDataSet.Tables.Add(MyReader.ReadToEnd())
                                Me.TableRowCount = m_DataImportDataSet.Tables(0).Rows.Count
                                m_DataImportDataSet.Tables(0).TableName = m_DataImportTable
                                ' Makes header names usable and unique. An empty header becomes
                                ' Column, and a name already collected gets _1, _2 and so on until
                                ' it is free. Headers Id, blank, Id, blank become Id, Column,
                                ' Id_1, Column_1.
                                For Each ColName In MyReader.Headers
                                    If ColName.Length = 0 Then
                                        ColName = "Column"
                                        adjustColNames = True
                                    End If
                                    Dim index As Integer = 1
                                    tName = ColName
                                    Do While DataHelpers.inListArray(tName, ColNameArray, False)
                                        tName = ColName & "_" & index.ToString
                                        index += 1
                                        adjustColNames = True
                                    Loop
                                    ' Grows the array by one slot per header, and Preserve keeps
                                    ' the names already stored.
                                    ReDim Preserve ColNameArray(NumColumns)
                                    ColNameArray(NumColumns) = tName
                                    NumColumns += 1
                                Next
                                ' Renames by position, so it relies on Headers being in the same
                                ' order as the table's columns. Nothing is renamed when every
                                ' header was already distinct and non-empty.
                                If (adjustColNames) Then
                                    For myColctr = 0 To ColNameArray.Length - 1
                                        m_DataImportDataSet.Tables(0).Columns(myColctr).ColumnName = ColNameArray(myColctr)
                                    Next
                                    m_DataImportDataSet.AcceptChanges()
                                End If
                                MyReader.Close()
                            Catch ex As Exception
                                ' Any failure of the CSV reader falls back to the OleDb text
                                ' driver with HDR=YES. It queries the table by its name#csv form
                                ' and takes the row count from a separate count(*) query.
                                If Not (IsNothing(MyReader)) Then
                                    MyReader.Close()
                                End If
                                Dim myconn As New System.Data.OleDb.OleDbConnection
                                Dim selectCmd As New System.Data.OleDb.OleDbCommand
                                Dim countCmd As New System.Data.OleDb.OleDbCommand

                                myconn.ConnectionString = dataSource
                                myconn.Open()
                                Try
                                selectCmd.CommandText = selectAllQuery
                                selectCmd.Connection = myconn
                                m_OriginalImportTable = muWorksheet.SelectedItem
                                Dim myAdaptor As New System.Data.OleDb.OleDbDataAdapter(selectAllQuery, myconn)
                                myAdaptor.FillSchema(m_DataImportDataSet, SchemaType.Source, m_DataImportTable)
                                myAdaptor.Fill(m_DataImportDataSet, m_DataImportTable)
                                countCmd.CommandText = "Select count(*) from [" & m_DataImportTable & "]"
                                countCmd.Connection = myconn
                                Dim dataReader = countCmd.ExecuteReader
                                If dataReader.Read Then
                                    TableRowCount = CInt(dataReader(0))
                                End If
                                Finally
                                    myconn.Close()
                                End Try
                            End Try
                        Case "xls", "xlsx"
                            Try
                                ' xlsDatasetReader fills the shared DataSet in place. An error it
                                ' reports marks LoadError, but execution continues, so any rows it
                                ' did load are kept.
                                Dim xlsDataReader = New xlsDatasetReader
                                xlsDataReader.InputFile = Me.muInputFile.Text
                                xlsDataReader.Extension = Me.m_Extension.ToUpper
                                xlsDataReader.inputDatSet = Me.m_DataImportDataSet
                                xlsDataReader.inputTableName = Me.m_DataImportTable
                                xlsDataReader.buildDataTable()
                                If xlsDataReader.isError Then
                                    Me.m_LoadError = True
                                    Me.m_LoadErrorMsg = xlsDataReader.ErrorString
                                End If

                                ' If no table was added, indexing Tables(0) throws and the OleDb
                                ' fallback below runs instead.
                                m_DataImportDataSet.Tables(0).TableName = m_DataImportTable
                                m_DataImportDataSet.AcceptChanges()
                                Me.TableRowCount = m_DataImportDataSet.Tables(m_DataImportTable).Rows.Count

                            Catch ex As Exception
                                ' The OleDb fallback for Excel uses the ACE provider with HDR=YES
                                ' and the cleaned sheet name as it appears in the list.
                                Dim myconn As New System.Data.OleDb.OleDbConnection
                                Dim selectCmd As New System.Data.OleDb.OleDbCommand
                                Dim countCmd As New System.Data.OleDb.OleDbCommand

                                LabelLoading.Visible = True
                                System.Windows.Forms.Application.DoEvents()
                                myconn.ConnectionString = dataSource
                                myconn.Open()
                                selectCmd.CommandText = selectAllQuery
                                selectCmd.Connection = myconn
                                m_OriginalImportTable = muWorksheet.SelectedItem
                                Dim myAdaptor As New System.Data.OleDb.OleDbDataAdapter(selectAllQuery, myconn)
                                myAdaptor.FillSchema(m_DataImportDataSet, SchemaType.Source, m_DataImportTable)
                                myAdaptor.Fill(m_DataImportDataSet, m_DataImportTable)
                                countCmd.CommandText = "Select count(*) from [" & m_DataImportTable & "]"
                                countCmd.Connection = myconn
                                Dim dataReader = countCmd.ExecuteReader
                                If dataReader.Read Then
                                    TableRowCount = CInt(dataReader(0))
                                End If
                                myconn.Close()

                            End Try
                        ' mdb, accdb and udl sources, and a file DSN while m_useODBC is still
                        ' False, are read directly through OleDb.
                        Case Else
                            Dim myconn As New System.Data.OleDb.OleDbConnection
                            Dim selectCmd As New System.Data.OleDb.OleDbCommand
                            Dim countCmd As New System.Data.OleDb.OleDbCommand

                            LabelLoading.Visible = True
                            System.Windows.Forms.Application.DoEvents()
                            myconn.ConnectionString = dataSource
                            myconn.Open()
                            selectCmd.CommandText = selectAllQuery
                            selectCmd.Connection = myconn
                            m_OriginalImportTable = muWorksheet.SelectedItem
                            Dim myAdaptor As New System.Data.OleDb.OleDbDataAdapter(selectAllQuery, myconn)
                            myAdaptor.FillSchema(m_DataImportDataSet, SchemaType.Source, m_DataImportTable)
                            myAdaptor.Fill(m_DataImportDataSet, m_DataImportTable)

                            ' The count comes from a separate query rather than from the filled
                            ' table.
                            countCmd.CommandText = "Select count(*) from [" & m_DataImportTable & "]"
                            countCmd.Connection = myconn

                            Dim dataReader = countCmd.ExecuteReader

                            If dataReader.Read Then
                                TableRowCount = CInt(dataReader(0))
                            End If

                            myconn.Close()

                    End Select
                End If
                ' The prefix is applied only after the load. The queries use the bare name, the
                ' DataSet table is renamed to match, and DataImportTable returns the prefixed one
                ' from here on.
                m_DataImportDataSet.Tables(m_DataImportTable).TableName = m_TablePrefix & m_DataImportTable
                m_DataImportTable = m_TablePrefix & m_DataImportTable
            Catch ex As Exception
                MsgBox("Error Loading data file.  Check to see that the file is not currently open and try again")
                m_LoadError = True
                m_LoadErrorMsg = ex.Message
                LabelLoading.Visible = False
                System.Windows.Forms.Application.DoEvents()
            End Try

            ' Zero rows is treated as an error even when the read itself succeeded, and this
            ' message replaces any earlier one.
            If Me.TableRowCount.Equals(0) Then
                m_LoadErrorMsg = "Input file and table has no data"
                m_LoadError = True
            End If

            ' Only a load with no error and at least one row sets isDataLoaded and raises
            ' DataLoaded.
            If Not m_LoadError Then
                isDataLoaded = True
                If Not (DontRaiseEvents) Then
                    RaiseEvent DataLoaded()
                End If
            Else
                isDataLoaded = False
                If Not (DontRaiseEvents) Then
                    RaiseEvent DataLoadError()
                End If
            End If
            LabelLoading.Visible = False
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
    '======================================================================================


    Public Function getDataReader() As Object
        ' Opens a forward-only reader over the selected table instead of filling a DataSet, and
        ' returns it as Object. The result is an OdbcDataReader, a DataStreams CSV, XLS or XLSX
        ' reader, an OleDbDataReader, or Nothing, and the caller owns it. Failures in the ODBC and
        ' OleDb branches set LoadError; the Get*Reader helpers return Nothing without setting it.
        Dim params As String
        Dim dataSource As String
        Dim selectAllQuery As String

        'reset some parameters returned back to host application
        Dim connString As String = ""
        m_LoadError = False
        m_LoadErrorMsg = ""
        Select Case Extension.ToLower
            Case "csv"
                m_useODBC = False
                If (Me.ReadAsUtf8) Then
                    ' 65001 is the UTF-8 code page, passed to the text driver when ReadAsUtf8 is
                    ' set.
                    params = ";Extended Properties=""text;HDR=YES;FMT=Delimited;CharacterSet=65001"""
                Else
                    params = ";Extended Properties=""text;HDR=YES;FMT=Delimited"""
                End If
                Dim pathName As String = Path.GetDirectoryName(muInputFile.Text)
                connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & """" & params
            Case "tab"
                m_useODBC = False
                params = ";Extended Properties=""text;HDR=YES;FMT=TabDelimited"""
                Dim pathName As String = Path.GetDirectoryName(muInputFile.Text)
                connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & """" & params
            Case "xls"
                m_useODBC = False
                params = ";Extended Properties=""Excel 8.0;HDR=YES"""
                Dim pathName As String = muInputFile.Text
                connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & """" & params
            Case "xlsx"
                m_useODBC = False
                params = ";Extended Properties=""Excel 12.0 Xml;HDR=YES"""
                Dim pathName As String = muInputFile.Text
                connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & """" & params

            Case "mdb"
                m_useODBC = False
                params = ""
                Dim pathName As String = muInputFile.Text
                connString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""" & pathName & """" & params
            Case "accdb"
                m_useODBC = False
                params = ";Persist Security Info=False;"
                Dim pathName As String = muInputFile.Text
                connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=""" & pathName & """" & params
            Case "udl"
                m_useODBC = False
                params = ""
                Dim pathName As String = "FILEDSN=" & muInputFile.Text & ";"
                connString = "File Name=" & muInputFile.Text & ";"
            Case "dsn"
                params = ""
                Dim pathName As String = "FILEDSN=" & muInputFile.Text & ";"
                connString = pathName & params
            Case "systemdsn"
                m_useODBC = True
                params = ""
                Dim pathName As String = "DSN=" & muInputFile.Text.Substring(0, muInputFile.Text.Length - Me.Extension.Length - 1) &
                DataColumnInfo.OdbcCredentials(dsnUID, dsnPwd)
                connString = pathName & params

        End Select

        ' Unlike UseWorkSheet, this adds no prefix, so m_DataImportTable holds the bare cleaned
        ' name that the sheet-matching helpers below compare against.
        m_DataImportTable = muWorksheet.SelectedItem
        m_DataImportTable = Me.cleanTableName(m_DataImportTable)
        If dsnDriver.ToLower.IndexOf("oracle") >= 0 Then
            selectAllQuery = "Select * from " & m_DataImportTable
        ElseIf Extension.ToLower.StartsWith("xls") And Not (m_DataImportTable.ToLower.EndsWith("$")) Then
            selectAllQuery = "Select * from [" & m_DataImportTable & "$]"
        Else
            selectAllQuery = "Select * from [" & m_DataImportTable & "]"
        End If

        Try

            If m_useODBC Then
                Dim Odbc_Conn As New System.Data.Odbc.OdbcConnection
                Dim Odbc_Cmd As New System.Data.Odbc.OdbcCommand

                Odbc_Conn.ConnectionString = connString
                Odbc_Conn.ConnectionTimeout = 120

                Odbc_Cmd.CommandText = selectAllQuery
                Odbc_Cmd.Connection = Odbc_Conn

                Dim returnData As System.Data.Odbc.OdbcDataReader
                Odbc_Conn.Open()
                Try
                    ' CloseConnection ties the connection's lifetime to the returned reader:
                    ' closing the reader closes the connection.
                    returnData = Odbc_Cmd.ExecuteReader(CommandBehavior.CloseConnection)
                    getDataReader = returnData
                Catch ex As Exception
                    m_LoadError = True
                    m_LoadErrorMsg = "Error loading data: " & ex.Message
                    If Not (IsNothing(Odbc_Conn)) Then
                        Odbc_Conn.Close()
                    End If
                    getDataReader = Nothing
                End Try

            Else
                ' Text and Excel files bypass OleDb and use the DataStreams readers below.
                Select Case Extension.ToLower
                    Case "csv", "tab"
                        getDataReader = GetCsvReader()
                    Case "xls"
                        getDataReader = GetXlsReader()
                    Case "xlsx"
                        getDataReader = GetXlsxReader()
                    Case Else

                        Dim myconn As New System.Data.OleDb.OleDbConnection
                        Dim selectCmd As New System.Data.OleDb.OleDbCommand

                        myconn.ConnectionString = connString
                        myconn.Open()
                        selectCmd.CommandText = selectAllQuery
                        selectCmd.Connection = myconn
                        Try

                            ' CloseConnection here too, so the caller closing the reader also
                            ' releases the OleDb connection.
                            getDataReader = selectCmd.ExecuteReader(CommandBehavior.CloseConnection)
                        Catch ex As Exception
                            m_LoadError = True
                            m_LoadErrorMsg = "Error loading data: " & ex.Message
                            If Not (IsNothing(myconn)) Then
                                myconn.Close()
                            End If
                            getDataReader = Nothing
                        End Try

                End Select

            End If
        Catch ex As Exception
            m_LoadError = True
            m_LoadErrorMsg = "Error loading data: " & ex.Message
            getDataReader = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Opens the workbook with headers on and picks the sheet whose name equals m_DataImportTable
    ''' exactly, case included. With no match the reader stays on its default sheet. It expects
    ''' getDataReader to have set m_DataImportTable first, and returns Nothing on any exception.
    ''' </summary>
    Public Function GetXlsxReader() As DataStreams.Xlsx.XlsxReader
        Try
            Dim xlsxReader As New DataStreams.Xlsx.XlsxReader(Me.muInputFile.Text)

            Dim sheetIndex = 0
            xlsxReader.Settings.HasHeaders = True
            xlsxReader.Settings.CaseSensitive = False
            For Each NextName In xlsxReader.SheetNames
                If NextName.Equals(m_DataImportTable) Then
                    xlsxReader.CurrentSheet = sheetIndex
                    Exit For
                End If
                sheetIndex += 1
            Next

            GetXlsxReader = xlsxReader
        Catch ex As Exception
            GetXlsxReader = Nothing
            Return GetXlsxReader

        End Try

    End Function
    ''' <summary>
    ''' Same sheet selection as GetXlsxReader, for the older .xls format.
    ''' </summary>
    Public Function GetXlsReader() As DataStreams.Xls.XlsReader
        Try
            Dim xlsReader As New DataStreams.Xls.XlsReader(Me.muInputFile.Text)

            Dim sheetIndex = 0
            xlsReader.Settings.HasHeaders = True
            xlsReader.Settings.CaseSensitive = False
            For Each NextName In xlsReader.SheetNames
                If NextName.Equals(Me.m_DataImportTable) Then
                    xlsReader.CurrentSheet = sheetIndex
                    Exit For
                End If
                sheetIndex += 1
            Next

            GetXlsReader = xlsReader
        Catch ex As Exception
            GetXlsReader = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds a comma or tab reader the way UseWorkSheet does, then reads the header row so the
    ''' caller's first read returns data. Returns Nothing on any error.
    ''' </summary>
    Public Function GetCsvReader() As DataStreams.Csv.CsvReader
        Try
            Dim MyReader As DataStreams.Csv.CsvReader
            Dim P_delimiter As String
            If Me.m_Extension.ToLower.Equals("tab") Then
                P_delimiter = Chr(9)
            Else
                P_delimiter = ","
            End If
            If Me.ReadAsUtf8 Then
                MyReader = New DataStreams.Csv.CsvReader(Me.muInputFile.Text, P_delimiter, System.Text.Encoding.UTF8)
            Else
                MyReader = New DataStreams.Csv.CsvReader(Me.muInputFile.Text, P_delimiter)
            End If
            MyReader.Settings.CaseSensitive = False
            MyReader.ReadHeaders()
            GetCsvReader = MyReader
        Catch ex As Exception
            GetCsvReader = Nothing
        End Try

    End Function



    ''' <summary>
    ''' Removes one pair of enclosing single quotes and turns each doubled quote into one, so
    ''' 'Bob''s Data$' becomes Bob's Data$. Names without enclosing quotes only get the
    ''' doubled-quote step.
    ''' </summary>
    Private Function cleanTableName(ByVal inTab As String) As String
        If inTab.StartsWith("'") And inTab.EndsWith("'") Then
            inTab = inTab.Substring(1, inTab.Length - 2)
        End If
        inTab = inTab.Replace("''", "'")
        cleanTableName = inTab
    End Function

    Private Sub bWorksheetUse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonWorkSheetUse.Click
        ' An empty or missing selection compares equal to "", so the user is asked to choose
        ' first.
        If muWorksheet.SelectedItem <> "" Then
            UseWorkSheet()
        Else
            MsgBox("You must select a worksheet to use first")
        End If
    End Sub


    Private Sub muWorksheet_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles muWorksheet.DoubleClick

        ' Or evaluates both sides; either an empty list or no selection stops the load.
        If muWorksheet.Items.Count < 1 Or muWorksheet.SelectedIndex < 0 Then
            MsgBox("You must select a Worksheet first")
            Exit Sub
        End If
        UseWorkSheet()
    End Sub
    ''' <summary>
    ''' Credentials and driver name from the system DSN dialog. dsnDriver starts empty and is set
    ''' only there, and the Oracle checks in listing and loading test it.
    ''' </summary>
    Private dsnUID As String
    Private dsnPwd As String
    Private dsnDriver As String = ""
    ''' <summary>
    ''' After the dialog confirms, Clear wipes the prior source. The DSN name is then stored as
    ''' "&lt;name&gt;.SystemDSN", so Extension becomes SystemDSN and the systemdsn branches apply.
    ''' The result of fillWorkSheetNames is ignored because it reports failures itself.
    ''' </summary>
    Private Sub UiButtonSystemDSN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonSystemDSN.Click
        Dim pwdDialog = New GetSystemDSN
        pwdDialog.ShowDialog()
        If (pwdDialog.gdsn_OK) Then
            Clear()
            muWorksheet.Enabled = True
            muInputFile.Text = pwdDialog.gdsn_SelectedDSN & ".SystemDSN"
            Extension = System.IO.Path.GetExtension(muInputFile.Text)
            dsnPwd = pwdDialog.passWord
            dsnUID = pwdDialog.UID
            dsnDriver = pwdDialog.gdsn_SelectedDriver
            muWorksheet.Items.Clear()
            RaiseEvent NewFileLoaded()
            RaiseEvent FileAndTableProvide()
            fillWorkSheetNames()
        End If


    End Sub

    ''' <summary>
    ''' Set only by no-load UseWorkSheet, from DataColumnInfo; load mode leaves it as it was.
    ''' </summary>
    Public Property ConnectionString() As String
        Get
            Return _mConnectionString
        End Get
        Set(ByVal value As String)
            _mConnectionString = value
        End Set
    End Property
    Private _mConnectionString As String = String.Empty
    ''' <summary>
    ''' Marks the selection as abandoned and raises FileAndTableProvide, so a host handling that
    ''' event can read Cancelled.
    ''' </summary>
    Private Sub UiButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Cancelled = True
        RaiseEvent FileAndTableProvide()
    End Sub


    ''' <summary>
    ''' CheckedChanged also fires when ReadAsUtf8 is set in code. A loaded CSV is then re-read with
    ''' the new encoding, while other formats and no-load mode wait for the next load.
    ''' </summary>
    Private Sub UiCheckBoxReadUTF8_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiCheckBoxReadUTF8.CheckedChanged
        If (Not (DontLoadData) AndAlso Me.Extension.ToLower.Equals("csv")) Then
            Me.ForceLoadData()
        End If
    End Sub
    Public Cancelled As Boolean = False
    ''' <summary>
    ''' A 64-bit process drops *.mdb from the filter because .mdb files are opened through the Jet
    ''' 4.0 provider, which has no 64-bit build.
    ''' </summary>
    Private Sub DataFileLoader2008_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Environment.Is64BitProcess Then
            OD2.Filter = "All Supported Files|*.udl;*.dsn;*.csv;*.tab;*.accdb;*.xls;*.xlsx" +
                             "|Excel Files|*.xls;*.xlsx|Access Database|*.accdb|CSV Files|" +
                             "*.csv|UDL Connection|*.udl|File DSN|*.dsn"

        Else
            OD2.Filter = "All Supported Files|*.udl;*.dsn;*.csv;*.tab;*.mdb;*.accdb;*.xls;*.xlsx" +
                             "|Excel Files|*.xls;*.xlsx|Access Database|*.mdb;*.accdb|CSV Files|" +
                             "*.csv|UDL Connection|*.udl|File DSN|*.dsn"
        End If
    End Sub

End Class

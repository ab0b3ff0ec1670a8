' Works out, from the extension of InputFile, how to reach a data source and reports that source's
' column names and row count. The source can be delimited text, Excel, Access, a data link file, a
' file DSN or a system DSN. Callers set InputFile first, which for .csv and .tab also sets
' InputTable. They then optionally override InputTable, set DsnUid, DsnPwd and DsnDriver, and call
' FindColumnsAndCounts. CSV, tab and .xls files are read with DataStreams readers, .xlsx tries
' DataStreams and then falls back to OLE DB, DSN sources go through ODBC, and the remaining
' extensions use an OLE DB schema fill plus a count(*) query. Exceptions are caught and their
' message is left in ErrorMsg instead of being thrown, so callers read ErrorMsg, OutputColumns and
' OutputCount afterwards.
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports DataStreams
Imports DataStreams.Csv
Imports DataStreams.Xlsx

Public Class DataColumnInfo
    Private _inputFile As String = String.Empty
    ''' <summary>
    ''' Table, sheet or file-table name used both in the generated SELECT statements and, for Excel
    ''' readers, to pick the worksheet by exact match.
    ''' </summary>
    Private _inputTable As String = String.Empty
    Private _outputCount As Integer
    ''' <summary>
    ''' Stays Nothing until FindColumnsAndCounts fills it, and also stays Nothing when a delimited
    ''' file has no header fields.
    ''' </summary>
    Private _outputColumns As String()
    ''' <summary>
    ''' Only the .systemdsn branch uses these credentials, passing them through OdbcCredentials.
    ''' </summary>
    Private _dsnUid As String = String.Empty
    Private _dsnPwd As String = String.Empty
    ''' <summary>
    ''' The CSV/tab and Excel reader paths and the final error handler write this message; nothing in this class clears it.
    ''' </summary>
    Private _errorMsg As String = String.Empty     'This will contain any error message resulting from duplicate headers, etc.

    ''' <summary>
    ''' Assigned by FindColumnsAndCounts before any reading is attempted, so it is set even when
    ''' reading later fails; it is empty for an extension no case recognises.
    ''' </summary>
    Public ConnectionString As String = String.Empty
    ''' <summary>
    ''' Always "Select * from [name]", with each "]" in InputTable doubled so the bracketed
    ''' identifier cannot be closed early.
    ''' </summary>
    Public CommandString As String = String.Empty
    ''' <summary>
    ''' Set to True for .dsn and .systemdsn only; nothing in this class sets it back to False on a
    ''' later call.
    ''' </summary>
    Public UseOdbc As Boolean = False
    ''' <summary>
    ''' Only inspected for the substring "oracle", in any case, to decide whether the table name is
    ''' wrapped in brackets.
    ''' </summary>
    Public DsnDriver As String = String.Empty

    Public Sub New()
        ' -1 means "not counted". Any exception in FindColumnsAndCounts is reported through
        ' ErrorMsg; on a fresh instance a count still at -1 also shows failure.
        Me._outputCount = -1
        Me._outputColumns = Nothing
    End Sub

    Public ReadOnly Property ErrorMsg() As String
        Get
            Return _errorMsg
        End Get
    End Property


    Public Property InputFile() As String
        Get
            Return Me._inputFile
        End Get
        Set(ByVal value As String)
            Me._inputFile = value

            ' The extension is lowered first, so ".CSV" and ".Tab" match too; for any other
            ' extension InputTable is left as it was.
            If Path.GetExtension(value).ToLower.Equals(".csv") Or Path.GetExtension(value).ToLower.Equals(".tab") Then
                ' Every dot becomes "#", e.g. "sales.2020.csv" gives "sales#2020#csv", the
                ' file-as-table name form used with text-file OLE DB sources. Setting InputTable
                ' afterwards overrides it, so order of assignment matters.
                _inputTable = _
                    Path.GetFileName(value).Replace(".", "#")
            End If
        End Set
    End Property

    Public Property InputTable() As String
        Get
            Return Me._inputTable
        End Get
        Set(ByVal Value As String)
            _inputTable = Value
        End Set
    End Property

    Public ReadOnly Property OutputCount() As Integer
        Get
            Return _outputCount
        End Get
    End Property

    Public ReadOnly Property OutputColumns() As String()
        Get
            Return _outputColumns
        End Get
    End Property

    Public WriteOnly Property DsnUid() As String

        Set(ByVal value As String)
            Me._dsnUid = value
        End Set
    End Property

    Public WriteOnly Property DsnPwd() As String

        Set(ByVal value As String)
            Me._dsnPwd = value
        End Set
    End Property

    ''' <summary>
    ''' The user id and password of a DSN connection string, each braced (a "}" doubled) so that a
    ''' ";" in them stays in the value: ";Uid={...};Pwd={...};".
    ''' </summary>
    Friend Shared Function OdbcCredentials(ByVal uid As String, ByVal pwd As String) As String
        ' Example: uid "a}b" and pwd "x;y" give ";Uid={a}}b};Pwd={x;y};". Empty credentials still
        ' produce "Uid={}" and "Pwd={}".
        Return ";Uid={" & uid.Replace("}", "}}") & "};Pwd={" & pwd.Replace("}", "}}") & "};"
    End Function

    ''' <summary>
    ''' Fills ConnectionString, CommandString, OutputColumns and OutputCount, and UseOdbc for DSN
    ''' sources. Any other extension leaves the connection string empty, and the resulting error is
    ''' reported through ErrorMsg.
    ''' </summary>
    Public Sub FindColumnsAndCounts()

        Dim Header As String
        Dim Filepath As String
        ' Receives only schema tables, each named after InputTable, from FillSchema calls; no data
        ' rows are loaded into it.
        Dim L_ds As DataSet = New DataSet
        ' Remains empty when the extension matches no case below, which later makes the OLE DB
        ' Open fail and its message land in ErrorMsg.
        Dim sDriver As String = ""
        Dim sCommand As String

        'Create the appropriate ODBC or OleDB connection string:

        Select Case Path.GetExtension(Me.InputFile).ToLower

            Case ".csv"    'This reads in a "Comma-Delimited File", (or "Comma Separated Values" file.)
                ' HDR=YES makes the provider take the first row as column names.
                Header = ";Extended Properties=""text;HDR=YES;FMT=Delimited"""
                ' A text provider treats the folder as the database and each file in it as a
                ' table, hence the directory rather than the file.
                Filepath = Path.GetDirectoryName(Me.InputFile)
                ' The path is wrapped in double quotes inside the connection string so spaces and
                ' semicolons in it survive parsing.
                sDriver = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                        "Data Source=""" & Filepath & """" & Header & ""

            Case ".tab"    'This reads in a "Tab-Delimited File"
                Header = ";Extended Properties=""text;HDR=YES;FMT=TabDelimited"""
                Filepath = Path.GetDirectoryName(Me.InputFile)
                sDriver = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                        "Data Source=""" & Filepath & """" & Header & ""

            Case ".xls"    'This reads in an Excel file (Excel 97-2003)
                Header = ";Extended Properties=""Excel 8.0;HDR=YES"""
                ' For Excel the workbook file itself is the data source and its worksheets are the
                ' tables.
                Filepath = Me.InputFile
                sDriver = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                "Data Source=""" & Filepath & """" & Header & ""

            Case ".xlsx"    'This reads in an Excel file (Excel 2007)
                Header = ";Extended Properties=""Excel 12.0 Xml;HDR=YES"""
                Filepath = Me.InputFile
                sDriver = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                   "Data Source=""" & Filepath & """" & Header & ""

            Case ".mdb"    'This reads in an Access 2000 (or even Access 2003) file
                Header = ""
                Filepath = Me.InputFile
                sDriver = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                "Data Source=""" & Filepath & """" & Header & ""

            Case ".accdb"    'This reads in an Access 2010 or later file.
                ' Because this begins with ";" the result reads Data Source="file";Persist
                ' Security Info=False;.
                Header = ";Persist Security Info=False;"
                Filepath = Me.InputFile
                sDriver = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                "Data Source=""" & Filepath & """" & Header & ""

            Case ".udl"    'This reads in a "Data Link File" or "Universal Data Link File".
                Header = ""
                Filepath = "FILEDSN=" & Me.InputFile & ";"
                ' The OLE DB "File Name" keyword loads all connection settings from the data link
                ' file itself.
                sDriver = "File Name=" & Me.InputFile & ";"

            Case ".dsn" 'This reads in a "file data source name file"; eg, database.dsn
                Header = ""
                ' The FILEDSN keyword makes the ODBC driver manager read the connection settings
                ' from that file.
                Filepath = "FILEDSN=" & Me.InputFile & ";"
                sDriver = Filepath & Header

            Case ".systemdsn"   'this reads a system dsn
                Header = ""
                ' The DSN name is InputFile without its ".systemdsn" extension. "Sales.systemdsn"
                ' gives "DSN=Sales;Uid={...};Pwd={...};", braced so a ";" in them stays in the value.
                Filepath = "DSN=" & Me.InputFile.Substring(0, Me.InputFile.Length - Path.GetExtension(Me.InputFile).Length) & OdbcCredentials(_dsnUid, _dsnPwd)
                sDriver = Filepath & Header

        End Select
        Me.ConnectionString = sDriver
        ' Example: InputTable "My]Tab" becomes "Select * from [My]]Tab]".
        Me.CommandString = _
                "Select * from [" & Replace(Me.InputTable, "]", "]]") & "]"

        Try
            ' Second dispatch on the same extension, this time choosing how to actually read
            ' columns and count rows.
            Select Case Path.GetExtension(Me.InputFile).ToLower

                Case ".dsn", ".systemdsn"


                    Me.UseOdbc = True
                    Dim sTableName As String = ""
                    ' Oracle SQL does not accept square-bracket identifiers, so for an Oracle
                    ' driver the name is passed unquoted.
                    If Me.DsnDriver.ToLower.IndexOf("oracle") >= 0 Then
                        sTableName = Me.InputTable
                    Else
                        sTableName = "[" & Replace(Me.InputTable, "]", "]]") & "]"
                    End If
                    Dim dsnConnection As New OdbcConnection
                    Dim schemaAdapter As OdbcDataAdapter = Nothing
                    Dim countCommand As New OdbcCommand
                    Try

                    dsnConnection.ConnectionString = sDriver
                    ' Two minutes for opening the connection before the ODBC driver gives up.
                    dsnConnection.ConnectionTimeout = 120
                    countCommand.CommandText = _
                        "Select count (*) from " & sTableName
                    countCommand.Connection = _
                        dsnConnection
                    ' One open connection serves both the schema adapter and the count command
                    ' below.
                    dsnConnection.Open()

                    schemaAdapter = _
                        New OdbcDataAdapter( _
                        "Select * from " & sTableName, _
                        dsnConnection)

                    ' SchemaType.Source with InputTable as the table name is why the lines below
                    ' look the table up by that same name.
                    schemaAdapter.FillSchema(L_ds, SchemaType.Source, Me.InputTable)

                    ' A source with zero columns gives ReDim to -1, i.e. an empty array, and the
                    ' loop then runs no times.
                    ReDim _outputColumns(L_ds.Tables(Me.InputTable).Columns.Count() - 1)
                    For iC As Integer = 0 To UBound(_outputColumns)
                        _outputColumns(iC) = L_ds.Tables(Me.InputTable).Columns(iC).ColumnName
                    Next iC

                    ' CInt throws on a count above Integer.MaxValue. The outer Catch records that
                    ' exception's message, so the column names stay set while the count keeps its
                    ' prior value.
                    _outputCount = _
                        CInt(countCommand.ExecuteScalar())

                    Finally
                    ' Runs whether Open, FillSchema or the count failed; closing a connection that
                    ' never opened is allowed by OdbcConnection.
                    If schemaAdapter IsNot Nothing Then schemaAdapter.Dispose()
                    schemaAdapter = Nothing
                    countCommand.Dispose()
                    countCommand = Nothing
                    dsnConnection.Close()
                    dsnConnection = Nothing
                    End Try

                Case Else
                    ' Made only where OLE DB is used: under Mono an OleDb object fails when it is finalized, used or not.
                    Dim oleDbCmd As OleDbCommand = Nothing

                    Select Case Path.GetExtension(Me.InputFile).ToLower
                        Case ".csv", ".tab"


                            Dim outputColumns As String() = Nothing
                            Dim outputColIdx As Integer = 0
                            Dim i As Integer
                            Dim newCsvName As String = ""

                            ' Created outside the inner Try, so if the file cannot be opened there
                            ' is nothing to close and the outer Catch records the error.
                            Dim csvReader As New DataStreams.Csv.CsvReader(Me.InputFile)
                            Try

                            ' For .csv the reader's default delimiter is kept; only .tab switches
                            ' to a tab character.
                            If Path.GetExtension(Me.InputFile).ToLower.Equals(".tab") Then
                                csvReader.Settings.Delimiter = vbTab
                            End If

                            csvReader.ReadHeaders()

                            ' A non-Nothing result only produces a warning; reading continues and
                            ' the names are made unique below.
                            Dim arrayOfDuplicates As String() = DataHelpers.FindDuplicateStringsInArray(csvReader.Headers, False)
                            If Not IsNothing(arrayOfDuplicates) Then
                                _errorMsg = "Duplicate column"
                                If arrayOfDuplicates.Length > 1 Then _errorMsg += "s"
                                _errorMsg += " found: "
                                For Each duple As String In arrayOfDuplicates
                                    _errorMsg += "'" & duple & "',"
                                Next
                                ' Drops the trailing comma, e.g. "Duplicate columns found:
                                ' 'A','B'," becomes "...'A','B'" before the closing sentence is
                                ' added.
                                _errorMsg = Left(_errorMsg, _errorMsg.Length - 1)
                                _errorMsg += ". The column names will be automatically renamed."
                            End If

                            ' Unique-naming pass: headers "Id","Id","","" become
                            ' "Id","Id_1","Column","Column_1". The suffix counter restarts at 1
                            ' for each header and grows until the name is not yet in the output
                            ' list.
                            For Each colHead As String In csvReader.Headers
                                If colHead.Length = 0 Then
                                    colHead = "Column"
                                End If
                                i = 1
                                newCsvName = colHead
                                Do While DataHelpers.inListArray(newCsvName, outputColumns, False)
                                    newCsvName = colHead & "_" & i.ToString
                                    i += 1
                                Loop
                                ' The array grows by one slot per header, keeping the earlier
                                ' names, so its order matches the file's header order.
                                ReDim Preserve outputColumns(outputColIdx)
                                outputColumns(outputColIdx) = _
                                    newCsvName
                                outputColIdx += 1
                            Next
                            _outputColumns = outputColumns
                            ' Reset to 0 before counting, so the header row is excluded and the
                            ' whole file is read once to count records.
                            _outputCount = 0
                            While csvReader.ReadRecord
                                _outputCount += 1
                            End While
                            Finally
                                ' Closes the reader even when header reading or counting throws;
                                ' the exception still reaches the outer Catch.
                                csvReader.Close()
                            End Try

                        Case ".xls"

                            Dim xlsReader As New DataStreams.Xls.XlsReader(Me.InputFile)

                            Dim outputColumnsXls As String() = Nothing

                            Dim outputColIdxXls As Integer = 0
                            Dim counter As Integer = 0
                            ' The first sheet row is treated as the header row, so it is not
                            ' counted in RecordCount.
                            xlsReader.Settings.HasHeaders = True

                            ' String.Equals is exact and case-sensitive; if no sheet name matches,
                            ' CurrentSheet keeps the reader's default.
                            For Each test As String In xlsReader.SheetNames
                                If test.Equals(_inputTable) Then
                                    xlsReader.CurrentSheet = counter
                                    Exit For
                                End If
                                counter += 1
                            Next

                            Dim arrayOfDuplicates As String() = DataHelpers.FindDuplicateStringsInArray(xlsReader.Headers, False)
                            If Not IsNothing(arrayOfDuplicates) Then
                                _errorMsg = "Duplicate column"
                                If arrayOfDuplicates.Length > 1 Then _errorMsg += "s"
                                _errorMsg += " found: "
                                For Each duple As String In arrayOfDuplicates
                                    _errorMsg += "'" & duple & "',"
                                Next
                                _errorMsg = Left(_errorMsg, _errorMsg.Length - 1)
                                ' Unlike the CSV path, names here come from the reader's own
                                ' table, so no renaming loop follows.
                                _errorMsg += ". The column names will be automatically generated as Column1, Column2, etc."
                            End If

                            ' Sized from ColumnCount, but filled from Table's columns; if Table
                            ' had more columns the index would overflow and the outer Catch would
                            ' record it.
                            ReDim outputColumnsXls(xlsReader.ColumnCount - 1)

                            Dim xlTbl As DataTable = xlsReader.Table
                            For Each c As DataColumn In xlTbl.Columns
                                outputColumnsXls(outputColIdxXls) = c.ColumnName
                                outputColIdxXls += 1
                            Next

                            _outputCount = xlsReader.RecordCount

                            _outputColumns = outputColumnsXls

                        Case ".xlsx"
                            ' Helps read Excel 2007
                            Try

                                Dim xlsxReader As New DataStreams.Xlsx.XlsxReader(Me.InputFile)

                                Dim outputColumnsXlsx As String() = Nothing

                                Dim outputColIdxXlsx As Integer = 0
                                Dim counter As Integer = 0
                                xlsxReader.Settings.HasHeaders = True

                                For Each test As String In xlsxReader.SheetNames
                                    If test.Equals(_inputTable) Then
                                        xlsxReader.CurrentSheet = counter
                                        Exit For
                                    End If
                                    counter += 1
                                Next

                                Dim arrayOfDuplicates As String() = DataHelpers.FindDuplicateStringsInArray(xlsxReader.Headers, False)
                                If Not IsNothing(arrayOfDuplicates) Then
                                    _errorMsg = "Duplicate column"
                                    If arrayOfDuplicates.Length > 1 Then _errorMsg += "s"
                                    _errorMsg += " found: "
                                    For Each duple As String In arrayOfDuplicates
                                        _errorMsg += "'" & duple & "',"
                                    Next
                                    _errorMsg = Left(_errorMsg, _errorMsg.Length - 1)
                                    _errorMsg += ". The column names will be automatically generated as Column1, Column2, etc."
                                End If

                                ReDim outputColumnsXlsx(xlsxReader.ColumnCount - 1)

                                Dim xlTbl As DataTable = xlsxReader.Table

                                For Each c As DataColumn In xlTbl.Columns
                                    outputColumnsXlsx(outputColIdxXlsx) = c.ColumnName
                                    outputColIdxXlsx += 1
                                Next

                                ' Set before OutputColumns, so a failure between the two leaves
                                ' the count updated when the fallback begins.
                                _outputCount = xlsxReader.RecordCount

                                _outputColumns = outputColumnsXlsx

                            Catch ex As Exception
                                ' problem reading xlsx; assume xml
                                Using oleDBConnectionToExcel As New OleDb.OleDbConnection()
                                    ' Uses the connection string built for .xlsx, with Excel 12.0
                                    ' Xml and HDR=YES.
                                    oleDBConnectionToExcel.ConnectionString = sDriver
                                    oleDBConnectionToExcel.Open()
                                    sCommand = _
                                        "Select * from [" & Replace(Me.InputTable, "]", "]]") & "]"
                                    Dim oleDBAdapterToExcel As New OleDb.OleDbDataAdapter( _
                                        sCommand, oleDBConnectionToExcel)
                                    ' Reads only column metadata for InputTable; no rows are
                                    ' fetched here.
                                    oleDBAdapterToExcel.FillSchema(L_ds, SchemaType.Source, Me.InputTable)

                                    ReDim _outputColumns(L_ds.Tables(Me.InputTable).Columns.Count() - 1)
                                    For iC As Integer = 0 To UBound(_outputColumns)
                                        _outputColumns(iC) = L_ds.Tables(Me.InputTable).Columns(iC).ColumnName
                                    Next iC

                                    oleDbCmd = New OleDbCommand
                                    oleDbCmd.CommandText = _
                                        "Select count(*) from [" & Replace(Me.InputTable, "]", "]]") & "]"
                                    oleDbCmd.Connection = _
                                        oleDBConnectionToExcel

                                    Dim oleDbRdr As OleDbDataReader

                                    oleDbRdr = _
                                        oleDbCmd.ExecuteReader()

                                    ' count(*) yields a single row; if none is read, OutputCount
                                    ' keeps its earlier value. CInt throws above Integer.MaxValue,
                                    ' caught by the outer handler.
                                    If oleDbRdr.Read Then
                                        _outputCount = _
                                            CInt(oleDbRdr(0))
                                    End If

                                    oleDbRdr.Close()

                                End Using

                            End Try

                        ' Covers .mdb, .accdb and .udl, and any unrecognised extension, whose
                        ' empty connection string makes Open throw into the outer Catch.
                        Case Else

                            ' Using disposes the connection even when FillSchema or the count
                            ' query throws.
                            Using oleDBConnectionToExcel As New OleDb.OleDbConnection()
                                oleDBConnectionToExcel.ConnectionString = sDriver
                                oleDBConnectionToExcel.Open()
                                sCommand = _
                                    "Select * from [" & Replace(Me.InputTable, "]", "]]") & "]"
                                Dim oleDBAdapterToExcel As New OleDb.OleDbDataAdapter(sCommand, oleDBConnectionToExcel)
                                oleDBAdapterToExcel.FillSchema(L_ds, SchemaType.Source, Me.InputTable)

                                ' Column names come straight from the filled schema, so duplicate
                                ' names are not checked on this path.
                                ReDim _outputColumns(L_ds.Tables(Me.InputTable).Columns.Count() - 1)
                                For iC As Integer = 0 To UBound(_outputColumns)
                                    _outputColumns(iC) = L_ds.Tables(Me.InputTable).Columns(iC).ColumnName
                                Next iC

                                oleDbCmd = New OleDbCommand
                                oleDbCmd.CommandText = _
                                    "Select count(*) from [" & Replace(Me.InputTable, "]", "]]") & "]"
                                oleDbCmd.Connection = _
                                    oleDBConnectionToExcel

                                Dim oleDbRdr As OleDbDataReader

                                oleDbRdr = _
                                    oleDbCmd.ExecuteReader()

                                ' With one count(*) row, OutputCount becomes that value; a
                                ' zero-row table gives 0.
                                If oleDbRdr.Read Then
                                    _outputCount = _
                                        CInt(oleDbRdr(0))
                                End If

                                oleDbRdr.Close()

                            End Using


                    End Select

            End Select

        Catch ex As Exception
            ' Replaces any duplicate-header warning already stored, and whatever columns or count
            ' were assigned before the failure remain in place.
            _errorMsg = ex.Message
        End Try

    End Sub

End Class

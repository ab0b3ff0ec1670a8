' Runs a Salesforce Bulk API query job for one object and saves the result set either as a table
' in an Access database or as a CSV file. The caller sets the target and sfdcObject, optionally
' BulkFields and BulkSoql, then calls LoadTable. LoadTable prepares the target, creates the job,
' queues one SOQL batch and starts the job's timer. When the sfBulkDataJob raises BatchesDone,
' results are written on a worker thread, unless HoldLoading parks the load in BatchDoneHold until
' ProcessTableLoad is called. Progress is read through Status and LoadStatus, and Done is raised
' when setup fails, the batch fails or the worker finishes.
Imports DemandTools.SfdcBulkDataObj
Imports System.IO
Imports System.Xml.Serialization
Imports System.Text
Imports System.Threading
Imports System.Windows.Forms
Imports DemandTools.BulkAPI
Imports salesforce


Namespace BulkAPI
Public Class BulkLoadTable
    Dim _mDbName As String = String.Empty
    Dim _mCsvDirectory As String = String.Empty
    Dim _mSfdcObject As String = String.Empty
    ''' <summary>
    ''' Holds the job between LoadTable and the worker thread; its BatchesDone event is what moves
    ''' the load past the waiting stage.
    ''' </summary>
    Friend WithEvents BulkJob As New sfBulkDataJob
    ''' <summary>
    ''' Replaced by the batch that addBatchQuery returns in LoadTable; the worker passes its id to
    ''' fetch the query results.
    ''' </summary>
    Dim batchQuery As New SfdcBulkDataObj.BatchInfo
    Dim m_status As String = String.Empty
    Dim m_errorMsg As String = String.Empty
    ''' <summary>
    ''' Written by LoadTable, the BatchesDone handler, CancelLoad and the worker thread, and read by
    ''' Success and isDone, so callers on other threads poll it for progress.
    ''' </summary>
    Dim m_LoadStatus As DTConstants.BulkLoadTableStatus = DTConstants.BulkLoadTableStatus.InProgress
    ''' <summary>
    ''' Assigned as a side effect of DbName, CsvDirectory and CsvFileName, so whichever of those is
    ''' set last decides whether the load goes to a database or a CSV file.
    ''' </summary>
    Dim _mBulkBackupType As BackupType
    ''' <summary>
    ''' Passed unchanged to BatchQueryResultsToCsv; it stays Nothing unless CsvEncoding is set.
    ''' </summary>
    Dim _mCsvEncoding As System.Text.Encoding = Nothing
    Dim _mCsvSeparator As String = String.Empty
    ''' <summary>
    ''' Set at the start of the worker thread; once it is True, ProcessTableLoad starts no further
    ''' worker.
    ''' </summary>
    Dim _mLoadingStarted As Boolean = False
    Dim _mBulkFields() As String = Nothing
    Dim _mBulkSoql As String = ""
    Dim _mCsvFileName As String = ""
    ''' <summary>
    ''' Copied from the record count that Salesforce reports when loading starts, not counted from
    ''' rows actually written.
    ''' </summary>
    Dim _mRowCount As Integer = 0
    Public Event Done()
    ''' <summary>
    ''' Read only when BatchesDone fires, so it must be set before the batch completes to hold the
    ''' load.
    ''' </summary>
    Dim _HoldLoading As Boolean

    Public ReadOnly Property RowCount() As Integer
        Get
            Return _mRowCount
        End Get
    End Property

    Public Property BulkFields() As String()
        Get
            Return _mBulkFields
        End Get
        Set(ByVal Value As String())
            _mBulkFields = Value
        End Set
    End Property

    Public Property BulkSoql() As String
        Get
            Return _mBulkSoql
        End Get
        Set(ByVal Value As String)
            _mBulkSoql = Value
        End Set
    End Property

    Public WriteOnly Property CsvEncoding() As System.Text.Encoding
        Set(ByVal Value As System.Text.Encoding)
            _mCsvEncoding = Value
        End Set
    End Property

    Public WriteOnly Property CsvSeparator() As String
        Set(ByVal Value As String)
            _mCsvSeparator = Value
        End Set
    End Property

    ReadOnly Property IsDataBackup() As Boolean
        Get
            If _mBulkBackupType.Equals(BackupType.DatabaseBackup) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Property CsvFileName() As String
        Get
            ' An explicit file name wins; otherwise the path comes from the directory and object,
            ' e.g. directory "C:\out\" and object "Account" give "C:\out\Account.csv", because
            ' trailing backslashes are trimmed before one is added.
            If _mCsvFileName.Length > 0 Then
                Return _mCsvFileName
            Else
                Return _mCsvDirectory.TrimEnd(CType("\", Char())) & "\" & _mSfdcObject & ".csv"
            End If

        End Get
        Set(ByVal Value As String)
            ' Naming a file also switches the target to CSV.
            _mCsvFileName = Value
            _mBulkBackupType = BackupType.CsvBackup
        End Set
    End Property

    Property BulkBackupType() As BackupType
        Get
            Return _mBulkBackupType
        End Get
        Set(ByVal Value As BackupType)
            _mBulkBackupType = Value
        End Set
    End Property

    Property CsvDirectory() As String
        Get
            Return _mCsvDirectory
        End Get
        Set(ByVal Value As String)
            _mCsvDirectory = Value
            _mBulkBackupType = BackupType.CsvBackup
        End Set
    End Property


    ''' <summary>
    ''' The getter ignores DeleteOld; only the setter uses it, to remove an existing file first.
    ''' </summary>
    Public Property DbName(Optional ByVal DeleteOld As Boolean = False) As String
        Get

            Return _mDbName
        End Get
        Set(ByVal Value As String)
            _mDbName = Value
            If DeleteOld Then
                If My.Computer.FileSystem.FileExists(_mDbName) Then
                    My.Computer.FileSystem.DeleteFile(_mDbName)
                End If
            End If
            ' Creates an empty database file whenever none exists, including right after DeleteOld
            ' removed it, so a table can be built in it later.
            If Not My.Computer.FileSystem.FileExists(_mDbName) Then
                BuildDB(_mDbName)
            End If
            _mBulkBackupType = BackupType.DatabaseBackup
        End Set
    End Property

    Public ReadOnly Property ConnectionString() As String
        Get
            ' The provider is chosen by the name's ending, compared in lower case: names ending in
            ' "mdb" use Jet 4.0, anything else (such as .accdb) uses ACE 12.0.
            If DbName().ToLower().EndsWith("mdb") Then
                Return "Jet OLEDB:Global Partial Bulk Ops=2;Jet OLEDB:Registry Path=;Jet OLEDB:Database Locking Mode=0;Jet OLEDB:Database Password=;Data Source=" & DbName() & ";Password=;Jet OLEDB:Engine Type=5;Jet OLEDB:Global Bulk Transactions=1;Provider=""Microsoft.Jet.OLEDB.4.0"";Jet OLEDB:System database=;Jet OLEDB:SFP=False;Extended Properties=;Mode=Share Deny None;Jet OLEDB:New Database Password=;Jet OLEDB:Create System Database=False;Jet OLEDB:Don't Copy Locale on Compact=False;Jet OLEDB:Compact Without Replica Repair=False;User ID=Admin;Jet OLEDB:Encrypt Database=False"
            Else
                Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & DbName() & ";"
            End If
        End Get
    End Property

    Public Property sfdcObject() As String
        Get
            Return _mSfdcObject
        End Get
        Set(ByVal Value As String)
            _mSfdcObject = Value
        End Set
    End Property

    Public ReadOnly Property Status() As String
        Get
            Return m_status
        End Get
    End Property

    Public Property HoldLoading As Boolean
        Get
            Return _HoldLoading
        End Get
        Set(ByVal Value As Boolean)
            _HoldLoading = Value
        End Set
    End Property

    Public ReadOnly Property LoadStatus() As DTConstants.BulkLoadTableStatus
        Get
            Return m_LoadStatus
        End Get
    End Property

    Public ReadOnly Property ErrorMsg() As String
        Get
            Return m_errorMsg
        End Get
    End Property

    Public ReadOnly Property Success() As Boolean
        Get
            If m_LoadStatus = DTConstants.BulkLoadTableStatus.Success Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Only Failed and Success count as finished; BatchDoneHold, InProgress and LoadingTable all
    ''' report not done.
    ''' </summary>
    Public ReadOnly Property isDone() As Boolean
        Get
            If m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed Or m_LoadStatus = DTConstants.BulkLoadTableStatus.Success Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' States before loading are set to Failed directly; during LoadingTable it only raises the
    ''' job's abort flag and waits 100 ms, leaving the final status to the worker. The error message
    ''' is set in every state, and Done is not raised here.
    ''' </summary>
    Sub CancelLoad()
        Select Case m_LoadStatus
            Case DTConstants.BulkLoadTableStatus.BatchDoneHold
                m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed
            Case DTConstants.BulkLoadTableStatus.InProgress
                m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed
            Case DTConstants.BulkLoadTableStatus.LoadingTable
                BulkJob.abortTableLoad = True
                System.Threading.Thread.Sleep(100)
            Case DTConstants.BulkLoadTableStatus.Failed
                'Do nothing
            Case DTConstants.BulkLoadTableStatus.Success
                'Do nothing
        End Select

        ' Only a job still Open in Salesforce is aborted.
        If BulkJob.JobDetails.state = SfdcBulkDataObj.JobStateEnum.Open Then
            BulkJob.AbortJob()
        End If

        m_errorMsg = "Job Canceled"

    End Sub

    Public Sub LoadTable()
        If IsDataBackup Then
            ' A database target needs a file name; a CSV target needs either a directory or an
            ' explicit file name.
            If _mDbName.Length.Equals(0) Then
                m_errorMsg = "No database name given"
                m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed
                RaiseEvent Done()
                Exit Sub
            End If
        Else
            If _mCsvDirectory.Length.Equals(0) And _mCsvFileName.Length.Equals(0) Then
                m_errorMsg = "No CSV directory  given"
                m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed
                RaiseEvent Done()
                Exit Sub
            End If
        End If

        If _mSfdcObject.Length = 0 Then
            m_errorMsg = "No Salesforce object given"
            m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed
            RaiseEvent Done()
            Exit Sub
        End If

        If IsDataBackup Then
            ' The old table is dropped and rebuilt from current metadata, so each load starts from
            ' an empty table; DropTable ignores the error when no such table exists.
            DropTable(_mSfdcObject)
            m_status = "Building database table: " & _mSfdcObject
            If Not buildTableWithADOX(sfdcObject) Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkBackup", "Build Table", sfdcObject, "Could not build table.  Will not load data for this table")
                m_errorMsg = "Could not build table " & sfdcObject
                m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed
                RaiseEvent Done()
                Exit Sub
            End If
        Else
            ' A file that util.FileReadOnly reports as read-only is treated as open elsewhere, and
            ' the load fails before any job is created.
            If util.FileReadOnly(CsvFileName) Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkBackup", "The file: " & CsvFileName & "Is open by another application and cannot be used.  Will not load data for this table", "", "")
                m_errorMsg = "Could not create data file for object " & sfdcObject
                m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed
                RaiseEvent Done()
                Exit Sub
            End If

            ' Deletes any earlier export for this object before the new results are written.
            If IO.File.Exists(CsvFileName) Then
                IO.File.Delete(CsvFileName)
            End If
        End If


        m_status = "Creating Salesforce bulk data query job"
        ' The job is a query with CSV results for the object; BulkJob.Success after CreateJob
        ' decides whether to go on.
        BulkJob.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.query
        BulkJob.CurrentJob.object = sfdcObject
        BulkJob.CurrentJob.contentType = SfdcBulkDataObj.ContentType.CSV
        BulkJob.CreateJob()

        If Not BulkJob.Success Then
            m_status = "Failed to create batch job"
            m_errorMsg = "Failed to create batch job"
            m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed
            RaiseEvent Done()
            Exit Sub
        End If


        ' *** Build the query and stage the batch ***
        Dim soqlQuery As New Text.StringBuilder

        soqlQuery.Append("SELECT ")

        ' Without an explicit field list, every field of the object except address and location
        ' compound fields is queried.
        If BulkFields Is Nothing Then
            soqlQuery.Append(bulkGetFieldsForObject)
        Else
            soqlQuery.Append(util.strArray2CSV(BulkFields, ",", "", "", ""))
        End If


        soqlQuery.Append(" FROM ")
        soqlQuery.Append(sfdcObject)

        ' BulkSoql holds only the condition; e.g. fields Id,Name, object Account and BulkSoql
        ' "IsDeleted = false" give "SELECT Id,Name FROM Account WHERE IsDeleted = false".
        If BulkSoql.Length > 0 Then
            soqlQuery.Append(" WHERE ")
            soqlQuery.Append(BulkSoql)
        End If
        ' The batch is kept because its id is needed later to fetch the results.
        batchQuery = BulkJob.addBatchQuery(soqlQuery.ToString)

        ' LoadTable returns while Salesforce is still processing; completion arrives later through
        ' the BatchesDone event.
        BulkJob.StartBatchTimer()

        m_status = "Waiting for Salesforce to process batch job"

    End Sub

    ''' <summary>
    ''' Opens its own connection; closing brackets are stripped from the name so it stays inside the
    ''' [ ] quoting.
    ''' </summary>
    Private Sub DropTable(ByVal tableName As String)
        Dim cmd As New System.Data.OleDb.OleDbCommand
        cmd.Connection = New System.Data.OleDb.OleDbConnection(ConnectionString())
        cmd.Connection.Open()
        cmd.CommandText = "DROP TABLE [" & tableName.Replace("]", "") & "]"
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            'Do nothing - swallow error. Table may not exist
        Finally
            cmd.Connection.Close()
            cmd = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Chooses between holding the finished batch, starting the load, or failing the job, based on
    ''' the job's Success flag.
    ''' </summary>
    Private Sub bulkJ_BatchesDone() Handles BulkJob.BatchesDone
        If BulkJob.Success Then
            If HoldLoading Then
                m_LoadStatus = DTConstants.BulkLoadTableStatus.BatchDoneHold
                If IsDataBackup Then
                    m_status = "Ready to load data into database"
                Else
                    m_status = "Ready to load data into CSV file"
                End If

            Else
                ProcessTableLoad()
            End If
        Else
            ' On failure the job is closed and the load ends as Failed, with Done raised here
            ' instead of by the worker.
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "BulkLoadTable", _mSfdcObject, "Bulk load failed.  Check output database or CSV file to see if all records loaded")

            StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
            m_status = "Batch job failed"
            m_errorMsg = "Batch job failed. Check Salesforce Bulk Job Monitor"
            BulkJob.CloseJob()
            m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed
            RaiseEvent Done()
        End If
    End Sub

    ''' <summary>
    ''' Public so a caller can resume a load parked in BatchDoneHold; the load itself runs on a new
    ''' thread so the caller is not blocked.
    ''' </summary>
    Public Sub ProcessTableLoad()
        If _mLoadingStarted = False Then
            Dim thrdLoad As Thread
            thrdLoad = New Thread(AddressOf ProcessTableLoadThread)
            thrdLoad.Name = "processTableLoad"
            thrdLoad.Start()
        End If
    End Sub

    ''' <summary>
    ''' Runs on its own thread, so Done is raised here off the UI thread. The final status comes
    ''' only from BulkJob.Success; an exception during the load is logged, counted and clears it,
    ''' so the load is marked Failed.
    ''' </summary>
    Public Sub ProcessTableLoadThread()
        ' Setting the flag first stops ProcessTableLoad from starting a second worker for the same
        ' load.
        _mLoadingStarted = True
        m_LoadStatus = DTConstants.BulkLoadTableStatus.LoadingTable
        _mRowCount = BulkJob.JobDetails.numberRecordsProcessed
        ' With zero records nothing is written and the load counts as successful; a database
        ' target keeps the empty table built in LoadTable, while no CSV file is written here.
        If BulkJob.JobDetails.numberRecordsProcessed > 0 Then
            Try
                If IsDataBackup Then
                    m_status = "Loading " & BulkJob.CurrentJob.numberRecordsProcessed & " records into database"
                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Load data to database", _mSfdcObject, "Loading " & BulkJob.CurrentJob.numberRecordsProcessed & " records")
                    BulkJob.BatchQueryResultsToAccdb(batchQuery.id, DbName())
                Else
                    m_status = "Loading " & BulkJob.CurrentJob.numberRecordsProcessed & " records into CSV file"
                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Load data to CSV", _mSfdcObject, "Loading " & BulkJob.CurrentJob.numberRecordsProcessed & " records")
                    BulkJob.BatchQueryResultsToCsv(batchQuery.id, CsvFileName, _mCsvEncoding, _mCsvSeparator)
                End If

            Catch ex As Exception
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "BulkLoadTable", _mSfdcObject, "Error: " & ex.Message)
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "BulkLoadTable", _mSfdcObject, "Check the output database or CSV file to see if any records loaded")
                StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
                ' Any exception while writing results forces the load to end as Failed, even if
                ' some rows were already written.
                BulkJob.Success = False
            End Try
        Else
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkTableLoad", "Load data to database", _mSfdcObject, "There were 0 records for this table")
            BulkJob.Success = True
        End If
        m_status = "Closing Bulk Job"
        ' The job is closed on both the success and failure paths before the final status is set.
        BulkJob.CloseJob()
        If BulkJob.Success Then
            m_LoadStatus = DTConstants.BulkLoadTableStatus.Success
            m_status = "Completed"
        Else
            m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed
            m_status = "Failed"
        End If

        RaiseEvent Done()
    End Sub

    ''' <summary>
    ''' Builds a comma list of field names, skipping address and location compound fields, e.g. Id,
    ''' Name and BillingAddress give "Id,Name".
    ''' </summary>
    Private Function bulkGetFieldsForObject() As String
        Dim sb As New StringBuilder
        For Each f As Sforce.Field In DTGlobalMetaData(sfdcObject).fields
            If Not (f.soapType.Equals(Sforce.soapType.tnsaddress) Or f.soapType.Equals(Sforce.soapType.tnslocation)) Then
                sb.Append(f.name)
                sb.Append(",")
            End If
        Next
        ' Drops the trailing comma; if no field qualifies, the length would become -1, which
        ' StringBuilder rejects with an ArgumentOutOfRangeException.
        sb.Length = sb.Length - 1
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Creates the database file through ADOX using the provider that ConnectionString picks from
    ''' the file's extension.
    ''' </summary>
    Private Sub BuildDB(ByVal DataBaseName As String)
        Dim cat As New ADOX.Catalog

        If Not My.Computer.FileSystem.FileExists(DataBaseName) Then
            cat.Create(ConnectionString())
            Dim _Conn As ADODB.Connection

            ' Closes the connection ADOX opened during Create so the new file is not held open.
            _Conn = CType(cat.ActiveConnection, ADODB.Connection)
            If Not IsNothing(_Conn) Then
                _Conn.Close()
            End If
            cat.ActiveConnection = Nothing
            _Conn = Nothing
        End If

        cat = Nothing
    End Sub

    ''' <summary>
    ''' Returns False when the metadata lookup throws, the object is not queryable, it has more than
    ''' 255 fields, or the table cannot be appended; True only after the table exists in the
    ''' database.
    ''' </summary>
    Private Function buildTableWithADOX(ByVal sfObject As String) As Boolean
        Dim cat As New ADOX.Catalog, tbl As ADOX.Table, col As ADOX.Column, cn As ADODB.Connection
        Dim sfDesc As Sforce.DescribeSObjectResult
        Dim sfdcField As Sforce.Field

        cn = New ADODB.Connection
        cn.Open(ConnectionString)
        cat.ActiveConnection = cn

        Try
            sfDesc = DTGlobalMetaData(sfObject)
        Catch ex As Exception
            Return False
        End Try

        If sfDesc.queryable Then
            tbl = New ADOX.Table
            tbl.Name = sfObject

            ' The 255-field limit is checked against all described fields, including address and
            ' location fields that would be skipped.
            If sfDesc.fields.Length > 255 Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkBackup", "Error creating table", sfObject, "Could not create the table in access because there are more than 255 columns")
                StartupGlobals.DTGlobalLogFile.IncrementErrorCount()
                Return False
            End If
            For Each sfdcField In sfDesc.fields

                If Not (sfdcField.soapType.Equals(Sforce.soapType.tnsaddress) Or sfdcField.soapType.Equals(Sforce.soapType.tnslocation)) Then
                    Select Case sfdcField.soapType
                        ' Record ids are stored as 18-character text.
                        Case Sforce.soapType.tnsID
                            col = New ADOX.Column
                            col.Name = sfdcField.name
                            col.Type = ADOX.DataTypeEnum.adVarWChar
                            col.DefinedSize = 18
                            col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                        ' Base64 content goes into long text sized to the field's length.
                        Case Sforce.soapType.xsdbase64Binary
                            col = New ADOX.Column
                            col.Name = sfdcField.name
                            col.Type = ADOX.DataTypeEnum.adLongVarWChar
                            col.DefinedSize = sfdcField.length
                            col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                        ' Boolean columns are the only ones not marked nullable.
                        Case Sforce.soapType.xsdboolean
                            col = New ADOX.Column
                            col.Name = sfdcField.name
                            col.Type = ADOX.DataTypeEnum.adBoolean
                        Case Sforce.soapType.xsddateTime
                            col = New ADOX.Column
                            col.Name = sfdcField.name
                            col.Type = ADOX.DataTypeEnum.adDate
                            col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                        Case Sforce.soapType.xsddate
                            col = New ADOX.Column
                            col.Name = sfdcField.name
                            col.Type = ADOX.DataTypeEnum.adDate
                            col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                        Case Sforce.soapType.xsddouble
                            col = New ADOX.Column
                            col.Name = sfdcField.name
                            col.Type = ADOX.DataTypeEnum.adDouble
                            col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                        Case Sforce.soapType.xsdint
                            col = New ADOX.Column
                            col.Name = sfdcField.name
                            col.Type = ADOX.DataTypeEnum.adInteger
                            col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                        ' Remaining types become text: a length of 80 gives adVarWChar, while a
                        ' length of 32000 exceeds 255 and gives adLongVarWChar.
                        Case Else
                            col = New ADOX.Column
                            col.Name = sfdcField.name
                            col.Attributes = ADOX.ColumnAttributesEnum.adColNullable
                            If sfdcField.length > 255 Then
                                col.Type = ADOX.DataTypeEnum.adLongVarWChar
                            Else
                                col.Type = ADOX.DataTypeEnum.adVarWChar
                            End If
                    End Select

                    tbl.Columns.Append(CType(col, ADOX.Column), ADOX.DataTypeEnum.adVarWChar)
                End If
            Next
        Else
            Return False
        End If

        Try
            ' The table is created in the database only here; any error while appending it returns
            ' False, and the connection is closed either way.
            cat.Tables.Append(tbl)
        Catch ex As Exception
            Return False
        Finally
            cn.Close()
            cn = Nothing
            cat = Nothing
        End Try
        Return True
    End Function

End Class
End Namespace

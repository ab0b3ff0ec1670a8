' Finds existing Salesforce records that match the rows of an input CSV file by building a local
' VistaDB database of match keys and joining it. FindMatchesViaDb starts a background thread that
' creates a Bulk API query job, creates the database and the input key table, keys every input
' row, defines a table for the downloaded object and starts the batch timer. The BulkJob
' BatchesDone event continues the work: it saves the results to CSV, keys and stores the
' downloaded rows, fills the MatchCheck and MinMatchStep lookup tables, writes match counts back
' and exports CSV files. Callers poll CurrentStatus, LoadDone, LoadStatus and the error fields,
' and set Cancel, which is checked between steps. Input rows and database rows are tied together
' by a zero-based record position stored in the index column, and the export methods rely on it to
' walk the input CSV again in order.
Option Explicit On

Imports FentaLio
Imports VistaDB
Imports VistaDB.DDA
Imports VistaDB.Provider
Imports System.Threading
Imports System.Threading.Thread
Imports System.Data
Imports System.Text.RegularExpressions
Imports DataStreams
Imports DataStreams.Csv

Public Class BulkLoadToVistaDb
    Private _mDbName As String = String.Empty
    Private _mSfdcObject As String = String.Empty
    ''' <summary>
    ''' Declared WithEvents so bulkJ_BatchesDone runs when this job raises BatchesDone. That event
    ''' is the only way the second half of the pipeline starts, because FindMatchesViaDbProcess ends
    ''' right after starting the batch timer.
    ''' </summary>
    Friend WithEvents BulkJob As New sfBulkDataJob
    ''' <summary>
    ''' Holds the batch returned by addBatchQuery. Its id is what bulkJ_BatchesDone passes to
    ''' BatchQueryResultsToCsv to fetch the downloaded rows.
    ''' </summary>
    Private batchQuery As New SfdcBulkDataObj.BatchInfo
    Private ReadOnly _mBatchstatus As String = String.Empty
    Private _mErrorMsg As String = String.Empty
    Private _mFinalMsg As String = String.Empty
    ''' <summary>
    ''' Starts at InProgress and is set to Success or Failed only at the end of the pipeline or on
    ''' selected failures. isDone and Success read it.
    ''' </summary>
    Private m_LoadStatus As DTConstants.BulkLoadTableStatus = DTConstants.BulkLoadTableStatus.InProgress
    Private m_HoldLoading As Boolean
    Private m_CurrentStatus As String = String.Empty
    ''' <summary>
    ''' Supplies everything scenario-specific: the queried fields, the ordered match steps with
    ''' their field mappings, key lengths and blank keys, the display fields and the export options.
    ''' It must be set before FindMatchesViaDb is called.
    ''' </summary>
    Private _mInputScenario As DTdataStore.FindIDsMulti
    Private _mSOQL_String As String = String.Empty
    Private _mError As Boolean = False
    ''' <summary>
    ''' One entry per queried field. It is built at the start of FindMatchesViaDbProcess and used by
    ''' PopulateVistaRecordSet to convert CSV text into each column's type.
    ''' </summary>
    Private FieldMappingData As sfdcToVistaFieldInformation() = Nothing
    Private _mInputCSVFile As String
    ''' <summary>
    ''' The encoding and separator are used for every read of the input CSV. The downloaded bulk CSV
    ''' is read with CsvReader defaults instead.
    ''' </summary>
    Private _mInputCSVEncoding As System.Text.Encoding = System.Text.Encoding.Default
    Private _mInputCSVSep As String = ","
    ''' <summary>
    ''' When True, indexes are created on each table while it is still empty and before it is
    ''' filled. When False, the same indexes are built after the data is loaded. Both orders produce
    ''' the same indexes.
    ''' </summary>
    Private _mPreIndex As Boolean = True
    Private _mBulkCsvName As String = ""
    Private _mExportCSVFileName As String
    Private sThread As Thread
    ''' <summary>
    ''' Read only by CheckCancelProcess, so a cancel request takes effect at the next checkpoint and
    ''' not at once.
    ''' </summary>
    Private _mCancel As Boolean = False
    Public Event Done()
    ''' <summary>
    ''' Set to True whenever the work stops, whether it finished, failed or was cancelled. It stays
    ''' False after FindMatchesViaDbProcess returns normally, because bulkJ_BatchesDone still has to
    ''' run.
    ''' </summary>
    Public LoadDone As Boolean = False

    Public Property Cancel() As Boolean
        Get
            Return _mCancel
        End Get
        Set(value As Boolean)
            _mCancel = value
        End Set
    End Property

    Public WriteOnly Property ExportCSVFileName() As String
        Set(value As String)
            _mExportCSVFileName = value
        End Set
    End Property

    Public Property PreIndex() As Boolean
        Get
            Return _mPreIndex
        End Get
        Set(value As Boolean)
            _mPreIndex = value
        End Set
    End Property

    Public Property SOQL_String() As String
        Get
            Return _mSOQL_String
        End Get
        Set(value As String)
            _mSOQL_String = value
        End Set
    End Property

    Public ReadOnly Property BulkCsvName() As String
        Get
            ' The name is generated on the first read and then reused. This means the download in
            ' bulkJ_BatchesDone and the reader in PopulateSfdcDownloadDataPar open the same file.
            If _mBulkCsvName.Length = 0 Then
                _mBulkCsvName = util.GetUniqueFileName(StartupGlobals.DTGlobalFiles.BaseDirCache & "sfdcData", "csv")
            End If
            Return _mBulkCsvName
        End Get

    End Property

    Public WriteOnly Property InputCSVFile() As String
        Set(value As String)
            _mInputCSVFile = value
        End Set
    End Property

    Public WriteOnly Property InputCSVEncoding() As System.Text.Encoding
        Set(value As System.Text.Encoding)
            _mInputCSVEncoding = value
        End Set
    End Property

    Public WriteOnly Property InputCSVSep() As String
        Set(value As String)
            _mInputCSVSep = value
        End Set
    End Property

    Public ReadOnly Property HasError() As Boolean
        Get
            Return _mError
        End Get
    End Property
    Public WriteOnly Property InputScenario() As DTdataStore.FindIDsMulti
        Set(value As DTdataStore.FindIDsMulti)
            _mInputScenario = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this with the default DeleteOld=True deletes any existing file at the new path, so
    ''' BuildDb later starts from an empty file. Write DbName(False) = path to keep an existing
    ''' file.
    ''' </summary>
    Public Property DbName(Optional DeleteOld As Boolean = True) As String
        Get
            Return _mDbName
        End Get
        Set(value As String)
            _mDbName = value
            If DeleteOld AndAlso My.Computer.FileSystem.FileExists(_mDbName) Then
                My.Computer.FileSystem.DeleteFile(_mDbName)
            End If
        End Set
    End Property

    Public Property sfdcObject() As String
        Get
            Return _mSfdcObject
        End Get
        Set(value As String)
            _mSfdcObject = value
        End Set
    End Property


    Public ReadOnly Property CurrentStatus() As String
        Get
            Return m_CurrentStatus
        End Get
    End Property



    Public ReadOnly Property BatchStatus() As String
        Get
            Return _mBatchstatus
        End Get
    End Property

    Public Property HoldLoading() As Boolean
        Get
            Return m_HoldLoading
        End Get
        Set(value As Boolean)
            m_HoldLoading = value
        End Set
    End Property

    Public ReadOnly Property LoadStatus() As DTConstants.BulkLoadTableStatus
        Get
            Return m_LoadStatus
        End Get
    End Property

    Public ReadOnly Property ErrorMsg() As String
        Get
            Return _mErrorMsg
        End Get
    End Property

    Public ReadOnly Property FinalMsg() As String
        Get
            Return _mFinalMsg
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

    Public ReadOnly Property isDone() As Boolean
        Get
            ' True only once the load reached Failed or Success. Failure paths that set only
            ' LoadDone leave this False, so LoadDone is the broader stop signal.
            If m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed Or m_LoadStatus = DTConstants.BulkLoadTableStatus.Success Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public Sub FindMatchesViaDb()
        ' Returns at once. All work runs on the new thread and then in the BatchesDone handler,
        ' and progress is reported only through the status fields.
        sThread = New Thread(AddressOf FindMatchesViaDbProcess)
        sThread.Name = "SelectIntoDataSet"
        sThread.Start()
    End Sub

    ''' <summary>
    ''' Called between pipeline steps. When a cancel is pending it aborts the bulk job and sets
    ''' LoadDone, and the caller exits on True. m_LoadStatus is not changed here.
    ''' </summary>
    Private Function CheckCancelProcess() As Boolean
        If _mCancel Then
            BulkJob.AbortJob()
            LoadDone = True
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The order of steps matters. The job and batch are created first so Salesforce can work while
    ''' the local database is built. The input key table must exist before it is indexed or keyed.
    ''' The storage table for the object must exist before BatchesDone inserts downloaded rows into
    ''' it.
    ''' </summary>
    Public Sub FindMatchesViaDbProcess()
        Dim fieldList() As String = Nothing
        Dim typeList() As Integer = Nothing
        ' Fills fieldList and typeList as parallel arrays. Index i of each describes the same
        ' field, and later loops depend on that pairing.
        _mInputScenario.PopulateAllFields(fieldList, typeList)

        ' UBound of fieldList gives FieldMappingData the same length as fieldList, so index i
        ' lines up with typeList(i).
        ReDim FieldMappingData(UBound(fieldList))
        For i As Integer = 0 To fieldList.Length - 1
            FieldMappingData(i) = New sfdcToVistaFieldInformation(fieldList(i), typeList(i))
        Next
        Application.DoEvents()
        m_CurrentStatus = "Creating Bulk Job"
        Application.DoEvents()
        DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Creating Bulk Job", "", "")
        BulkJob.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.query
        BulkJob.CurrentJob.object = sfdcObject
        BulkJob.CurrentJob.contentType = SfdcBulkDataObj.ContentType.CSV
        BulkJob.CreateJob()

        ' If job creation fails, nothing has been built yet, so the method stops before any
        ' database work.
        If BulkJob.Success = False Then
            _mError = True
            _mErrorMsg = "Failed to create batch job"
            m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed
            LoadDone = True
            Exit Sub
        End If

        m_CurrentStatus = "Accessing Salesforce data via Bulk API"
        DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Accessing Salesforce data via Bulk API", "", "")
        ' _mSOQL_String is appended directly after the object name, so a non-empty value must
        ' begin with a space. For example, object Contact and " WHERE IsDeleted = false" produce
        ' "SELECT <fields> FROM Contact WHERE IsDeleted = false".
        batchQuery = BulkJob.addBatchQuery("SELECT " + util.strArray2CSV(fieldList, ",", "", "", "") + " FROM " + sfdcObject & _mSOQL_String)
        If CheckCancelProcess() Then Exit Sub

        m_CurrentStatus = "Building Database"
        Application.DoEvents()
        DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Building Database", "", "")
        If Me.BuildDb(_mDbName) = False Then
            _mError = True
            _mErrorMsg = "Could not build database: " + _mDbName
            LoadDone = True
            Exit Sub
        End If
        If CheckCancelProcess() Then Exit Sub

        m_CurrentStatus = "Building input data table"
        Application.DoEvents()
        DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Building input data table", "", "")
        ' Creates one Step_n key column for each match step, numbered 1 to MatchesCount.
        If Me.CreateInputIndexVistaTable(_mDbName, "CRMfusionIndex", _mInputScenario.MatchesCount) = False Then
            _mError = True
            _mErrorMsg = "Could not build input table: "
            LoadDone = True
            Exit Sub
        End If
        If CheckCancelProcess() Then Exit Sub

        ' Indexes are built here only when PreIndex is True. The block after keying builds the
        ' same indexes when PreIndex is False.
        If _mPreIndex Then 'Build Indexes
            m_CurrentStatus = "Creating Indexes on Input Data"
            Application.DoEvents()
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Creating Indexes", "", "")
            If Me.IndexKeyFieldsInputData(_mDbName, "CRMfusionIndex") = False Then
                _mError = True
                _mErrorMsg = "Cound not create index fields"
                LoadDone = True
                Exit Sub
            End If
        End If
        If CheckCancelProcess() Then Exit Sub

        m_CurrentStatus = "Keying input data"
        Application.DoEvents()
        DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Keying input data", "", "")
        ' On failure, PopulateInputIndexVistaTablePar sets its own _mError and _mErrorMsg, so this
        ' branch only marks LoadDone.
        If Not Me.PopulateInputIndexVistaTablePar(_mDbName, "CRMfusionIndex") Then
            LoadDone = True
            Exit Sub
        End If
        If CheckCancelProcess() Then Exit Sub

        If _mPreIndex = False Then 'Build Indexes
            m_CurrentStatus = "Creating Indexes on Input Data"
            Application.DoEvents()
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Creating Indexes", "", "")
            If Me.IndexKeyFieldsInputData(_mDbName, "CRMfusionIndex") = False Then
                _mError = True
                _mErrorMsg = "Cound not create index fields"
                LoadDone = True
                Exit Sub
            End If
        End If

        If CheckCancelProcess() Then Exit Sub

        m_CurrentStatus = "Building Storage Table Definition"
        Application.DoEvents()
        DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Building Storage Table Definition", "", "")
        ' The storage table is named after the Salesforce object. It has one column per queried
        ' field plus the same Step_n key columns as the input table, so the two tables can be
        ' joined on them.
        If AddVistaTableFromColumns(_mDbName, _mSfdcObject, fieldList, typeList) = False Then
            LoadDone = True
            Exit Sub
        End If

        If CheckCancelProcess() Then Exit Sub

        m_CurrentStatus = "Waiting for Bulk API job to complete"
        ' The timer polls the job until its batches finish, which raises BatchesDone. This thread
        ' ends here, and GC.Collect frees the keying buffers before the wait.
        BulkJob.StartBatchTimer()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Continues the pipeline once the bulk batches finish. It indexes and keys the downloaded
    ''' rows, builds and fills the lookup tables, marks each matched record's first step, writes
    ''' match counts back, closes the job and writes the export files. Each step that fails sets the
    ''' error fields and LoadDone and exits.
    ''' </summary>
    Private Sub bulkJ_BatchesDone() Handles BulkJob.BatchesDone

        Dim sw As New Stopwatch

        ' A failed bulk job skips all database work and goes to the Else branch, which closes the
        ' job and marks the load Failed.
        If BulkJob.Success = True Then
            m_CurrentStatus = "Saving bulk results to CSV"
            Application.DoEvents()

            If _mPreIndex Then 'Build Indexes
                m_CurrentStatus = "Creating Indexes on Salesforce Data"
                Application.DoEvents()
                DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Creating Indexes", "", "")
                If Me.IndexKeyFieldsSfdcData(_mDbName, "CRMfusionIndex") = False Then
                    _mError = True
                    _mErrorMsg = "Cound not create index fields"
                    LoadDone = True
                    Exit Sub
                End If
            End If
            If CheckCancelProcess() Then Exit Sub

            m_CurrentStatus = "Saving Salesforce data to disk"
            ' Writes the batch results to the BulkCsvName file with a comma separator.
            ' PopulateSfdcDownloadDataPar reads that file next.
            BulkJob.BatchQueryResultsToCsv(batchQuery.id, BulkCsvName, Nothing, ",")

            '############### Start key ##########################
            m_CurrentStatus = "Creating keys on sfdc data"
            Application.DoEvents()
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Creating keys on sfdc data", "", "")

            sw.Start()
            ' Computes step keys for every downloaded row and stores only rows that share at least
            ' one key with the input data. The elapsed time is logged afterwards.
            If Not Me.PopulateSfdcDownloadDataPar(_mDbName, _mSfdcObject) Then
                _mError = True
                _mErrorMsg = "Cound not Index SFDC data"
                LoadDone = True
                Exit Sub
            End If
            sw.Stop()
            If CheckCancelProcess() Then Exit Sub
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", ("Key SFDC Data Time: " & (sw.ElapsedMilliseconds / 1000).ToString("n")), "", "")
            If _mPreIndex = False Then 'Build Indexes
                m_CurrentStatus = "Creating Indexes on Salesforce Data"
                Application.DoEvents()
                DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Creating Indexes", "", "")
                If Me.IndexKeyFieldsSfdcData(_mDbName, "CRMfusionIndex") = False Then
                    _mError = True
                    _mErrorMsg = "Cound not create index fields"
                    LoadDone = True
                    Exit Sub
                End If
                Application.DoEvents()
            End If
            If CheckCancelProcess() Then Exit Sub

            m_CurrentStatus = "Building lookup table"
            Application.DoEvents()
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Building lookup table", "", "")
            ' Creates the MatchCheck table, which holds one row per input row, step and Id, and
            ' the MinMatchStep table, which holds the lowest step for each input row and Id pair.
            If Me.buildLookupTable(_mDbName, "MatchCheck", "MinMatchStep") = False Then
                _mError = True
                _mErrorMsg = "Cound not build lookup table"
                LoadDone = True
                Exit Sub
            End If
            If CheckCancelProcess() Then Exit Sub

            If _mPreIndex Then 'Build Indexes
                m_CurrentStatus = "Indexing lookup table"
                Application.DoEvents()
                DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Indexing lookup table", "", "")
                If Me.indexLookupTable(_mDbName, "MatchCheck", "MinMatchStep") = False Then
                    _mError = True
                    _mErrorMsg = "Cound not build lookup table index"
                    LoadDone = True
                    Exit Sub
                End If
            End If
            If CheckCancelProcess() Then Exit Sub

            m_CurrentStatus = "Populating the lookup table"
            Application.DoEvents()
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Populating the lookup table", "", "")
            ' Runs one INSERT per match step, so MatchCheck collects every step at which an input
            ' row met a Salesforce record.
            If Me.PopulateLookupTable(_mDbName) = False Then
                _mError = True
                _mErrorMsg = "Cound not build lookup table"
                LoadDone = True
                Exit Sub
            End If
            If CheckCancelProcess() Then Exit Sub

            If _mPreIndex = False Then 'Build Indexes
                m_CurrentStatus = "Indexing lookup table"
                Application.DoEvents()
                DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Indexing lookup table", "", "")
                If Me.indexLookupTable(_mDbName, "MatchCheck", "MinMatchStep") = False Then
                    _mError = True
                    _mErrorMsg = "Cound not build lookup table index"
                    LoadDone = True
                    Exit Sub
                End If
            End If
            If CheckCancelProcess() Then Exit Sub

            m_CurrentStatus = "Determining unique matches"
            Application.DoEvents()
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Determining unique matches", "", "")
            ' Marks in MatchCheck the earliest step at which each input row and Id pair matched.
            ' The unique-match export and the unique counts rely on this flag.
            If Me.populateFirstFindOnLookupTable(_mDbName) = False Then
                _mError = True
                _mErrorMsg = "Cound not find primary matches lookup table"
                LoadDone = True
                Exit Sub
            End If
            If CheckCancelProcess() Then Exit Sub

            m_CurrentStatus = "Determining match counts"
            Application.DoEvents()
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Determining match counts", "", "")
            ' Writes MatchCount and UniqueMatchCount into the input table. The non-match export
            ' selects rows where MatchCount is still 0.
            If Me.populateMatchCountsOnInputTable(_mDbName) = False Then
                _mError = True
                _mErrorMsg = "Cound not set match counts on lookup table"
                m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed
                LoadDone = True
                Exit Sub
            End If
            If CheckCancelProcess() Then Exit Sub

        Else

            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "BulkLoadTable", _mSfdcObject, "Bulk load failed.  Check output database or CSV file to see if all records loaded")
            StartupGlobals.DTGlobalLogFile.IncrementErrorCount()

            _mError = True
            _mErrorMsg = "Batch job failed. Check Salesforce Bulk Job Monitor"
            BulkJob.CloseJob()
            m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed
            LoadDone = True
            Exit Sub
        End If

        m_CurrentStatus = "Closing Bulk Job"
        Application.DoEvents()
        DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Closing Bulk Job", "", "")
        ' The job is closed before the exports because everything after this point reads only the
        ' local database and the input CSV.
        BulkJob.CloseJob()

        m_CurrentStatus = "Writing Export File(s)"
        Application.DoEvents()
        ' Single-match mode writes one output line per found match and can also write a separate
        ' file of unmatched input rows. Multi-match mode writes one line per input row, with the
        ' matches placed side by side.
        If _mInputScenario.SingleMatchPerLine Then
            loadSingleLinePerMatchExport(_mDbName, _mExportCSVFileName, Nothing)
            ' Spaces in the path are replaced with "~" in the message text.
            _mFinalMsg = "Found matches have been saved as file://" & _mExportCSVFileName.Replace(" ", "~")
            If _mInputScenario.SingleMatch_SaveFileNonMatches Then
                ' Builds the non-match file name from the export path: the same folder, the export
                ' base name with "_NonMatch" appended and a "csv" extension, made unique by
                ' GetUniqueFileName.
                Dim nonMatchFileName As String = util.GetUniqueFileName(System.IO.Path.GetDirectoryName(_mExportCSVFileName) + "\" + System.IO.Path.GetFileNameWithoutExtension(_mExportCSVFileName) + "_NonMatch", "csv", "")
                loadSingleLinePerMatchExportNonMatchFile(_mDbName, nonMatchFileName, Nothing)
                _mFinalMsg &= vbNewLine & vbNewLine & "Found NON matches have been saved as file://" & nonMatchFileName.Replace(" ", "~")
            End If
        Else
            loadMultiLinePerMatchExport(_mDbName, _mExportCSVFileName, Nothing)
            _mFinalMsg = "Found matches have been saved as file://" & _mExportCSVFileName.Replace(" ", "~")
        End If
        If CheckCancelProcess() Then Exit Sub
        ' loadMultiLinePerMatchExport and loadSingleLinePerMatchExportNonMatchFile report failure
        ' through _mError instead of a return value, so the flag is checked here. When it is set,
        ' the error text replaces the final message.
        If _mError Then
            _mFinalMsg = _mErrorMsg
            m_LoadStatus = DTConstants.BulkLoadTableStatus.Failed
            LoadDone = True
            Exit Sub
        End If
        m_CurrentStatus = "Done"
        m_LoadStatus = DTConstants.BulkLoadTableStatus.Success
        LoadDone = True
        DTGlobalLogFile.ForceWriteLog()
    End Sub

    ''' <summary>
    ''' Drops and recreates MatchCheck with the columns row index, step, 18-character Id and the
    ''' FirstFind bit. It then creates the MinMatchStep table with row index, Id and step. Both
    ''' tables are created empty, and their indexes are added separately by indexLookupTable.
    ''' </summary>
    Private Function buildLookupTable(dbFile As String, lookupTableName As String, MatchStepTableName As String) As Boolean
        Try
            Dim dda As IVistaDBDDA = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA()

            Dim datab As IVistaDBDatabase = dda.OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
            ' MatchCheck is dropped first so a rerun on the same database starts from an empty
            ' lookup table.
            datab.DropTable(lookupTableName)
            Dim schemaB As IVistaDBTableSchema = datab.NewTable(lookupTableName)
            schemaB.AddColumn("CRMfusion__Index", VistaDBType.Int)
            schemaB.AddColumn("MatchStep", VistaDBType.SmallInt)
            schemaB.AddColumn("Id", VistaDBType.NChar, 18)
            schemaB.AddColumn("FirstFind", VistaDBType.Bit)
            Dim tableB As IVistaDBTable = datab.CreateTable(schemaB, True, False)

            Dim schemaM As IVistaDBTableSchema = datab.NewTable(MatchStepTableName)
            schemaM.AddColumn("CRMfusion__Index", VistaDBType.Int)
            schemaM.AddColumn("Id", VistaDBType.NChar, 18)
            schemaM.AddColumn("MatchStep", VistaDBType.SmallInt)
            Dim tableM As IVistaDBTable = datab.CreateTable(schemaM, True, False)

            tableB.Close()
            tableB.Dispose()
            tableB = Nothing

            tableM.Close()
            tableM.Dispose()

            datab.Close()
            datab.Dispose()

        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Fail", "", ex.Message)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Adds a unique primary index on row index, step and Id to MatchCheck, so each triple can be
    ''' stored only once. It also adds secondary indexes that serve the grouping and joins in the
    ''' later queries. MinMatchStep gets a unique index on row index, Id and step.
    ''' </summary>
    Private Function indexLookupTable(dbFile As String, lookupTableName As String, stepTableName As String) As Boolean
        Try
            Dim dda As IVistaDBDDA = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA()

            Dim datab As IVistaDBDatabase = dda.OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)

            Dim tableI As IVistaDBTable = datab.OpenTable(lookupTableName, True, False)
            tableI.CreateIndex("PK_MatchCheck", "CRMfusion__Index;MatchStep;Id", True, True)
            tableI.CreateIndex("IX_3", "CRMfusion__Index;MatchStep", False, False)
            tableI.CreateIndex("IX_4", "Id;MatchStep", False, False)
            tableI.CreateIndex("IX_CRMfusionIndex", "CRMfusion__Index", False, False)
            Dim tableS As IVistaDBTable = datab.OpenTable(stepTableName, True, False)
            tableS.CreateIndex("PK_MinMatchStep", "CRMfusion__Index;Id;MatchStep", True, True)

            tableI.Close()
            tableI.Dispose()
            tableS.Close()
            tableS.Dispose()
            tableS = Nothing
            datab.Close()
            datab.Dispose()
            datab = Nothing


        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Fail", "", ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Uses a single connection for all steps. Step i adds every pairing of an input row with a
    ''' Salesforce row whose Step_i keys are equal. The status text names the step while it runs.
    ''' </summary>
    Private Function PopulateLookupTable(dbFile As String) As Boolean
        Dim connString As String = "Data Source='" & dbFile & "'"

        Try
            Using con As New VistaDBConnection(connString)
                con.Open()

                For i = 1 To _mInputScenario.MatchesCount
                    Using com As New VistaDBCommand
                        m_CurrentStatus = "Finding matches for Step:" & i.ToString
                        com.CommandText = Me.lookupTableBuildSql(_mSfdcObject, i)
                        com.Connection = con
                        com.ExecuteNonQuery()
                    End Using
                Next
            End Using

        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Fail", "", ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Example: for step 2 and object Contact, the SQL inserts rows of the form (row index, 2,
    ''' Contact.Id, False) from a join of the input key table to Contact on Step_2. The LEFT JOIN
    ''' combined with "Id Is Not Null" keeps only input rows that found a partner. Input rows whose
    ''' Step_2 is null never join, because NULL is never equal to any value. Each key starts with
    ''' its step number, for example "2@", so keys from different steps cannot collide.
    ''' </summary>
    Private Function lookupTableBuildSql(sfdcObj As String, stepNumber As Integer) As String
        Dim builderMain As New System.Text.StringBuilder
        builderMain.Append("INSERT INTO Matchcheck ( CRMfusion__Index, MatchStep, Id, FirstFind ) ")
        builderMain.Append("SELECT CRMfusionIndex.CRMfusion__Index, " & stepNumber.ToString & " AS MatchStep, " & sfdcObj & ".Id, False AS FirstFind ")
        builderMain.Append("FROM CRMfusionIndex LEFT JOIN " & sfdcObj & " ON CRMfusionIndex.Step_" & stepNumber.ToString & " = " & sfdcObj & ".Step_" & stepNumber.ToString & " ")
        builderMain.Append("WHERE(((" & sfdcObj & ".Id) Is Not Null))")

        Return builderMain.ToString
    End Function

    ''' <summary>
    ''' First records, for each input row and Id pair, the lowest step at which they matched. It
    ''' then sets FirstFind on the MatchCheck row at that step. Example: row 5 matched Id X at steps
    ''' 1 and 3 and Id Y at step 3. MinMatchStep gets (5,X,1) and (5,Y,3), and FirstFind becomes
    ''' true on (5,1,X) and (5,3,Y) but stays false on (5,3,X).
    ''' </summary>
    Private Function populateFirstFindOnLookupTable(dbFile As String) As Boolean
        Dim connString As String = "Data Source='" & dbFile & "'"

        Try
            Using con As New VistaDBConnection(connString)
                con.Open()

                Using com As New VistaDBCommand
                    com.CommandText = "INSERT INTO MinMatchStep SELECT CRMfusion__Index, Id, Min(MatchStep) AS MatchStep FROM MatchCheck GROUP BY Id, CRMfusion__Index ORDER BY CRMfusion__Index"
                    com.Connection = con
                    com.ExecuteNonQuery()
                End Using

                Using com As New VistaDBCommand
                    com.CommandText = "UPDATE MatchCheck SET MatchCheck.FirstFind = true FROM MatchCheck INNER JOIN MinMatchStep ON MatchCheck.CRMfusion__Index = MinMatchStep.CRMfusion__Index AND MatchCheck.MatchStep = MinMatchStep.MatchStep AND MatchCheck.Id = MinMatchStep.Id"
                    com.Connection = con
                    com.ExecuteNonQuery()
                End Using
            End Using

        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Fail", "", ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Counts the matches per input row and writes the totals into the input table. MatchCount
    ''' counts every MatchCheck row, and UniqueMatchCount counts only the FirstFind rows, which
    ''' equals the number of distinct Ids. In the example above, row 5 gets MatchCount 3 and
    ''' UniqueMatchCount 2. Rows with no match keep their default of 0.
    ''' </summary>
    Private Function populateMatchCountsOnInputTable(dbFile As String) As Boolean
        Dim datab As IVistaDBDatabase
        Dim vt As IVistaDBTable
        Dim CurrentRecordPosition As Integer = -1
        Dim connString As String = "Data Source='" & dbFile & "'"

        Try

            Dim dda As IVistaDBDDA = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA()
            datab = dda.OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
            vt = datab.OpenTable("CRMfusionIndex", False, False)
            ' The table cursor only moves forward. This works only if both the reader results and
            ' the table rows come in ascending row-index order.
            vt.First()

            Using con As New VistaDBConnection(connString)
                con.Open()

                Using com As New VistaDBCommand
                    com.CommandText = "SELECT CRMfusion__Index, Count(Id) MatchCount, Count(CASE FirstFind WHEN True THEN 1 ELSE NULL END) FirstFindCount "
                    com.CommandText &= "FROM MatchCheck "
                    com.CommandText &= "GROUP BY CRMfusion__Index "
                    com.CommandText &= "HAVING Count(Id) > 0 "
                    com.CommandText &= "ORDER BY CRMfusion__Index"
                    com.Connection = con
                    Using readerV As VistaDBDataReader = com.ExecuteReader()
                        While readerV.Read()

                            CurrentRecordPosition = CInt(readerV.Item("CRMfusion__Index"))
                            ' Skips input rows that have no group in the results, leaving their
                            ' counts at the default 0.
                            While Not CInt(vt.Get("CRMfusion__Index").Value).Equals(CurrentRecordPosition)
                                vt.Next()
                            End While

                            vt.PutInt64("MatchCount", CLng(readerV.Item("MatchCount")))
                            vt.PutInt64("UniqueMatchCount", CLng(readerV.Item("FirstFindCount")))
                            vt.Post()

                        End While

                        ' The references are set to Nothing after closing so that the Finally
                        ' block does not close them a second time.
                        vt.Close()
                        vt.Dispose()
                        vt = Nothing
                        datab.Close()
                        datab.Dispose()
                        datab = Nothing
                    End Using
                End Using
            End Using

        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Fail", "", ex.Message)
            Return False
        Finally
            If vt IsNot Nothing Then
                vt.Close()
                vt.Dispose()
            End If
            If datab IsNot Nothing Then
                datab.Close()
                datab.Dispose()
            End If
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Writes one output line per input row. Each line holds the original values, the two counts
    ''' and up to MultiMatch_NumberOfMatches match groups. It merges the query results, ordered by
    ''' row index, with a sequential read of the input CSV, and writes rows that have no results
    ''' with counts of "0". Failures set _mError and _mErrorMsg.
    ''' </summary>
    Public Sub loadMultiLinePerMatchExport(dbFile As String, outFile As String, Optional csvEncoding As Text.Encoding = Nothing)

        If IsNothing(csvEncoding) Then
            csvEncoding = System.Text.Encoding.Default
        End If

        ' Both positions start at -1. The CSV position is incremented before it is compared, and a
        ' previous row index of -1 makes the first result always start a new line.
        Dim currCsvRecord As Integer = -1
        Dim currDbRecord As Integer = -1
        Dim prevDbRecord As Integer = -1
        Dim currMatchNum As Integer = 1

        Dim connString As String = "Data Source='" & dbFile & "'"

        Dim reader As New CsvReader(_mInputCSVFile, _mInputCSVSep, _mInputCSVEncoding)

        Dim eofSfdName As Boolean
        Dim writer As CsvWriter
        Dim i As Integer
        Dim stepHash As New Hashtable
        Dim stepNumber As Integer
        Dim stepCol As String
        ' Maps each step number to its name for the MatchStepName column.
        For Each steptable In _mInputScenario.Matches
            stepHash.Add(steptable.StepNumber, steptable.StepName)
        Next

        Try
            reader.ReadHeaders()
            If _mInputScenario.MultiMatch_WriteAllMatchesFromFirstStep Then
                stepCol = getSQLStringForSingleMatchPerLineUniqueFromFirstMatch()
            Else
                stepCol = getSQLStringForSingleMatchPerLineAllUniqueMatches()
            End If


            writer = New CsvWriter(outFile, ","c, csvEncoding)
            For Each s As String In reader.Headers
                writer.Write(s)
            Next


            writer.Write("CRMfusionField_MatchCount")
            writer.Write("CRMfusionField_UniqueMatchCount")
            ' Example: with 2 matches and DisplayFields {Name}, the header gets
            ' Match_1_CRMfusion__MatchKey, Match_1_CRMfusion__MatchStep,
            ' Match_1_CRMfusion__MatchStepName, Match_1_Name, and then the same four columns for
            ' Match_2. No EndRecord follows. The header line is ended by the first EndRecord in
            ' the loop, or by the one after it when there are no results.
            For i = 1 To _mInputScenario.MultiMatch_NumberOfMatches
                writer.Write("Match_" & i.ToString & "_CRMfusion__MatchKey")
                writer.Write("Match_" & i.ToString & "_CRMfusion__MatchStep")
                writer.Write("Match_" & i.ToString & "_CRMfusion__MatchStepName")
                For Each colName In _mInputScenario.DisplayFields
                    writer.Write("Match_" & i.ToString & "_" & colName)
                Next
            Next

            eofSfdName = False
            Using con As New VistaDBConnection(connString)
                con.Open()
                Using com As New VistaDBCommand
                    com.CommandText = stepCol
                    com.CommandType = CommandType.Text
                    com.Connection = con
                    Using readerA As VistaDBDataReader = com.ExecuteReader()

                        While readerA.Read = True
                            currDbRecord = CInt(readerA("CRMfusion__Index"))

                            'Add rows to the export that have no match
                            If currDbRecord.Equals(prevDbRecord) = False Then
                                ' Ends the previous output line, which on the first pass is the
                                ' header line.
                                writer.EndRecord()
                                currMatchNum = 0
                                currCsvRecord += 1
                                'advance through output using the reader if necessary
                                'write non matches
                                eofSfdName = (Not reader.ReadRecord)
                                ' Example: if the first result has row index 3, the position
                                ' becomes 0 and record 0 is read. Records 0, 1 and 2 are written
                                ' as non-matches, and the loop stops with record 3 loaded and the
                                ' position at 3. Record 3 is then written with its counts.
                                While currCsvRecord < currDbRecord
                                    For Each s As String In reader.Values
                                        writer.Write(s)
                                    Next
                                    writer.Write("0") 'MatchCount
                                    writer.Write("0") 'UniqueMatchCount
                                    writer.EndRecord()
                                    eofSfdName = (Not reader.ReadRecord)
                                    currCsvRecord += 1
                                End While


                                For Each s As String In reader.Values
                                    writer.Write(s)
                                Next
                                writer.Write(CStr(readerA("MatchCount")))
                                writer.Write(CStr(readerA("UniqueMatchCount")))
                            End If

                            ' Match groups beyond the limit are dropped, but the counts already
                            ' written still show the full totals. currMatchNum is reset to 0 at
                            ' each new row, so N groups fit.
                            If currMatchNum < _mInputScenario.MultiMatch_NumberOfMatches Then
                                stepNumber = CInt(readerA("MatchStep"))
                                ' The match key written is the input row's own Step_n value for
                                ' the step that produced this match.
                                writer.Write(CStr(readerA("Step_" & stepNumber.ToString)))
                                writer.Write(stepNumber.ToString)
                                writer.Write(CStr(stepHash(stepNumber)))
                                For Each colName In _mInputScenario.DisplayFields
                                    writer.Write(CStr(readerA(colName)))
                                Next
                            End If

                            prevDbRecord = currDbRecord
                            currMatchNum += 1

                            ' IEEERemainder is 0 only for multiples of 100, so the status updates
                            ' on every hundredth row index.
                            If Math.IEEERemainder(currDbRecord, 100).Equals(0) Then
                                m_CurrentStatus = "Exporting found match: Row " & currDbRecord.ToString
                            End If


                        End While
                        writer.EndRecord()

                        ' If the last read had not yet reached the end of the file, this moves
                        ' past the last matched record. The loop then writes every remaining input
                        ' row as a non-match.
                        If eofSfdName = False Then eofSfdName = (Not reader.ReadRecord)
                        Do While Not eofSfdName
                            For Each s As String In reader.Values
                                writer.Write(s)
                            Next
                            writer.Write("0") 'MatchCount
                            writer.Write("0") 'UniqueMatchCount
                            writer.EndRecord()
                            eofSfdName = (Not reader.ReadRecord)
                        Loop

                    End Using
                End Using
            End Using
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Fail", "", ex.Message)
            _mError = True
            _mErrorMsg = "Could not write export file: " & ex.Message
        Finally
            If writer IsNot Nothing Then writer.Close()
            reader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes one output line per query result, so an input row with several matches appears
    ''' several times and input rows without a match are left out. The input CSV is advanced forward
    ''' to each result's row index. The query used depends on the scenario's single-match options.
    ''' </summary>
    Public Sub loadSingleLinePerMatchExport(dbFile As String, outFile As String, Optional csvEncoding As Text.Encoding = Nothing)

        If IsNothing(csvEncoding) Then
            csvEncoding = System.Text.Encoding.Default
        End If

        ' The position starts at 0 because record 0 is read before the loop. Example: results for
        ' rows 0, 0 and 4 write record 0 twice, then read four more records to reach record 4.
        Dim currCsvRecord As Integer = 0
        Dim currDbRecord As Integer = -1

        Dim connString As String = "Data Source='" & dbFile & "'"

        Dim reader As New CsvReader(_mInputCSVFile, _mInputCSVSep, _mInputCSVEncoding)

        Dim writer As CsvWriter
        Dim stepNumber As Integer
        Dim stepHash As New Hashtable
        Dim stepCol As String
        Dim currMatch As Integer = 1
        For Each steptable In _mInputScenario.Matches
            stepHash.Add(steptable.StepNumber, steptable.StepName)
        Next
        Try
            reader.ReadHeaders()
            If _mInputScenario.SingleMatch_OnlyWriteFirstMatch Then
                stepCol = getSQLStringForSingleMatchPerLineFirstMatchOnly()
            ElseIf _mInputScenario.SingleMatch_WriteAllMatchesFromFirstStep Then
                stepCol = getSQLStringForSingleMatchPerLineUniqueFromFirstMatch()
            Else
                stepCol = getSQLStringForSingleMatchPerLineAllUniqueMatches()
            End If

            writer = New CsvWriter(outFile, ","c, csvEncoding)
            For Each s As String In reader.Headers
                writer.Write(s)
            Next


            writer.Write("CRMfusionField_MatchCount")
            writer.Write("CRMfusionField_UniqueMatchCount")
            writer.Write("Match__CRMfusion__MatchKey")
            writer.Write("Match__CRMfusion__MatchStep")
            writer.Write("Match__CRMfusion__MatchStepName")
            For Each colName In _mInputScenario.DisplayFields
                writer.Write("Match__" & colName)
            Next
            writer.EndRecord()

            Using con As New VistaDBConnection(connString)
                con.Open()
                Using com As New VistaDBCommand
                    com.CommandText = stepCol
                    com.CommandType = CommandType.Text
                    com.Connection = con
                    Using readerA As VistaDBDataReader = com.ExecuteReader()

                        reader.ReadRecord()
                        While readerA.Read = True

                            currDbRecord = CInt(readerA("CRMfusion__Index"))
                            Do While currCsvRecord < currDbRecord
                                reader.ReadRecord()
                                currCsvRecord += 1
                            Loop

                            For Each s As String In reader.Values
                                writer.Write(s)
                            Next
                            writer.Write(CStr(readerA("MatchCount")))
                            writer.Write(CStr(readerA("UniqueMatchCount")))
                            stepNumber = CInt(readerA("MatchStep"))
                            writer.Write(CStr(readerA("Step_" & stepNumber.ToString)))
                            writer.Write(stepNumber.ToString)
                            writer.Write(CStr(stepHash(stepNumber)))
                            For Each colName In _mInputScenario.DisplayFields
                                writer.Write(CStr(readerA(colName)))
                            Next
                            writer.EndRecord()
                            ' Uses the count of written lines, not the row index, for progress.
                            If Math.IEEERemainder(currMatch, 100).Equals(0) Then
                                m_CurrentStatus = "Exporting found match: Row " & currMatch.ToString
                            End If
                            currMatch += 1

                        End While

                    End Using
                End Using
            End Using
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Fail", "", ex.Message)
        Finally
            If writer IsNot Nothing Then writer.Close()
            reader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Copies to outFile every input row whose MatchCount is still 0, with the original header. The
    ''' same forward-only CSV walk is used, so the selected row indexes must arrive in ascending
    ''' order.
    ''' </summary>
    Public Sub loadSingleLinePerMatchExportNonMatchFile(dbFile As String, outFile As String, Optional csvEncoding As Text.Encoding = Nothing)

        If IsNothing(csvEncoding) Then
            csvEncoding = System.Text.Encoding.Default
        End If

        Dim currCsvRecord As Integer = 0
        Dim currDbRecord As Integer = -1

        Dim connString As String = "Data Source='" & dbFile & "'"

        Dim reader As New CsvReader(_mInputCSVFile, _mInputCSVSep, _mInputCSVEncoding)

        Dim writer As CsvWriter

        Dim stepCol As String
        Dim itemNum As Integer = 1
        Try
            reader.ReadHeaders()
            stepCol = "select CRMfusion__Index from CRMfusionIndex where MatchCount = 0"

            writer = New CsvWriter(outFile, ","c, csvEncoding)
            writer.WriteRecord(reader.Headers)

            Using con As New VistaDBConnection(connString)
                con.Open()
                Using com As New VistaDBCommand
                    com.CommandText = stepCol
                    com.CommandType = CommandType.Text
                    com.Connection = con

                    Using readerA As VistaDBDataReader = com.ExecuteReader()

                        reader.ReadRecord()
                        While readerA.Read = True

                            currDbRecord = CInt(readerA("CRMfusion__Index"))
                            Do While currCsvRecord < currDbRecord
                                reader.ReadRecord()
                                currCsvRecord += 1
                            Loop

                            For Each s As String In reader.Values
                                writer.Write(s)
                            Next
                            writer.EndRecord()

                            If Math.IEEERemainder(itemNum, 100).Equals(0) Then
                                m_CurrentStatus = "Exporting non found match: Row " & itemNum.ToString
                            End If
                            itemNum += 1

                        End While

                    End Using
                End Using
            End Using
        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Fail", "", ex.Message)
            _mError = True
            _mErrorMsg = "Could not write non-match file: " & ex.Message
        Finally
            If writer IsNot Nothing Then writer.Close()
            reader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a query that returns exactly one row per matched input row. The inner query ms2 finds
    ''' the lowest step that matched, ms3 takes the smallest Id at that step, and the outer joins
    ''' add the input keys, counts and display fields. Example: X and Y matched at step 1 and Z at
    ''' step 2, so only Min(X,Y) is returned.
    ''' </summary>
    Private Function getSQLStringForSingleMatchPerLineFirstMatchOnly() As String
        Dim builderMain As New System.Text.StringBuilder
        builderMain.Append("SELECT CRMfusionIndex.CRMfusion__Index, ")
        For i = 1 To _mInputScenario.MatchesCount
            builderMain.Append("CRMfusionIndex.Step_" & i.ToString & ", ")
        Next

        builderMain.Append("CRMfusionIndex.MatchCount, CRMfusionIndex.UniqueMatchCount, MatchCheck.MatchStep, ")
        For Each colName In _mInputScenario.DisplayFields
            builderMain.Append(_mSfdcObject & "." & colName & ", ")
        Next
        ' Removes the trailing ", " left by the column loop, or the one after MatchStep when there
        ' are no display fields.
        builderMain.Length -= 2
        builderMain.Append(" ")

        builderMain.Append("FROM (SELECT MatchCheck.CRMfusion__Index, MatchCheck.MatchStep, Min(MatchCheck.Id) as FirstId ")
        builderMain.Append("FROM (SELECT CRMfusion__Index, Min(MatchStep) as MinMatchStep FROM MatchCheck GROUP BY CRMfusion__Index) AS ms2 ")
        builderMain.Append("INNER JOIN MatchCheck ON MatchCheck.CRMfusion__Index = ms2.CRMfusion__Index AND MatchCheck.MatchStep = ms2.MinMatchStep ")
        builderMain.Append("GROUP BY MatchCheck.CRMfusion__Index, MatchCheck.MatchStep) AS ms3 ")
        builderMain.Append("INNER JOIN MatchCheck ON MatchCheck.CRMfusion__Index = ms3.CRMfusion__Index AND MatchCheck.MatchStep = ms3.MatchStep AND MatchCheck.Id = ms3.FirstId ")
        builderMain.Append("INNER JOIN CRMfusionIndex ON MatchCheck.CRMfusion__Index = CRMfusionIndex.CRMfusion__Index ")
        builderMain.Append("INNER JOIN " + _mSfdcObject & " ON MatchCheck.Id = " & _mSfdcObject & ".Id ORDER BY CRMfusionIndex.CRMfusion__Index ASC;")


        Return builderMain.ToString

    End Function

    ''' <summary>
    ''' Builds a two-statement batch. It first fills a table variable with the lowest matching step
    ''' for each input row, then selects every MatchCheck row at that step. Example: X and Y at step
    ''' 1 and Z at step 2 return X and Y. The reader sees the results of the final SELECT.
    ''' </summary>
    Private Function getSQLStringForSingleMatchPerLineUniqueFromFirstMatch() As String
        Dim builderMain As New System.Text.StringBuilder

        builderMain.AppendLine("DECLARE @MinMatchStep TABLE (CRMfusion__Index BigInt, MinMatchStep Int )")
        builderMain.AppendLine()
        builderMain.AppendLine("INSERT INTO @MinMatchStep (CRMfusion__Index, MinMatchStep) SELECT CRMfusion__Index, Min(MatchStep) as MinMatchStep FROM MatchCheck GROUP BY CRMfusion__Index;")
        builderMain.AppendLine()

        builderMain.Append("SELECT CRMfusionIndex.CRMfusion__Index, ")
        For i = 1 To _mInputScenario.MatchesCount
            builderMain.Append("CRMfusionIndex.Step_" & i.ToString & ", ")
        Next

        builderMain.Append("CRMfusionIndex.MatchCount, CRMfusionIndex.UniqueMatchCount, MatchCheck.MatchStep, ")
        For Each colName In _mInputScenario.DisplayFields
            builderMain.Append(_mSfdcObject & "." & colName & ", ")
        Next
        builderMain.Length -= 2
        builderMain.Append(" ")

        builderMain.AppendLine("FROM CRMfusionIndex")
        builderMain.AppendLine("INNER JOIN @MinMatchStep MS2 ON MS2.CRMfusion__Index = CRMfusionIndex.CRMfusion__Index ")
        builderMain.AppendLine("INNER JOIN MatchCheck ON MatchCheck.CRMfusion__Index = ms2.CRMfusion__Index AND MatchCheck.MatchStep = ms2.MinMatchStep ")
        builderMain.AppendLine("INNER JOIN " + _mSfdcObject & " ON MatchCheck.Id = " & _mSfdcObject & ".Id ORDER BY CRMfusionIndex.CRMfusion__Index ASC;")


        Return builderMain.ToString

    End Function

    ''' <summary>
    ''' Selects only the rows with FirstFind set, so each distinct Id appears once per input row, at
    ''' its lowest step. Example: X at steps 1 and 3, Y at 1 and Z at 2 return X@1, Y@1 and Z@2.
    ''' </summary>
    Private Function getSQLStringForSingleMatchPerLineAllUniqueMatches() As String
        Dim builderMain As New System.Text.StringBuilder
        builderMain.Append("SELECT CRMfusionIndex.CRMfusion__Index, ")
        For i = 1 To _mInputScenario.MatchesCount
            builderMain.Append("CRMfusionIndex.Step_" & i.ToString & ", ")
        Next

        builderMain.Append("CRMfusionIndex.MatchCount, CRMfusionIndex.UniqueMatchCount, MatchCheck.MatchStep, ")
        For Each colName In _mInputScenario.DisplayFields
            builderMain.Append(_mSfdcObject & "." & colName & ", ")
        Next
        builderMain.Length -= 2
        builderMain.Append(" ")

        builderMain.Append("FROM MatchCheck INNER JOIN CRMfusionIndex ON MatchCheck.CRMfusion__Index = CRMfusionIndex.CRMfusion__Index INNER JOIN ")
        builderMain.Append(_mSfdcObject & " ")
        builderMain.Append("ON MatchCheck.Id = ")
        builderMain.Append(_mSfdcObject & ".Id ")
        builderMain.Append("WHERE MatchCheck.FirstFind = true ")
        builderMain.Append("ORDER BY CRMfusionIndex.CRMfusion__Index ASC;")


        Return builderMain.ToString

    End Function

#Region "Create"
    ''' <summary>
    ''' Creates the database file using the page size from DefaultVistaDbPageSize. On failure the
    ''' exception text is kept in _mErrorMsg and logged.
    ''' </summary>
    Public Function BuildDb(ByVal dbFileName As String) As Boolean
        Try
            Dim dda As IVistaDBDDA = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA()
            Dim datab As IVistaDBDatabase = dda.CreateDatabase(dbFileName, True, Nothing, StartupGlobals.DTGlobalPrims.DefaultVistaDbPageSize, 0, False)
            datab.Close()
            datab.Dispose()
            dda.Dispose()
        Catch ex As Exception
            _mErrorMsg = ex.Message
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Fail", "", ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Recreates the input key table with the row-index column, Step_1 to Step_numberOfSteps sized
    ''' by each step's KeyLength, and the two count columns. The count columns default to 0, which
    ''' is what lets unmatched rows be found by MatchCount = 0. numberOfSteps must not exceed the
    ''' number of entries in Matches.
    ''' </summary>
    Public Function CreateInputIndexVistaTable(ByVal dbFile As String, ByVal newTableName As String, ByVal numberOfSteps As Integer) As Boolean
        Try

            Dim dda As IVistaDBDDA = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA()
            Dim datab As IVistaDBDatabase = dda.OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
            datab.DropTable(newTableName)
            Dim schema As IVistaDBTableSchema = datab.NewTable(newTableName)


            schema.AddColumn("CRMfusion__Index", VistaDBType.Int)
            For i As Integer = 1 To numberOfSteps
                schema.AddColumn("Step_" & i.ToString, VistaDBType.NVarChar, _mInputScenario.Matches(i - 1).KeyLength)
            Next

            schema.AddColumn("MatchCount", VistaDBType.Int)
            schema.AddColumn("UniqueMatchCount", VistaDBType.Int)
            schema.DefineDefaultValue("MatchCount", "0", False, "Set to 0")
            schema.DefineDefaultValue("UniqueMatchCount", "0", False, "Set to 0")


            Dim newTable As IVistaDBTable = datab.CreateTable(schema, True, False)


            newTable.Close()
            newTable.Dispose()
            datab.Close()
            datab.Dispose()
            datab = Nothing

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Adds a unique index on the row-index column, one index per Step_n column for the lookup
    ''' joins, and an index on MatchCount that serves the non-match query.
    ''' </summary>
    Private Function IndexKeyFieldsInputData(ByVal dbFile As String, ByVal inputTableName As String) As Boolean
        Try
            Dim dda As IVistaDBDDA = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA()
            Dim datab As IVistaDBDatabase = dda.OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)

            Dim inTableI As IVistaDBTable = datab.OpenTable(inputTableName, True, False)
            m_CurrentStatus = "Building primary index on input data"
            inTableI.CreateIndex("PK_CRMfusionIndex", "CRMfusion__Index", True, True)

            m_CurrentStatus = "Building key field indexes on input data"
            For i As Integer = 1 To _mInputScenario.MatchesCount
                inTableI.CreateIndex("IX_CRMfusionIndexStep" & i.ToString, "Step_" & i.ToString, False, False)
            Next
            m_CurrentStatus = "Building index on found matches"
            inTableI.CreateIndex("IX_Matches", "MatchCount", False, False)

            inTableI.Close()
            inTableI.Dispose()
            inTableI = Nothing
            datab.Close()
            datab.Dispose()
            datab = Nothing

        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Fail", "", ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Opens the table named by _mSfdcObject. It adds a unique index on Id and an index on each
    ''' Step_n column, so each step's join in lookupTableBuildSql can seek by key.
    ''' </summary>
    Private Function IndexKeyFieldsSfdcData(ByVal dbFile As String, ByVal inputTableName As String) As Boolean
        Try
            Dim dda As IVistaDBDDA = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA()
            Dim datab As IVistaDBDatabase = dda.OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)


            Dim inTableI As IVistaDBTable = datab.OpenTable(_mSfdcObject, True, False)
            m_CurrentStatus = "Building primary index on Salesforce data"
            inTableI.CreateIndex("PK_InputData", "Id", True, True)

            For i As Integer = 1 To _mInputScenario.MatchesCount
                m_CurrentStatus = "Building key field indexes on Salesforce data for: Step " & i.ToString
                inTableI.CreateIndex("IX_Step" & i.ToString, "Step_" & i.ToString, False, False)
            Next

            inTableI.Close()
            inTableI.Dispose()
            inTableI = Nothing
            datab.Close()
            datab.Dispose()
            datab = Nothing

            GC.Collect()

        Catch ex As Exception
            DTGlobalLogFile.QuickWriteLogEntry("FindID's Bulk", "Fail", "", ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns the total number of field mappings across all steps, which equals the number of key
    ''' tasks started per record. Example: step 1 maps 2 fields and step 2 maps 1, so the result is
    ''' 3.
    ''' </summary>
    Private Function getMaxSteps() As Integer
        Dim iSteps As Integer = 0
        For Each aStep In Me._mInputScenario.Matches
            iSteps += aStep.MatchDataSet.Tables(aStep.objectType).Rows.Count
        Next
        Return iSteps
    End Function

    ''' <summary>
    ''' Reads the downloaded bulk CSV and, for each record, computes every field-level key in
    ''' parallel. It joins the field keys into one key per step and stores the record in tableName
    ''' only if some step key also occurs in the input data. It returns False on cancel or
    ''' exception, and sets the error fields only on exception.
    ''' </summary>
    Private Function PopulateSfdcDownloadDataPar(dbFile As String, tableName As String)
        Dim sResult As String = String.Empty
        Dim sFidKeyValue As String = String.Empty
        Dim strXMsg As String = String.Empty
        Dim currentRecord As Integer = 1
        Dim parArray(_mInputScenario.MatchesCount - 1) As String
        Dim iNumberOfSteps As Integer = getMaxSteps()
        ' One AlvoRix_keymatch object per mapping. The objects are reused for every record, which
        ' is possible only because Task.WaitAll finishes all tasks before the next record
        ' overwrites them.
        Dim parList(iNumberOfSteps - 1) As FentaLio.AlvoRix_keymatch
        Dim stepFound As Integer
        For i As Integer = 0 To iNumberOfSteps - 1
            parList(i) = New AlvoRix_keymatch(StartupGlobals.DTGlobalFiles.BaseDirReplaceList)
        Next
        Dim tasks As New List(Of Task(Of AlvoRix_keymatch))
        Dim objC As AlvoRix_keymatch
        Dim newTask As Task(Of AlvoRix_keymatch)

        Dim totalSfdcRecords As Integer = BulkJob.JobDetails.numberRecordsProcessed

        Dim reader As New CsvReader(BulkCsvName)
        ' Field lookups by name ignore case, so mapping names match the CSV headers whatever their
        ' case.
        reader.Settings.CaseSensitive = False
        reader.ReadHeaders()


        m_CurrentStatus = "Building Search Index Hash"
        ' Loads every non-null input key into memory, so the check for each downloaded record does
        ' not need a database query.
        Dim idxHash As HashSet(Of String) = getHashSetIndex(dbFile, _mInputScenario.MatchesCount)


        Try

            Using datab As IVistaDBDatabase = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA().OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
                Using inTable As IVistaDBTable = datab.OpenTable(tableName, True, False)

                    While reader.ReadRecord

                        'Runs two loops.
                        'This loop pre-cycles through the matching steps and places the step data into a par that creates keys in mothe IO thread.
                        tasks.Clear()
                        ' Here stepFound counts mappings and indexes parList. After the tasks
                        ' finish, it is reused to hold the step number.
                        stepFound = 0
                        For Each aStep In Me._mInputScenario.Matches
                            sResult = String.Empty

                            For Each row As DataRow In aStep.MatchDataSet.Tables(aStep.objectType).Rows
                                strXMsg = CStr(row.Item("MatchField"))
                                ' The Salesforce side reads the MatchField column, while the input
                                ' side uses FromField from the same mapping row.
                                sFidKeyValue = CStr(reader.Item(row.Item("MatchField")))
                                objC = parList(stepFound)
                                objC.par_KeyStep = aStep.StepNumber
                                objC.par_InputValue = sFidKeyValue
                                objC.par_MatchType = CStr(row.Item("MappingType"))
                                objC.par_Transpose = CBool(row.Item("Transpose"))
                                objC.par_Fuzzy = CBool(row.Item("Fuzzy"))
                                objC.par_AlphaClean = CBool(row.Item("AlphaClean"))
                                objC.par_RegExText = CStr(row.Item("RegEx"))
                                objC.par_ResultValue = ""

                                ' Each task runs GenerateMapValueExtended on its own object. The
                                ' task's Result is that object, which carries par_KeyStep and
                                ' par_ResultValue back.
                                newTask = Task(Of AlvoRix_keymatch).Factory.StartNew(AddressOf objC.GenerateMapValueExtended)
                                tasks.Add(newTask)
                                stepFound += 1
                            Next
                        Next

                        'Wait for the par tasks to complete
                        Task.WaitAll(tasks.ToArray)

                        'Add par tasks to the key(s)
                        stepFound = 1
                        sResult = ""
                        ' Tasks are in mapping order, grouped by step, and the step number is used
                        ' as the parArray index, so steps must be numbered 1 to n. Example: step 1
                        ' gives "ab" and "cd" and step 2 gives "ef", producing "1@ab_cd_" and
                        ' "2@ef_".
                        For Each objT In tasks
                            If objT.Result.par_KeyStep.Equals(stepFound) = False Then
                                parArray(stepFound - 1) = stepFound.ToString & "@" & sResult
                                sResult = ""
                            End If
                            sResult = sResult & objT.Result.par_ResultValue & "_"
                            stepFound = objT.Result.par_KeyStep
                        Next
                        parArray(stepFound - 1) = stepFound.ToString & "@" & sResult

                        'Build additional records if necessary
                        If keyExistsInInputData3(idxHash, parArray) Then
                            PopulateVistaRecordSet(reader, inTable, parArray)
                        End If

                        ' Every 1000 records the status is updated and cancel is checked.
                        If Math.IEEERemainder(currentRecord, 1000).Equals(0) Then
                            m_CurrentStatus = "Keying sfdc data: Row " & currentRecord.ToString & " of " & totalSfdcRecords.ToString
                            If CheckCancelProcess() Then Return False
                        End If

                        currentRecord += 1

                    End While

                End Using
            End Using
            parList = Nothing
            objC = Nothing
            GC.Collect()

        Catch ex As Exception
            _mError = True
            _mErrorMsg = "Key creation failed msg: " & ex.Message
            Return False
        Finally
            reader.Close()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reads all Step_n columns of the input key table into one set. Null columns, which hold blank
    ''' keys, are skipped. Keys from different steps share the set but stay distinct through their
    ''' "n@" prefix. On any exception it returns Nothing.
    ''' </summary>
    Private Function getHashSetIndex(dbFile As String, numberOfSteps As Integer) As HashSet(Of String)
        'Instantiate search hash and deliberately ignore collection exceptions.
        Dim connString As String = "Data Source='" & dbFile & "'"
        Dim sql As New System.Text.StringBuilder

        Dim idxHash As New HashSet(Of String)

        Try
            sql.Append("SELECT ")
            For i = 1 To numberOfSteps
                sql.Append("Step_" & i.ToString & ",")
            Next
            sql.Length -= 1
            sql.Append(" FROM CRMfusionIndex")

            Using con As New VistaDBConnection(connString)
                con.Open()
                Using com As New VistaDBCommand
                    com.CommandText = sql.ToString
                    com.CommandType = CommandType.Text
                    com.Connection = con
                    Using readerV As VistaDBDataReader = com.ExecuteReader()
                        While readerV.Read = True
                            ' Column ordinal i in the SELECT is Step_(i+1).
                            For i As Integer = 0 To numberOfSteps - 1
                                If Not readerV.IsDBNull(i) AndAlso Not idxHash.Contains(readerV.GetString(i)) Then
                                    idxHash.Add(readerV.GetString(i))
                                End If

                            Next
                        End While
                    End Using
                End Using
            End Using

            Return idxHash

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns True as soon as any step key is found in the set. Example: keys {"1@ab_", "2@ef_"}
    ''' with only "2@ef_" in the set return True.
    ''' </summary>
    Private Function keyExistsInInputData3(ByRef searchHash As HashSet(Of String), ByRef keyArray As String()) As Boolean
        'Check if a match key for any step exists, if it doesn't exists no need to add the record to the database
        For i As Integer = 1 To keyArray.Length
            If searchHash.Contains(keyArray(i - 1)) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Inserts one row and copies each mapped field, converting the text with Convert.ChangeType to
    ''' the field's target type. Empty strings and values that fail to convert leave the column
    ''' unset. The step keys then fill Step_1 to Step_n. An exception anywhere leaves the row out
    ''' without any report.
    ''' </summary>
    Private Sub PopulateVistaRecordSet(ByRef reader As CsvReader, ByRef inTable As IVistaDBTable, ByVal KeyData As String())
        Try

            inTable.Insert()
            Dim sfdcValue As String
            Dim temtRow As IVistaDBRow = inTable.CurrentRow


            For Each fl In FieldMappingData
                sfdcValue = reader.Item(fl.FieldName)

                If sfdcValue.Length > 0 Then
                    Try
                        temtRow.Item(fl.FieldName).Value = Convert.ChangeType(sfdcValue, fl.convertToType)
                    Catch
                    End Try
                End If

            Next
            For j As Integer = 1 To KeyData.Length
                temtRow.Item("Step_" & j).Value = KeyData(j - 1)
            Next

            inTable.CurrentRow = temtRow
            inTable.Post()

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reads the input CSV and inserts one row per record, storing the record's zero-based position
    ''' as the row index. Step keys are computed in parallel the same way as for the downloaded
    ''' data. A step key equal to that step's BlankKeys entry is not stored, so blank keys stay null
    ''' and never join. It returns False on cancel or exception.
    ''' </summary>
    Public Function PopulateInputIndexVistaTablePar(dbFile As String, tableName As String)
        Dim datab As IVistaDBDatabase
        Dim inTable As IVistaDBTable
        Dim sResult As String = String.Empty
        Dim strXMsg As String = String.Empty
        Dim stepFound As Integer = 1
        Dim parArray(_mInputScenario.MatchesCount - 1) As String
        Dim iNumberOfSteps As Integer = getMaxSteps()
        Dim parList(iNumberOfSteps - 1) As FentaLio.AlvoRix_keymatch
        For i As Integer = 0 To iNumberOfSteps - 1
            parList(i) = New AlvoRix_keymatch(StartupGlobals.DTGlobalFiles.BaseDirReplaceList)
        Next
        Dim tasks As New List(Of Task(Of AlvoRix_keymatch))
        Dim objC As AlvoRix_keymatch
        Dim newTask As Task(Of AlvoRix_keymatch)

        Dim sMatchValue As String = String.Empty
        Dim sMatchHold As String = String.Empty
        Dim rxdInput As CsvReader = Nothing
        Try
            datab = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA().OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
            inTable = datab.OpenTable(tableName, True, False)
            rxdInput = New CsvReader(_mInputCSVFile, _mInputCSVSep, _mInputCSVEncoding)

            rxdInput.Settings.CaseSensitive = False
            rxdInput.ReadHeaders()
            Dim currKey As Integer = 0
            Dim sFidKeyValue As String = String.Empty
            While rxdInput.ReadRecord

                inTable.Insert()
                ' The stored position is the zero-based data-record number, which the export
                ' methods use to find the same CSV record again.
                inTable.PutInt64("CRMfusion__Index", currKey) 'This is a hack.  Need a better way to do this on inbound adds

                'Runs two loops.
                'This loop precycles through the matching steps and places the step data into a par that creates keys in the mothe IO thread.
                tasks.Clear()
                stepFound = 0
                For Each aStep In Me._mInputScenario.Matches
                    sResult = String.Empty

                    For Each row As DataRow In aStep.MatchDataSet.Tables(aStep.objectType).Rows
                        strXMsg = CStr(row.Item("FromField"))
                        sFidKeyValue = CStr(rxdInput.Item(row.Item("FromField")))
                        objC = parList(stepFound)
                        objC.par_KeyStep = aStep.StepNumber
                        objC.par_InputValue = sFidKeyValue
                        objC.par_MatchType = CStr(row.Item("MappingType"))
                        objC.par_Transpose = CBool(row.Item("Transpose"))
                        objC.par_Fuzzy = CBool(row.Item("Fuzzy"))
                        objC.par_AlphaClean = CBool(row.Item("AlphaClean"))
                        objC.par_RegExText = CStr(row.Item("RegEx"))
                        objC.par_ResultValue = ""
                        ' par_BlankReturn and par_MatchBlank are set only on this input side, not
                        ' in PopulateSfdcDownloadDataPar.
                        objC.par_BlankReturn = "XXXXXX"
                        objC.par_MatchBlank = CBool(row.Item("MatchBlank"))

                        newTask = Task(Of AlvoRix_keymatch).Factory.StartNew(AddressOf objC.GenerateMapValueExtended)
                        tasks.Add(newTask)
                        stepFound += 1
                    Next
                Next

                'Wait for the par tasks to complete
                Task.WaitAll(tasks.ToArray)

                'Add par tasks to the key(s)
                stepFound = 1
                sResult = ""
                For Each objT In tasks
                    If objT.Result.par_KeyStep.Equals(stepFound) = False Then
                        parArray(stepFound - 1) = stepFound.ToString & "@" & sResult
                        sResult = ""
                    End If
                    sResult = sResult & objT.Result.par_ResultValue & "_"
                    stepFound = objT.Result.par_KeyStep
                Next
                parArray(stepFound - 1) = stepFound.ToString & "@" & sResult


                For f As Integer = 1 To parArray.Length
                    ' The comparison is per step position, so BlankKeys must hold one entry for
                    ' each step.
                    If parArray(f - 1).Equals(_mInputScenario.BlankKeys(f - 1)) = False Then
                        inTable.PutString("Step_" & f.ToString, parArray(f - 1))
                    End If
                Next

                inTable.Post()

                currKey += 1
                If Math.IEEERemainder(currKey, 1000).Equals(0) Then
                    m_CurrentStatus = "Indexing input data: Row " & currKey
                    ' On cancel, the table and database are closed here and set to Nothing, so the
                    ' Finally block closes only the CSV reader.
                    If CheckCancelProcess() Then
                        inTable.Close()
                        inTable.Dispose()
                        inTable = Nothing
                        datab.Close()
                        datab.Dispose()
                        datab = Nothing
                        Return False
                    End If
                End If
            End While

            inTable.Close()
            inTable.Dispose()
            inTable = Nothing
            datab.Close()
            datab.Dispose()
            datab = Nothing

        Catch ex As Exception
            _mError = True
            _mErrorMsg = "Key creation failed msg: " & ex.Message
            Return False
        Finally
            If rxdInput IsNot Nothing Then rxdInput.Close()
            If inTable IsNot Nothing Then
                inTable.Close()
                inTable.Dispose()
            End If
            If datab IsNot Nothing Then
                datab.Close()
                datab.Dispose()
            End If
        End Try
        Return True
    End Function

    ''' <summary>
    ''' A sequential version of the input keying. It calls getMapValueExtended directly, with
    ''' FirstLetters, instead of using tasks. Every step key is stored, including blank ones, and
    ''' the status updates every 100 rows.
    ''' </summary>
    Public Function PopulateInputIndexVistaTable(ByVal dbFile As String, ByVal tableName As String)
        Try
            Dim dda As IVistaDBDDA = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA()
            Dim datab As IVistaDBDatabase = dda.OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
            Dim inTable As IVistaDBTable = datab.OpenTable(tableName, True, False)

            Dim rxdInput As New CsvReader(_mInputCSVFile, _mInputCSVSep, _mInputCSVEncoding)

            rxdInput.Settings.CaseSensitive = False
            rxdInput.ReadHeaders()
            Dim currKey As Integer = 0
            Dim keyDat As String = String.Empty
            Dim sFidKeyX As String = String.Empty
            While rxdInput.ReadRecord
                inTable.Insert()
                inTable.PutInt64("CRMfusion__Index", currKey) 'This is a hack.  Need a better way to do this on inbound adds
                For Each aStep In Me._mInputScenario.Matches
                    keyDat = String.Empty
                    For Each row As DataRow In aStep.MatchDataSet.Tables(aStep.objectType).Rows
                        sFidKeyX = StartupGlobals.DTGlobalFentaLio.getMapValueExtended(rxdInput.Item(row.Item("FromField")), CStr(row.Item("MappingType")), CBool(row.Item("Transpose")), CBool(row.Item("Fuzzy")), CBool(row.Item("AlphaClean")), CInt(row.Item("FirstLetters")), "", CStr(row.Item("RegEx")))
                        keyDat = keyDat & sFidKeyX & "_"
                    Next
                    ' Writes the column named by each step's StepNumber, so the key prefix and the
                    ' column always agree.
                    inTable.PutString("Step_" & aStep.StepNumber.ToString, aStep.StepNumber.ToString & "@" & keyDat)
                Next
                inTable.Post()
                currKey += 1
                If Math.IEEERemainder(currKey, 100).Equals(0) Then
                    m_CurrentStatus = "Indexing input data: Row " & currKey
                End If
            End While
            inTable.Close()
            inTable.Dispose()
            inTable = Nothing
            datab.Close()
            datab.Dispose()
            datab = Nothing


        Catch ex As Exception
            _mError = True
            _mErrorMsg = "Key creation failed msg: " & ex.Message
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Recreates the storage table with one column per queried field, using the type from
    ''' VistaDbUtil.VistaTypeConversion. Text fields of 8192 or more characters become NText. Other
    ''' text fields with a known positive length are sized to it, for example 255 gives
    ''' NVarChar(255). The Step_n columns get the same sizes as in the input key table.
    ''' </summary>
    Public Function AddVistaTableFromColumns(ByVal dbFile As String, ByVal TableName As String, ByVal fieldList() As String, ByVal typeList() As Integer) As Boolean
        Try
            Dim dda As IVistaDBDDA = VistaDB.DDA.VistaDBEngine.Connections.OpenDDA()
            Dim datab As IVistaDBDatabase = dda.OpenDatabase(dbFile, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
            datab.DropTable(TableName)
            Dim schema As IVistaDBTableSchema = datab.NewTable(TableName)
            Dim VistaType As VistaDBType
            Dim fieldlength As Integer() = util.getFieldLengths(TableName, fieldList)
            For z = 0 To fieldList.Length - 1
                VistaType = VistaDbUtil.VistaTypeConversion(CType(typeList(z), salesforce.Sforce.soapType))
                If VistaType = VistaDBType.NVarChar And fieldlength(z) >= 8192 Then
                    VistaType = VistaDBType.NText
                End If
                If VistaType = VistaDBType.NVarChar And fieldlength(z) > 0 Then
                    schema.AddColumn(fieldList(z), VistaType, fieldlength(z))
                Else
                    schema.AddColumn(fieldList(z), VistaType)
                End If
                schema.DefineColumnAttributes(fieldList(z), True, False, False, False, fieldList(z), Nothing)
            Next
            For i As Integer = 1 To _mInputScenario.MatchesCount
                schema.AddColumn("Step_" & i.ToString, VistaDBType.NVarChar, _mInputScenario.Matches(i - 1).KeyLength)
            Next
            Dim newTable As IVistaDBTable = datab.CreateTable(schema, True, False)
            newTable.Close()
            newTable.Dispose()
            datab.Close()
            datab.Dispose()
            datab = Nothing
        Catch ex As Exception
            _mError = True
            _mErrorMsg = ex.Message
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Maps a SOAP field type to the .NET type used for conversion: boolean to Boolean, date,
    ''' dateTime and time to Date, double to Double, int to Long, and every other type to String.
    ''' </summary>
    Public Function VistaToSystemType(ByVal intype As salesforce.Sforce.soapType) As System.Type
        Select Case intype
            Case salesforce.Sforce.soapType.xsdboolean
                Return GetType(Boolean)
            Case salesforce.Sforce.soapType.xsddate, salesforce.Sforce.soapType.xsddateTime, salesforce.Sforce.soapType.xsdtime
                Return GetType(Date)
            Case salesforce.Sforce.soapType.xsddouble
                Return GetType(Double)
            Case salesforce.Sforce.soapType.xsdint
                Return GetType(Long)
            Case Else
                Return GetType(String)
        End Select
    End Function

#End Region

End Class

' Reads the chosen range of source rows and maps and transforms each row into one CSV line whose
' columns follow the mapping order. It then streams those lines into a bulk job as a series of
' batches. After checks on the mapping, the key and the optional restore data, it creates the job
' and loops over the rows. Whenever a row-count or byte limit is reached, the in-memory CSV is
' sent as a batch, and whatever is left is sent after the loop. For objects found in
' _mExportObjectDic, other than deletes, each body value becomes an entry in an in-memory zip
' archive, and the CSV is added to that archive as request.txt before sending. Two temp-file CSVs
' keep every source row read and every row written, rows that end up blank are recorded by ordinal
' in _IgnoredBlankEntryHash, and result handling is left to the timers started at the very end.
Imports DataStreams.Csv
Imports System.Text
Imports System.IO
Imports System.IO.Compression

Partial Public Class MassEffectNew
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Runs the whole bulk pass in one call on the UI thread, keeping the form responsive through
    ''' repeated Application.DoEvents calls. Every early exit closes whichever readers and writers
    ''' are already open and puts the buttons back, so no half-built job or open temp file is left
    ''' behind.
    ''' </summary>
    Private Sub BulkCreateCsvFile()
        'this is a HUGE change from the old Bulk
        'we are making a single csv file here and forgetting about
        'the appended header column.  our new csv file is the order of the mapping
        Dim nModList As DTdataStore.MassEffectMatchCollection = Nothing
        Dim masterNode As LidorSystems.IntegralUI.Lists.TreeNode
        Dim cUpdateType As String = ""
        Dim cObjectName As String
        Dim cObjectKeyPrfx As String
        Dim skipField As Boolean
        Dim sSaveString As String
        Dim startLength As Integer = 0
        Dim endLength As Integer = 0
        Dim counter As Integer = 0
        Dim fileStrings() As String
        Dim dataStrings() As String

        ' Row limit per batch, taken from the form; both the zip path and the plain CSV path send
        ' a batch once this many rows are pending.
        Dim maxBatchSize As Integer = IntegerUpDownBulkSize.Value
        ' Byte ceiling on the in-memory CSV for plain (non-zip) batches, checked against
        ' smMemstream.Length before each row.
        Dim maxBatchSizeBadCsv As Integer = 9000000
        ' Zip-path ceiling on the summed raw sizes of body files in one batch, tracked in
        ' currentCsvByteSize.
        Dim maxBatchMaxSizeData As Integer = 19922944
        ' Zip-path ceiling on the size of the zip archive being built, tracked in
        ' currentBodyByteSize.
        Dim maxBatchMaxSizeBodyData As Integer = 9961472
        Dim currentBatchCount As Integer = 0
        ' Ordinal of the next batch, used only in status text and log entries; it starts at 1 and
        ' grows after each send.
        Dim batchCount As Integer = 1
        Dim massEffectWriter As CsvWriter
        Dim smMemstream As New MemoryStream
        Dim skippedCount As Integer = 0
        Dim bulkBatch As SfdcBulkDataObj.BatchInfo
        Dim currentCsvByteSize As Integer = 0
        Dim currentBodyByteSize As Integer = 0
        Dim filerec As FileInfo
        Dim binaryValue() As Byte
        Dim meReader As New MassEffect.MassEffectReader
        Dim newRecordCount As Integer = 0
        Dim errorLogReader As CsvWriter
        Dim backupReader As CsvWriter
        Dim zipReaderMemory As New MemoryStream
        ' leaveOpen is True, so disposing the archive writes its closing records while
        ' zipReaderMemory stays open to be rewound and sent.
        Dim zipReader As ZipArchive = New ZipArchive(zipReaderMemory, ZipArchiveMode.Create, True)
        Dim exportObjectInfo As ExportObjectInformation
        Dim isApex As Boolean
        Dim zipEntry As ZipArchiveEntry
        Dim skipRecord As Boolean = False

        'casting to integers according to bulk API requirements
        startLength = IntegerUpDownStart.Value - 1
        ' The form fields are 1-based and inclusive, and these become 0-based row indexes; with
        ' Start 1 and End 100, startLength is 0 and endLength is 99, so the main loop handles
        ' counter values 0 to 99, which is 100 rows.
        endLength = IntegerUpDownEnd.Value - 1
        counter = 0

        masterNode = GetMasterNode()
        nModList = GetMatchingDataCollection(masterNode)

        ' An update matched on anything but the Id is refused outright, so the restore prompt
        ' below can only be reached by an upsert with an external-id key.
        If UiRadioButtonUpdate.Checked And Not nModList.KeyNode.IsId Then
            MsgBox("Can not use Bulk API with Update and non Id key")
            UiProgressBarStatus.Value = 0
            bMassUpdate.Visible = True
            lblmuStatus.Text = ""
            bStop.Visible = False
        Else
            ' ----------------------------------- check for updates & upserts over a certain size to see if we want to create a restore file
            If Not _batchMode AndAlso (UiRadioButtonUpdate.Checked Or UiRadioButtonUpsert.Checked) And UiCheckBoxRestoreFile.Checked = True And Not nModList.KeyNode.IsId Then
                Dim myMsg As String
                Dim userAns As MsgBoxResult

                myMsg = "WARNING:  Restore Files for Upserts based on an External Id field (not the Salesforce ID field) may use a significant amount of API calls.  The API calls used will depend on the number of records, number of mapped fields, and the size of the External ID field." + vbCrLf + vbCrLf + "Select 'Yes' to proceed WITH restore file, 'No' to proceed WITHOUT restore file, or 'Cancel' to abort the upsert."

                userAns = MsgBox(myMsg, MsgBoxStyle.YesNoCancel, "Restore File Warning")

                ' Yes keeps the restore option, No clears the checkbox so no restore data is built
                ' further down, and Cancel resets the form and leaves.
                Select Case userAns
                    Case MsgBoxResult.Yes
                        ' the user wants to continue with the process
                    Case MsgBoxResult.Cancel
                        UiProgressBarStatus.Value = 0
                        bMassUpdate.Visible = True
                        lblmuStatus.Text = ""
                        bStop.Visible = False
                        Exit Sub
                    Case MsgBoxResult.No   'otherwise, make the cRestoreVar variable equal to FALSE
                        UiCheckBoxRestoreFile.Checked = False
                End Select
            End If
            'begin the real work
            lblmuStatus.Text = "Reading Data"     ' update status bar
            Application.DoEvents()
            ' The source reader is opened here and reopened after each pre-pass that reads through
            ' it, so the main loop starts again from the first row.
            meReader.SetReader(__DataImport1.getDataReader)
            If Not meReader.Initialized Then
                MsgBox("Could not open data source." + vbCrLf + vbCrLf + __DataImport1.LoadErrorMsg)
                UiProgressBarStatus.Value = 0
                bMassUpdate.Visible = True
                lblmuStatus.Text = ""
                bStop.Visible = False
                Exit Sub
            End If

            ' The two temp paths are kept in fields rather than locals so that the files of all
            ' rows read and all rows written outlive this method.
            _tempCsvDataFile = My.Computer.FileSystem.GetTempFileName
            errorLogReader = New CsvWriter(_tempCsvDataFile, ","c, System.Text.Encoding.UTF8)
            _tempCsvSentFile = My.Computer.FileSystem.GetTempFileName
            backupReader = New CsvWriter(_tempCsvSentFile, ","c, System.Text.Encoding.UTF8)
            _lastErrorCount = 0
            LabelErrorCount.Text = ""

            _massUpdateDataSet = New DataSet
            BulkJob = New sfBulkDataJob
            ' Keys are record ordinals (newRecordCount) of rows that were not written, whether
            ' they were blank after mapping or had an oversized zip body.
            _IgnoredBlankEntryHash = New Hashtable
            lblmuStatus.Text = "Finding Node Mapping"
            Application.DoEvents()

            _restoreFileName = ""
            StartupGlobals.DTGlobalLogFile.ResetErrorCount()   ' set the log file error count to 0.  we will count the errors in the masseffect process
            _extraEndMessage = ""
            Call ClearErrorLog()
            'Start the creation of the CSV file for the Bulk Api
            If UiRadioButtonUpdate.Checked Then
                cUpdateType = "Update"
            ElseIf UiRadioButtonInsert.Checked Then
                cUpdateType = "Insert"
            ElseIf UiRadioButtonDelete.Checked Then
                cUpdateType = "Delete"
            ElseIf UiRadioButtonUnDelete.Checked Then
                cUpdateType = "Undelete"
            ElseIf UiRadioButtonUpsert.Checked Then
                cUpdateType = "Upsert"
            End If
            'create the csv writers
            Dim Utf8NoBom As UTF8Encoding = New UTF8Encoding(False)
            ' The batch writer uses UTF-8 without a byte-order mark, so the bytes sent start
            ' directly with the header text; the temp-file writers use Encoding.UTF8.
            massEffectWriter = New CsvWriter(smMemstream, ","c, Utf8NoBom)


            'get object information from tree nodes
            UiProgressBarStatus.Maximum = IntegerUpDownEnd.Value
            cObjectName = masterNode.Text
            _currentObject = cObjectName
            ' The key prefix is passed to every ReadBulkXLcellCurrentValue call below when
            ' existing values are looked up for merge and update-if-empty fields.
            cObjectKeyPrfx = StartupGlobals.DTGlobalMetaData.SalesforceObjectDictionary.sObjectItem(cObjectName).keyPrefix
            exportObjectInfo = _mExportObjectDic(cObjectName)
            ' A True result stops the run before any job exists; _massEffectDone is set, and the
            ' three open readers and writers are closed.
            If util.AssignmentRuleWarningStop("MassEffect", cObjectName, _batchMode) Then
                _massEffectDone = True
                meReader.Close()
                backupReader.Close()
                errorLogReader.Close()
                Exit Sub
            End If
            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "MassEffect Started", "", "")
            _bulkMergeTransColumns = TranformedMergedFields(nModList)

            lblmuStatus.Text = "Creating Bulk Job"
            Application.DoEvents()
            BulkJob.CurrentJob.object = cObjectName
            ' A matching export entry turns on the zip path (isApex) for every operation except
            ' delete, which is sent as plain CSV even for such objects.
            If exportObjectInfo IsNot Nothing AndAlso cUpdateType.ToLower.Equals("delete") = False Then
                isApex = True
                BulkJob.CurrentJob.contentType = SfdcBulkDataObj.ContentType.ZIP_CSV
            Else
                BulkJob.CurrentJob.contentType = SfdcBulkDataObj.ContentType.CSV
            End If

            Select Case cUpdateType.ToLower
                Case "update"
                    BulkJob.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.update
                Case "insert"
                    BulkJob.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.insert
                Case "delete"
                    If UiCheckBoxHardDelete.Checked Then
                        BulkJob.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.hardDelete
                    Else
                        BulkJob.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.delete
                    End If

                Case "upsert"
                    BulkJob.CurrentJob.operation = SfdcBulkDataObj.OperationEnum.upsert
                    'the name of the external field
                    BulkJob.CurrentJob.externalIdFieldName = nModList.KeyNode.MatchField
            End Select
            'serial or parallel mode
            If UiCheckBoxSerial.Checked Then
                BulkJob.ConcurrencyMode = SfdcBulkDataObj.ConcurrencyModeEnum.Serial
            Else
                BulkJob.ConcurrencyMode = SfdcBulkDataObj.ConcurrencyModeEnum.Parallel
            End If

            'build the header string
            fileStrings = buildHeaderRow(nModList)
            For Each rName As String In fileStrings
                massEffectWriter.Write(rName)
                backupReader.Write(rName)
            Next
            backupReader.EndRecord()
            ' The error log keeps the source file's own header, because every source row is copied
            ' to it unmapped.
            For Each rName As String In meReader.HeaderString
                errorLogReader.Write(rName)
            Next
            errorLogReader.EndRecord()


            ' One slot per header column; the loop below fills slot skippedCount once per mapping
            ' item, so items and columns line up by position.
            ReDim dataStrings(UBound(fileStrings))
            ' IF OWNER ID AND OWNER ALIAS IS PRESENT ERROR OUT  
            If nModList.FieldExists("OwnerID") And nModList.FieldExists("__Alias") Then
                MsgBox("You can not have mapping to both the OwnerID and the Alias fields.  Please remove one from your mapping", MsgBoxStyle.Information, "Invalid MassEffect Field")
                _meError = True
                _massEffectDone = True
                meReader.Close()
                If Not (backupReader Is Nothing) Then
                    backupReader.Close()
                End If
                If Not (errorLogReader Is Nothing) Then
                    errorLogReader.Close()
                End If
                If Not (massEffectWriter Is Nothing) Then
                    massEffectWriter.Close()
                End If
                Exit Sub
            End If
            ' An InputIndex below zero means no source column feeds the key, so update and upsert
            ' rows could not be matched.
            If (cUpdateType.ToLower.Equals("update") Or cUpdateType.ToLower.Equals("upsert")) And nModList.KeyNode.InputIndex < 0 Then
                UiProgressBarStatus.Value = 0
                bMassUpdate.Visible = True
                lblmuStatus.Text = ""
                bStop.Visible = False
                util.dtBatchMsgBox(Not _batchMode, "You are updating data but have not defined a key", "MassEffect", "", "", "", False)
                meReader.Close()
                If Not (backupReader Is Nothing) Then
                    backupReader.Close()
                End If
                If Not (errorLogReader Is Nothing) Then
                    errorLogReader.Close()
                End If
                If Not (massEffectWriter Is Nothing) Then
                    massEffectWriter.Close()
                End If
                Exit Sub
            End If
            '------------------------- creating a mass effect restore file
            _forceRestoreFileDueToMerges = forceRestoreFileCreation(masterNode)
            Dim cFailureReason As String = ""
            '---------------------------
            If cUpdateType.ToLower.Equals("update") And nModList.KeyNode.IsId Then
                'validate incoming data
                Dim isValidInput As String = ""
                ' The Id check reads through the range, so the reader is closed and reopened
                ' afterwards whether or not the user chose to continue.
                If Not checkValidInputIdsBulk(isValidInput, meReader, _currentObject, nModList.KeyNode.InputIndex, startLength, endLength) Then
                    If MsgBox(isValidInput & ". Continue?", MsgBoxStyle.YesNoCancel, "Mass Effect") <> MsgBoxResult.Yes Then
                        cancelFixButtons()
                        meReader.Close()
                        If Not (backupReader Is Nothing) Then
                            backupReader.Close()
                        End If
                        If Not (errorLogReader Is Nothing) Then
                            errorLogReader.Close()
                        End If
                        If Not (massEffectWriter Is Nothing) Then
                            massEffectWriter.Close()
                        End If
                        Exit Sub
                    End If
                End If
                meReader.Close()
                meReader.SetReader(__DataImport1.getDataReader)
            End If
            'Handle restore data
            If (UiCheckBoxRestoreFile.Checked Or Me._forceRestoreFileDueToMerges) And (cUpdateType.ToLower.Equals("update") Or cUpdateType.ToLower.Equals("upsert")) Then
                lblmuStatus.Text = "Accessing Restore File Data"
                Application.DoEvents()
                'creates persistent storage version
                If BuildBulkRestoreData(meReader, cObjectName, cUpdateType, nModList, IntegerUpDownStart.Value - 1, IntegerUpDownEnd.Value - 1, UiCheckBoxRestoreFile.Checked, cFailureReason) = False Then
                    util.dtBatchMsgBox(Not _batchMode, "Restore / MergeData file could not be created.  MassEffect cannot continue." & vbCrLf & vbCrLf & cFailureReason, "MassEffect", "Update", _currentObject, "Update", False)
                    cancelFixButtons()
                    meReader.Close()
                    If Not (backupReader Is Nothing) Then
                        backupReader.Close()
                    End If
                    If Not (errorLogReader Is Nothing) Then
                        errorLogReader.Close()
                    End If
                    If Not (massEffectWriter Is Nothing) Then
                        massEffectWriter.Close()
                    End If
                    Exit Sub
                End If
                meReader.Close()
                meReader.SetReader(__DataImport1.getDataReader)
            End If
            lblmuStatus.Text = My.Resources.MassEffectNew_MassEffectProcessWSDL_Accessing_ + cObjectName + My.Resources.MassEffectNew_MassEffectProcessWSDL__Data
            Application.DoEvents()
            ' The job is opened only after every check has passed, so the exits above never leave
            ' an open job behind; a failed create is reported and nothing is sent.
            BulkJob.CreateJob()
            If Not BulkJob.Success Then
                Dim m As String = "Could not create bulk job"
                If UiCheckBoxHardDelete.Checked Then
                    m += vbCrLf & vbCrLf & "User must have Bulk API Hard Delete permission enabled on their profile to complete this operation."
                End If
                MsgBox(m)
                If Not (backupReader Is Nothing) Then
                    backupReader.Close()
                End If
                If Not (errorLogReader Is Nothing) Then
                    errorLogReader.Close()
                End If
                If Not (massEffectWriter Is Nothing) Then
                    massEffectWriter.Close()
                End If
                meReader.Close()
                lblmuStatus.Text = "Could not create bulk job"
                cancelFixButtons()
                Exit Sub
            End If

            ' Rows before the start are read and thrown away; counter then holds the 0-based index
            ' of the next row, so the While test stops after endLength.
            For x = 0 To startLength - 1
                meReader.Read()
                counter += 1
            Next
            Dim bodyIndex As Integer
            If isApex Then
                ' Position of the body column in the source row, needed only on the zip path to
                ' size its file before the row is mapped.
                bodyIndex = GetBodyIndex(nModList)
            End If

            ' Each pass handles one source row: it decides whether the pending batch must be sent
            ' first, logs the raw row, maps every field, then writes the row or records it as
            ' ignored.
            While meReader.Read And counter <= endLength And Not _massEffectCancelled

                If isApex Then
                    skipRecord = False
                    Dim zipFileSize As Integer
                    Dim zipCsvSize As Integer
                    ' The raw body cell, either a file path or base64 text, is sized here so the
                    ' limits are checked before the row joins the batch.
                    GetZipArchiveSizes(zipFileSize, zipCsvSize, meReader(bodyIndex))

                    If Not IsValidFileSizeBulk(_currentObject, zipCsvSize, zipFileSize) Then
                        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "Zip file insert", _currentObject, "The file: " & meReader(bodyIndex) & " is too large to load to Salesforce")
                        ' An oversized body marks the row as ignored; the Contains check after the
                        ' field loop then keeps the row out of the CSV without adding the key a
                        ' second time.
                        _IgnoredBlankEntryHash.Add(newRecordCount, newRecordCount)  'log this record as ignored
                        skipRecord = True
                    End If

                    ' The pending batch is sent before this row is added, so the row opens the
                    ' next batch; for example, 19,900,000 bytes pending plus a 30,000-byte file
                    ' reaches 19,930,000, which meets the limit and sends first. Skipped rows
                    ' never trigger a send.
                    If Not skipRecord AndAlso (currentBatchCount >= 1000 Or currentBatchCount >= maxBatchSize Or currentCsvByteSize + zipCsvSize >= maxBatchMaxSizeData Or currentBodyByteSize + zipFileSize >= maxBatchMaxSizeBodyData) Then

                        lblmuStatus.Text = My.Resources.MassEffectNew_BulkCreateCsvFile_Sending_Bulk_Batch__ & CStr(batchCount)
                        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "Bulk Batch Sent", _currentObject, "Batch " & CStr(batchCount) & " sent with " & currentBatchCount & " files and size " & currentCsvByteSize & " bytes")
                        Application.DoEvents()

                        batchCount += 1
                        massEffectWriter.Flush()

                        smMemstream.Position = 0
                        ' The CSV rows go into the archive as the entry request.txt, next to the
                        ' GUID-named body entries that its "#name" cells point to.
                        zipEntry = zipReader.CreateEntry("request.txt")
                        Using writer = zipEntry.Open()
                            smMemstream.CopyTo(writer)
                        End Using
                        ' Disposing the archive completes it in zipReaderMemory, which stays open
                        ' because of leaveOpen; the position is rewound before the archive is
                        ' handed to the job.
                        zipReader.Dispose()
                        smMemstream = Nothing
                        'clean up
                        GC.Collect()
                        smMemstream = New MemoryStream
                        Dim backupMem As New MemoryStream
                        zipReaderMemory.CopyTo(backupMem)
                        zipReaderMemory.Position = 0
                        bulkBatch = BulkJob.AddInsertBatchStream(zipReaderMemory, currentBatchCount, "zip/csv")

                        zipReaderMemory = New MemoryStream
                        ' A fresh archive, stream and writer are set up, and the header is written
                        ' again without EndRecord, so every batch is a complete CSV of its own.
                        zipReader = New ZipArchive(zipReaderMemory, ZipArchiveMode.Create, True)
                        massEffectWriter = New CsvWriter(smMemstream, ","c, Utf8NoBom)
                        For Each rName As String In fileStrings
                            massEffectWriter.Write(rName)
                        Next
                        If bulkBatch Is Nothing Then
                            MsgBox("error sending batch.  Exiting")
                            BulkJob.AbortJob()   ' close the bulk job
                            ' close and delete the temp files
                            meReader.Close()
                            If Not (backupReader Is Nothing) Then
                                backupReader.Close()
                            End If
                            If Not (errorLogReader Is Nothing) Then
                                errorLogReader.Close()
                            End If
                            If Not (massEffectWriter Is Nothing) Then
                                massEffectWriter.Close()
                            End If
                            cancelFixButtons()   ' reset the buttons to their original state after an error
                            Exit Sub
                        End If

                        'we only want to do this every so-often
                        currentBatchCount = 0
                        currentCsvByteSize = 0
                        currentBodyByteSize = 0
                    End If


                Else
                    ' And binds tighter than Or here, so a send happens on the row count alone, or
                    ' on the byte size when the run has not been cancelled.
                    If currentBatchCount >= maxBatchSize Or smMemstream.Length > maxBatchSizeBadCsv And Not _massEffectCancelled Then
                        lblmuStatus.Text = My.Resources.MassEffectNew_BulkCreateCsvFile_Sending_Bulk_Batch__ & CStr(batchCount)

                        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "Bulk Batch Sent", _currentObject, "Batch " & CStr(batchCount) & " sent with " & currentBatchCount & " rows and size " & smMemstream.Length & " bytes")
                        Application.DoEvents()

                        batchCount += 1
                        massEffectWriter.Flush()
                        ' The stream is handed over with its pending row count and content type; a
                        ' Nothing result aborts the whole job.
                        bulkBatch = BulkJob.AddInsertBatchStream(smMemstream, currentBatchCount, "text/csv; charset=UTF-8")
                        'clean up
                        smMemstream = Nothing
                        massEffectWriter = Nothing
                        GC.Collect()
                        smMemstream = New MemoryStream
                        massEffectWriter = New CsvWriter(smMemstream, ","c, Utf8NoBom)
                        For Each rName As String In fileStrings
                            massEffectWriter.Write(rName)
                        Next
                        If bulkBatch Is Nothing Then
                            MsgBox("error sending batch.  Exiting")
                            BulkJob.AbortJob()   ' close the bulk job
                            ' close and delete the temp files
                            meReader.Close()
                            If Not (backupReader Is Nothing) Then
                                backupReader.Close()
                            End If
                            If Not (errorLogReader Is Nothing) Then
                                errorLogReader.Close()
                            End If
                            If Not (massEffectWriter Is Nothing) Then
                                massEffectWriter.Close()
                            End If
                            cancelFixButtons()   ' reset the buttons to their original state after an error
                            Exit Sub
                        End If
                        'we only want to do this every so-often
                        currentBatchCount = 0
                    End If
                End If

                'write the backupFileString
                errorLogReader.WriteRecord(util.DReaderToStringArray(meReader, isApex))
                'build the body of the record line
                lblmuStatus.Text = CStr(newRecordCount + 1) & My.Resources.MassEffectNew_MassEffectProcessWSDL__of__ & CStr(_dataLoadSize)
                skippedCount = 0
                ' Every path below assigns dataStrings(skippedCount), so values left over from the
                ' previous row never leak into this one.
                For Each m In nModList.MeItems
                    skipField = False
                    If m.InputIndex = -1 Then
                        ' this is a constant value not from the Source File.  This is a check to get values that aren't input values from SEFM
                        sSaveString = m.ConstantValue
                        'check for NOW time FIELD
                        If sSaveString.Equals("MassEffect Load Date/Time") Then
                            If m.MatchType = DTdataStore.eMatchType.isDateTime Then
                                Dim nowDate As Date
                                nowDate = Now
                                Dim unDate As Date = nowDate.ToUniversalTime
                                sSaveString = unDate.ToString("yyyy-MM-ddTHH:mm:ssZ")
                            Else
                                Dim nowDate As Date
                                nowDate = Now
                                sSaveString = nowDate.ToString("yyyy-MM-dd")
                            End If
                        End If
                    Else 'handle getting field currentValue from FromFields array into the sSaveString
                        sSaveString = ReadMassEffectDataField(meReader, newRecordCount, m)
                    End If
                    ' Perform the appropriate transformation function
                    If m.Enrichment.Length > 0 Then
                        ' Enrichment runs after the value is read but before body handling and
                        ' merging, so those steps see the transformed text.
                        sSaveString = TransformValue(sSaveString, m.Enrichment)
                    End If
                    ' check for Body field
                    If Not skipRecord And Not IsNothing(exportObjectInfo) Then
                        ' Only the object's base64 data field is handled here, and only when the
                        ' row was not already skipped for size.
                        If m.MatchField.ToLower.Equals(exportObjectInfo.base64DataField.ToLower) Then
                            'Also if a file path is input we need to send that file instead of the bodyString

                            If sSaveString.Length > 5 And sSaveString.Length < 2048 AndAlso DirBody(util.MakeValidFileName(sSaveString)) Then
                                Try
                                    ' The file is stored under a new GUID name, and the cell is
                                    ' replaced by "#" plus that name so that it points at the
                                    ' archive entry.
                                    zipEntry = zipReader.CreateEntryFromFile(util.MakeValidFileName(sSaveString), System.Guid.NewGuid.ToString())
                                    filerec = New FileInfo(util.MakeValidFileName(sSaveString))
                                    currentCsvByteSize += filerec.Length
                                    ' This is assigned rather than added, because the archive
                                    ' stream's length already holds the total for the batch so
                                    ' far.
                                    currentBodyByteSize = zipReaderMemory.Length
                                    sSaveString = "#" + zipEntry.Name
                                Catch ex As Exception
                                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "Bulk sending files", cObjectName, "Could not access the file: " + sSaveString + ". Check to see if it is in use")
                                    ' A file that cannot be read leaves this cell empty, but the
                                    ' row is still sent.
                                    skipField = True
                                End Try
                            Else
                                Try
                                    ' An empty body creates no entry and stays empty, so the blank
                                    ' handling below applies to it.
                                    If sSaveString.Length > 0 Then
                                        binaryValue = Convert.FromBase64String(sSaveString)
                                        zipEntry = zipReader.CreateEntry(System.Guid.NewGuid.ToString())
                                        Using writer = zipEntry.Open()
                                            writer.Write(binaryValue, 0, binaryValue.Length)
                                        End Using
                                        sSaveString = "#" + zipEntry.Name
                                        currentCsvByteSize += binaryValue.Length
                                        currentBodyByteSize = zipReaderMemory.Length
                                    End If
                                Catch ex2 As Exception
                                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", cUpdateType, cObjectName, "Failed to find file or convert to base64 string. Body: " & sSaveString)
                                    skipField = True
                                End Try
                            End If
                        End If
                    End If

                    ' Merge fields combine the incoming value with the record's current value,
                    ' which is looked up through the key column.
                    If m.MergeValue Then
                        'WARNING THERE CAN BE ONLY 1 KEY FIELD IN MASSEFFECT

                        ' this fields are a special case
                        Select Case m.MatchFieldType.ToLower
                            Case "boolean"
                                ' boolean match values should be OR'd.  
                                Dim cTheDataVal As String = ReadBulkXLcellCurrentValue(meReader, nModList.KeyNode.InputIndex, m.MatchField, nModList.KeyNode.MatchField, cObjectKeyPrfx)
                                If sSaveString.Length = 0 Then
                                    sSaveString = "False"
                                End If
                                If cTheDataVal.Length = 0 Then
                                    cTheDataVal = "False"
                                End If
                                ' Empty values count as False before the OR; for example, an
                                ' incoming "" with a current "True" gives False Or True, which is
                                ' written as "True".
                                sSaveString = CStr(CBool(cTheDataVal) Or CBool(sSaveString))
                            Case "textarea"
                                ' multi-line textarea fields should be appended based on the user setting
                                ' text area's must be appended together by lines
                                If StartupGlobals.DTGlobalPrims.PrePendLongTextFields Then
                                    sSaveString = sSaveString & vbNewLine & ReadBulkXLcellCurrentValue(meReader, nModList.KeyNode.InputIndex, m.MatchField, nModList.KeyNode.MatchField, cObjectKeyPrfx)
                                Else
                                    sSaveString = ReadBulkXLcellCurrentValue(meReader, nModList.KeyNode.InputIndex, m.MatchField, nModList.KeyNode.MatchField, cObjectKeyPrfx) & vbNewLine & sSaveString
                                End If
                                sSaveString = sSaveString.Trim
                            Case "multipicklist"
                                ' The current selections are appended after a semicolon, and
                                ' cleanMultiSelect then rebuilds the combined list.
                                sSaveString = sSaveString + ";" + ReadBulkXLcellCurrentValue(meReader, nModList.KeyNode.InputIndex, m.MatchField, nModList.KeyNode.MatchField, cObjectKeyPrfx)
                                sSaveString = sfUtility.cleanMultiSelect(sSaveString)
                            Case "int"
                                If sSaveString.Length > 0 Then
                                    ' try to convert sSavestring to double
                                    sSaveString = util.DbVarAsString(util.DbVarAsInteger(sSaveString) + util.DbVarAsInteger(ReadBulkXLcellCurrentValue(meReader, nModList.KeyNode.InputIndex, m.MatchField, nModList.KeyNode.MatchField, cObjectKeyPrfx)))
                                End If

                            Case "double", "currency"
                                If sSaveString.Length > 0 Then
                                    ' try to convert sSavestring to double
                                    sSaveString = util.DbVarAsString(util.DbVarAsDouble(sSaveString) + util.DbVarAsDouble(ReadBulkXLcellCurrentValue(meReader, nModList.KeyNode.InputIndex, m.MatchField, nModList.KeyNode.MatchField, cObjectKeyPrfx)))
                                End If
                        End Select
                    End If

                    If m.UpdateIfEmpty Then
                        ' check for existing value
                        If ReadBulkXLcellCurrentValue(meReader, nModList.KeyNode.InputIndex, m.MatchField, nModList.KeyNode.MatchField, cObjectKeyPrfx).Length > 0 Then
                            skipField = True
                        End If
                    End If

                    ' A value equal to "AlvoRix__Error" is never sent; its cell is left empty.
                    If sSaveString.Equals("AlvoRix__Error") Then
                        skipField = True
                    End If
                    ' skip blank value for an update
                    If Not skipField Then
                        If Trim(sSaveString) <> "" Then
                            ' Alias values are replaced by the owner Id found in the user
                            ' metadata, which is why OwnerID and __Alias cannot both be mapped.
                            dataStrings(skippedCount) = sSaveString

                            If m.MatchField.ToLower = "__alias" Then    ' turn the alias into an OwnerID
                                dataStrings(skippedCount) = util.getOwnerIdFromAlias(StartupGlobals.DTGlobalMetaData.UserMetaData, sSaveString)
                            End If
                        Else
                            ' if the insert/update is not to blank out field values, add #N/A
                            If UiCheckBoxProcessBlank.Checked Then
                                dataStrings(skippedCount) = "#N/A"
                            Else
                                dataStrings(skippedCount) = ""
                            End If
                        End If
                    Else
                        dataStrings(skippedCount) = ""
                    End If
                    skippedCount += 1
                Next

                ' A row whose cells are all blank is recorded as ignored instead of being written,
                ' so an empty line never reaches the batch.
                If Not _IgnoredBlankEntryHash.Contains(newRecordCount) Then
                    If util.IsStringArrayAllBlank(dataStrings, 0) Then
                        _IgnoredBlankEntryHash.Add(newRecordCount, newRecordCount)
                    Else
                        'write the record to the csv 
                        massEffectWriter.EndRecord()
                        For Each dS As String In dataStrings
                            massEffectWriter.Write(dS)
                            backupReader.Write(dS)
                        Next
                        backupReader.EndRecord()
                        'mark another record
                        currentBatchCount += 1
                    End If
                End If

                If Not _massEffectDone Then
                    UiProgressBarStatus.Value = newRecordCount
                End If
                newRecordCount += 1

                ' The form is repainted and messages are pumped every 50 records, for example at
                ' records 50 and 100.
                If System.Math.IEEERemainder(newRecordCount, 50) = 0 Then
                    Me.Refresh()
                    Application.DoEvents()
                End If

                counter += 1
            End While
            Application.DoEvents()
            'close and delete the temp files
            backupReader.Close()
            errorLogReader.Close()
            meReader.Close()

            ' The last partial batch is sent here; nothing is sent when no rows are pending or
            ' when the run was cancelled.
            If currentBatchCount > 0 And Not _massEffectCancelled Then

                If isApex Then
                    lblmuStatus.Text = My.Resources.MassEffectNew_BulkCreateCsvFile_Sending_Bulk_Batch__ & CStr(batchCount)
                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "Bulk Batch Sent", _currentObject, "Batch " & CStr(batchCount) & " sent with " & currentBatchCount & " files and size " & currentCsvByteSize & " bytes")
                    Application.DoEvents()
                    massEffectWriter.Flush()
                    smMemstream.Position = 0
                    ' The leftover CSV is packed as request.txt, the same way as in the loop,
                    ' before the archive is closed and rewound.
                    zipEntry = zipReader.CreateEntry("request.txt")
                    Using writer = zipEntry.Open()
                        smMemstream.CopyTo(writer)
                    End Using
                    zipReader.Dispose()
                    Dim backupMem As New MemoryStream
                    zipReaderMemory.CopyTo(backupMem)
                    zipReaderMemory.Position = 0
                    bulkBatch = BulkJob.AddInsertBatchStream(zipReaderMemory, currentBatchCount, "zip/csv")
                    zipReaderMemory = New MemoryStream
                    If bulkBatch Is Nothing Then
                        MsgBox("error sending batch.  Exiting")
                        BulkJob.AbortJob()   ' close the bulk job
                        ' close and delete the temp files
                        meReader.Close()
                        If Not (backupReader Is Nothing) Then
                            backupReader.Close()
                        End If
                        If Not (errorLogReader Is Nothing) Then
                            errorLogReader.Close()
                        End If
                        If Not (massEffectWriter Is Nothing) Then
                            massEffectWriter.Close()
                        End If
                        cancelFixButtons()   ' reset the buttons to their original state after an error
                        Exit Sub
                    End If
                    currentBatchCount = 0
                Else
                    lblmuStatus.Text = My.Resources.MassEffectNew_BulkCreateCsvFile_Sending_Bulk_Batch__ & CStr(batchCount)
                    StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("MassEffect", "Bulk Batch Sent", _currentObject, "Batch " & CStr(batchCount) & " sent with " & currentBatchCount & " rows and size " & smMemstream.Length & " bytes")
                    Application.DoEvents()
                    massEffectWriter.Flush()
                    backupReader.Close()
                    bulkBatch = BulkJob.AddInsertBatchStream(smMemstream, currentBatchCount, "text/csv; charset=UTF-8")
                    If bulkBatch Is Nothing Then
                        MsgBox("error sending batch")
                        BulkJob.AbortJob()   ' close the bulk job
                        ' close and delete the temp files
                        meReader.Close()
                        If Not (backupReader Is Nothing) Then
                            backupReader.Close()
                        End If
                        If Not (errorLogReader Is Nothing) Then
                            errorLogReader.Close()
                        End If
                        If Not (massEffectWriter Is Nothing) Then
                            massEffectWriter.Close()
                        End If
                        cancelFixButtons()   ' reset the buttons to their original state after an error
                        Exit Sub
                    End If
                End If
            End If

            'Send the try status and remove objects
            lblmuStatus.Text = "Waiting for bulk job to complete"
            Dim tablesToRemove As String() = Nothing
            Dim tableCount As Integer = 0
            ' Every table except the one named by _massUpdateTable is dropped; the name array
            ' grows by one with each table found.
            For Each t As DataTable In _massUpdateDataSet.Tables
                If Not t.TableName.ToLower.Equals(_massUpdateTable.ToLower) Then
                    ReDim Preserve tablesToRemove(tableCount)
                    tablesToRemove(tableCount) = t.TableName
                    tableCount += 1
                End If
            Next
            If tableCount >= 1 Then
                For Each tn As String In tablesToRemove
                    _massUpdateDataSet.Tables.Remove(tn)
                Next
            End If

            _massUpdateDataSet.AcceptChanges()
            'this should be last and clean up
            BulkJob.StartBatchTimer()
            BulkDoneTimer.Enabled = True

        End If
    End Sub
End Class

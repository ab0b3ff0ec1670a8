Imports System.IO

Partial Public Class mc18
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs a bulk update in stages: count and confirm, write a restore file, stream each changed
    ''' row into bulkUpdateGo, then start BulkTimer and return while the job runs. BulkTimer_Tick
    ''' polls the job and hands off to BulkUpdateDone, which reads BulkBaseRestoreName and
    ''' ignoreBlankUpdateHash. That is why both are fields set here and not locals.
    ''' </summary>
    Private Sub UpdateDataBulk()
        Dim exporter As RallaRex.DataTableExporter
        ' The restore file is written with the global CSV delimiter, qualifier, encoding and
        ' quoting settings, so it matches the other CSV output.
        exporter = New RallaRex.DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)


        Dim myLogEntry As DTGlobals.LogFileEntry
        Dim canSave As Boolean = False
        Dim testCounter As Integer = 0

        DTGlobalLogFile.ResetErrorCount()
        ' A new table for each run, so the blank-row count in the final message covers only this
        ' run. Keys are record ids.
        ignoreBlankUpdateHash = New Hashtable


        ' This count is used for the confirmation prompt and as the progress maximum for building
        ' the restore file.
        Dim totalUpdateCount As Integer = GetRecordsToUpdate()


        ' With nothing to update, the run is logged and the wizard goes back a step. In batch mode
        ' with EndOnBatchDone the program ends at once; otherwise it still resets the buttons.
        If totalUpdateCount.Equals(0) Then
            myLogEntry = New DTGlobals.LogFileEntry
            myLogEntry.Action = "MassImpact Bulk Update Ignored.  No data to update"
            myLogEntry.DemandToolsComponent = Me.Text
            myLogEntry.SalesforceObject = m_Object
            DTGlobalLogFile.WriteLog(myLogEntry)
            If Not BatchMode Then

                MsgBox("No records to update.")
            ElseIf schedData.EndOnBatchDone Then
                EndDemandTools(False)
                Return
            End If
            Me.UiButtonPrev.Visible = True
            Me.UiButtonNext.Visible = True
            Me.UiButtonPrev.Text = "Step 2 <- Conditions and Settings"
            Me.UiButtonNext.Text = "Update Records"

            ' Going back one page returns the user to the conditions and settings step with the
            ' Next button labelled to try again.
            CurrentPage -= 1
            Return
        End If

        ' Only interactive runs are asked to confirm. Any answer other than Yes is logged, the log
        ' is flushed at once, and the wizard goes back a page without touching data.
        If Not BatchMode Then
            If MsgBox("You are about to update " & totalUpdateCount & " records. Operation cannot be cancelled, only reversed using the resulting restore file. Do you wish to continue?", MsgBoxStyle.YesNo) <> Windows.Forms.DialogResult.Yes Then
                myLogEntry = New DTGlobals.LogFileEntry
                myLogEntry.DemandToolsComponent = "MassImpact"
                myLogEntry.Action = "MassImpact Stopped by user"
                myLogEntry.SalesforceObject = m_Object
                DTGlobalLogFile.WriteLog(myLogEntry)
                DTGlobalLogFile.ForceWriteLog()
                Me.UiButtonPrev.Visible = True
                Me.UiButtonNext.Visible = True
                Me.UiButtonPrev.Text = "Step 2 <- Conditions and Settings"
                Me.UiButtonNext.Text = "Update Records"

                CurrentPage -= 1
                Return
            End If
        End If


        myLogEntry = New DTGlobals.LogFileEntry
        myLogEntry.Action = "MassImpact Bulk Update Started"
        myLogEntry.DemandToolsComponent = Me.Text
        myLogEntry.SalesforceObject = m_Object
        DTGlobalLogFile.WriteLog(myLogEntry)


        ' A second check, this time on the downloaded table itself. In batch mode with
        ' CreateBatchTasks, a results task records that nothing was downloaded.
        If mc18DataSet.Tables(m_Object).Rows.Count <= 0 Then
            If BatchMode And DTGlobalPrims.CreateBatchTasks Then
                Dim sBuf As String = "No data was downloaded so there was no data to change"
                sBuf += vbCrLf + vbCrLf + "Scenario used: " + BatchScenario
                MakeTask("MassImpact Batch Results", sBuf, 1)
            End If
            Return
        End If

        ' Cancel is hidden because once the restore file starts, the update runs to the end.
        ' DoEvents lets the status panel paint before the export blocks.
        DownloadStatus.Stat_currentValue = 0
        DownloadStatus.Stat_Status = "Building Restore File"
        DownloadStatus.Stat_min = 1
        DownloadStatus.Stat_max = totalUpdateCount
        DownloadStatus.Visible = True
        DownloadStatus.HideCancel()
        DownloadStatus.BringToFront()
        Application.DoEvents()

        ' The exporter gets the filtered copy of the table. Its row count then picks the restore
        ' file extension through GetRestoreFileExtension.
        exporter.dataTable = Me.getUpdatingRecordsDataTable(mc18DataSet.Tables(m_Object))
        Dim sFileExtension As String = GetRestoreFileExtension(DTGlobalPrims.RestoreFileExtension, exporter.dataTable.Rows.Count)

        ' The base name is the restore folder plus MIRestore_, the object name and today's date in
        ' MMMddyyyy form. A five-digit counter and the extension are added below.
        BulkBaseRestoreName = DTGlobalFiles.baseDirRestoreFilesFull & "MIRestore_" & m_Object & "_" & Now.ToString("MMMddyyyy")

        While canSave = False
            ' Dir returns an empty string when no file matches, so the loop probes counters 00000,
            ' 00001 and so on. If _00000 and _00001 exist, it stops at testCounter 2 and uses
            ' _00002.
            If Dir(Me.BulkBaseRestoreName & "_" & testCounter.ToString("00000") & "." & sFileExtension, FileAttribute.Normal) = "" Then  'need a name for ready file
                canSave = True
            Else
                testCounter = testCounter + 1
            End If
        End While

        ' The full path is kept in the field so BulkUpdateDone can show it in the completion
        ' message after the timer fires.
        Me.BulkBaseRestoreName = BulkBaseRestoreName & "_" & testCounter.ToString("00000") & "." & sFileExtension
        exporter.FileName = Me.BulkBaseRestoreName
        exporter.saveData()

        ' If the restore file cannot be written, nothing is sent to Salesforce. Batch mode ends
        ' the program; interactive mode hides the status panel and goes back a page.
        If exporter.exportError Then
            If Not BatchMode Then
                MsgBox("Could not create restore file so update will stop" + vbCrLf + vbCrLf + "Error: " + exporter.ExportErrorString)
            End If
            myLogEntry = New DTGlobals.LogFileEntry
            myLogEntry.Action = "MassImpact Bulk Update Ignored.  No data to update"
            myLogEntry.DemandToolsComponent = Me.Text
            myLogEntry.SalesforceObject = m_Object
            DTGlobalLogFile.WriteLog(myLogEntry)
            If BatchMode Then
                EndDemandTools(False)
            Else
                Me.UiButtonPrev.Visible = True
                Me.UiButtonNext.Visible = True
                Me.UiButtonPrev.Text = "Step 2 <- Conditions and Settings"
                Me.UiButtonNext.Text = "Update Records"

                CurrentPage -= 1
                DownloadStatus.Stat_HideStatus()
                DownloadStatus.SendToBack()
            End If
            Return
        End If

        Dim currentBulkHeader() As String
        Dim addUpdateObject() As String
        ' The bulk loader gets the object, operation "update", key field "id", the batch size from
        ' IntegerUpDownBulkSize and the serial checkbox setting.
        bulkUpdateGo = New BulkEffect(m_Object, "update", "id", Me.IntegerUpDownBulkSize.Value, Me.UiCheckBoxSerial.Checked)
        ' The header is "id" followed by each field in sc_SetFields, in order, growing by one slot
        ' each time. With set fields Name and Phone it becomes {"id","Name","Phone"}.
        ReDim currentBulkHeader(0)
        currentBulkHeader(0) = "id"
        For Each currentItem As String In SetCond181.sc_SetFields
            ReDim Preserve currentBulkHeader(currentBulkHeader.Length)
            currentBulkHeader(currentBulkHeader.Length - 1) = currentItem
        Next
        bulkUpdateGo.HeaderRow = currentBulkHeader

        ' One row buffer is reused for every record. Its slots line up with the header, so slot n
        ' holds the value for header column n.
        ReDim addUpdateObject(UBound(currentBulkHeader))

        ' The progress bar is rebuilt for the upload phase. The maximum comes from a fresh call to
        ' GetRecordsToUpdate, and the current value tracks rows the loader has accepted.
        DownloadStatus.Stat_currentValue = bulkUpdateGo.TotalRowCount
        DownloadStatus.Stat_Status = "Bulk Loading " & m_Object & " Records To Salesforce"
        DownloadStatus.Stat_min = 1
        DownloadStatus.Stat_max = GetRecordsToUpdate()
        DownloadStatus.Visible = True
        DownloadStatus.HideCancel()
        DownloadStatus.BringToFront()
        Application.DoEvents()

        ' Only AlvoRix_Use rows are considered here. Unchanged fields are left blank by
        ' DataItemEqual unless UpdateUnchanged is checked.
        For Each myRow As DataRow In mc18DataSet.Tables(m_Object).Select("AlvoRix_Use")
            DownloadStatus.Stat_currentValue = bulkUpdateGo.TotalRowCount
            DownloadStatus.Stat_totalTime = bulkUpdateGo.DeltaTime.Hours.ToString("00") & ":" & bulkUpdateGo.DeltaTime.Minutes.ToString("00") & ":" & bulkUpdateGo.DeltaTime.Seconds.ToString("00")

            ' IEEERemainder gives 0 when TotalRowCount is a multiple of 50 (0, 50, 100 and so on).
            ' Messages are then pumped so the window keeps repainting during a long load.
            If Math.IEEERemainder(bulkUpdateGo.TotalRowCount, 50) = 0 Then
                Application.DoEvents()
            End If

            ' Slot 0 takes the id, and every other slot is cleared first. Without the clear, a
            ' field skipped for this row would still carry the previous row's value.
            addUpdateObject(0) = myRow.Item("id")
            For x1 As Integer = 1 To addUpdateObject.Length - 1
                addUpdateObject(x1) = ""
            Next
            Dim colName As String
            For x2 As Integer = 1 To currentBulkHeader.Length - 1
                colName = currentBulkHeader(x2)
                Dim dataColVal As String = myRow.Item("New_" & colName)
                ' A field is sent when its New_ value differs from the original, or when
                ' UpdateUnchanged forces every set field to be sent.
                If Not DataItemEqual(myRow, colName, "New_" & colName) Or UiCheckBoxUpdateUnchanged.Checked Then
                    addUpdateObject(x2) = dataColVal
                    ' Values starting with "error:" or "error*" in any case are sent as blank, so
                    ' a failed formula never reaches Salesforce. An empty value becomes "#N/A"
                    ' only when ProcessBlank is checked; the Bulk API takes that as a request to
                    ' clear the field.
                    If dataColVal.Length > 0 And (dataColVal.ToLower.StartsWith("error:") Or dataColVal.ToLower.StartsWith("error*")) Then
                        addUpdateObject(x2) = ""
                    ElseIf dataColVal.Length = 0 Then
                        If UiCheckBoxProcessBlank.Checked Then
                            addUpdateObject(x2) = "#N/A"
                        Else
                            addUpdateObject(x2) = ""
                        End If
                    End If
                End If
            Next
            ' The check is passed 1, so the id always present in slot 0 does not make a row count
            ' as non-blank. Rows with no field to send are recorded by id and not loaded.
            If Not util.IsStringArrayAllBlank(addUpdateObject, 1) Then
                bulkUpdateGo.LoadBulkRow(addUpdateObject)
            Else
                ignoreBlankUpdateHash.Add(addUpdateObject(0), addUpdateObject(0))
            End If
        Next

        ' Tells the loader no more rows follow. The log is then flushed so the sent entry is on
        ' disk while the job runs on.
        bulkUpdateGo.DoneSendingData()


        myLogEntry = New DTGlobals.LogFileEntry
        myLogEntry.Action = "MassImpact Bulk Update Sent To Salesforce"
        myLogEntry.DemandToolsComponent = Me.Text
        myLogEntry.SalesforceObject = m_Object
        DTGlobalLogFile.WriteLog(myLogEntry)
        DTGlobalLogFile.ForceWriteLog()
        Application.DoEvents()
        DownloadStatus.Stat_StatusAndTimeOnly()
        ' From here the work continues in BulkTimer_Tick. This method returns with the status
        ' panel still showing.
        Me.BulkTimer.Start()

    End Sub

    ''' <summary>
    ''' Polls the bulk job on each tick. The timer is stopped before BulkUpdateDone is called, so
    ''' the completion steps run only once. Until then, the batch status and elapsed time are shown
    ''' as hh:mm:ss; the Hours part does not include whole days.
    ''' </summary>
    Private Sub BulkTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BulkTimer.Tick
        If Me.bulkUpdateGo.BulkJob.BulkDone Then
            Me.BulkTimer.Stop()
            BulkUpdateDone()
        Else
            DownloadStatus.Stat_Status = Me.bulkUpdateGo.BulkJob.currentBatchStatus
            DownloadStatus.Stat_totalTime = Me.bulkUpdateGo.DeltaTime.Hours.ToString("00") & ":" & bulkUpdateGo.DeltaTime.Minutes.ToString("00") & ":" & bulkUpdateGo.DeltaTime.Seconds.ToString("00")
        End If
    End Sub

    ''' <summary>
    ''' Finishes a bulk run. It closes the job, logs failed batches, gets the result files, copies
    ''' the chosen ones into the restore folder under unique names, then builds one summary. That
    ''' summary is logged, shown, and in batch mode turned into a task.
    ''' </summary>
    Private Sub BulkUpdateDone()
        Dim successBaseFilename As String = DTGlobalFiles.baseDirRestoreFilesFull & "MISuccess"
        Dim failBaseFilename As String = DTGlobalFiles.baseDirRestoreFilesFull & "MIFailure"
        Dim allBaseFilename As String = DTGlobalFiles.baseDirRestoreFilesFull & "MIResults"

        ' Choosing the combined file overrides the separate success and failure files; both stay
        ' False when AllFile is checked.
        Dim gotAllFile As Boolean = Me.UiCheckBoxAllFile.Checked
        Dim gotSuccessFile As Boolean = False
        Dim gotFailFile As Boolean = False
        If gotAllFile = False Then
            gotSuccessFile = Me.UiCheckBoxSuccessFile.Checked
            gotFailFile = Me.UiCheckBoxFailFile.Checked
        End If

        Dim logMessge As String


        Me.DownloadStatus.Stat_Status = "Closing Bulk Job"
        ' The job is closed before its results are read, so no more batches are added while they
        ' are counted.
        Me.bulkUpdateGo.BulkJob.CloseJob()

        Dim resultFiles As SaveResultsFile

        ' The return value is not used here; the call only adds the failure entries to the log,
        ' and those feed the error count in the message.
        CheckMiBulkJobFail(Me.bulkUpdateGo.BulkJob)

        If gotSuccessFile = True Or gotFailFile = True Or gotAllFile = True Then
            Me.DownloadStatus.Stat_Status = "Building Success/Fail Results Files and checking for errors"
        Else
            Me.DownloadStatus.Stat_Status = "Checking for errors"
        End If

        If gotSuccessFile = True Then
            ' Each wanted file gets a name made of its prefix, the object name and a yyyyMMdd
            ' date, made unique by util.GetUniqueFileName.
            successBaseFilename = util.GetUniqueFileName(successBaseFilename & "_" & m_Object, "csv", "yyyyMMdd")
        End If

        If gotFailFile = True Then
            failBaseFilename = util.GetUniqueFileName(failBaseFilename & "_" & m_Object, "csv", "yyyyMMdd")
        End If


        If gotAllFile = True Then
            allBaseFilename = util.GetUniqueFileName(allBaseFilename & "_" & m_Object, "csv", "yyyyMMdd")
        End If

        resultFiles = New SaveResultsFile

        ' The job is told which files are wanted and given the temp CSV of data that was sent. The
        ' SaveResultsFile it returns carries the counts and the temp paths copied below.
        resultFiles = Me.bulkUpdateGo.BulkJob.CheckFailSuccessRecords(gotAllFile, gotFailFile, gotSuccessFile, bulkUpdateGo.SentCsvDataTempFileName)

        ' Success and failure files are copied only when they have rows, overwriting any file of
        ' that name. The combined file is copied whenever it was requested.
        If gotSuccessFile = True And resultFiles.SuccessCount > 0 Then
            File.Copy(resultFiles.SuccessFile, successBaseFilename, True)
        End If

        If gotFailFile = True And resultFiles.FailCount > 0 Then
            File.Copy(resultFiles.FailFile, failBaseFilename, True)
        End If
        If gotAllFile = True Then
            File.Copy(resultFiles.AllFile, allBaseFilename, True)
        End If

        ' The error count comes from the log file since ResetErrorCount. With 2 blank rows, 98
        ' successes and no failures the text reads "2 blank rows were ignored; 98 rows succeeded;
        ' " with no failure part.
        logMessge = "MassImpact is complete and there were " & DTGlobalLogFile.ErrorCount & " errors." & vbCrLf & vbCrLf
        If Me.ignoreBlankUpdateHash.Count > 0 Then
            logMessge = logMessge & ignoreBlankUpdateHash.Count & " blank rows were ignored; "
        End If
        logMessge = logMessge & resultFiles.SuccessCount & " rows succeeded; "

        If resultFiles.FailCount > 0 Then
            logMessge = logMessge & resultFiles.FailCount & " rows failed"
        End If

        logMessge = logMessge + vbCrLf + vbCrLf + "Results have been logged in the file:  file://" + DTGlobalLogFile.LogFileName.Replace(" ", "~")
        logMessge += vbCrLf + vbCrLf + "Restore file has been saved as: file://" + Me.BulkBaseRestoreName.Replace(" ", "~")
        If gotSuccessFile = True AndAlso resultFiles.SuccessCount > 0 Then
            logMessge = logMessge + vbCrLf + vbCrLf + "Success file has been saved as: file://" & successBaseFilename.Replace(" ", "~")
        End If
        If gotFailFile = True AndAlso resultFiles.FailCount > 0 Then
            logMessge = logMessge + vbCrLf + vbCrLf + "Failure file has been saved as: file://" & failBaseFilename.Replace(" ", "~")
        End If
        If gotAllFile = True Then
            logMessge = logMessge + vbCrLf + vbCrLf + "Combined Success/Error file has been saved as: file://" & allBaseFilename.Replace(" ", "~")
        End If

        DTGlobalLogFile.QuickWriteLogEntry("MassImpact", logMessge, m_Object, "")
        DTGlobalLogFile.ForceWriteLog()
        util.dtBatchMsgBox(Me.ShowPrompts, logMessge, "MassImpact", "", m_Object, "", False)

        ' In batch mode a results task is created if enabled. EndOnBatchDone then ends the program
        ' and returns before the wizard reset; otherwise miBatchDone is raised.
        If Me.BatchMode = True Then
            If DTGlobalPrims.CreateBatchTasks Then
                Dim sBuf2 As String = logMessge.Replace("~", " ")
                sBuf2 += vbCrLf + vbCrLf + "Scenario used: " + BatchScenario
                MakeTask("MassImpact Batch Results", sBuf2, 1)
            End If

            If schedData.EndOnBatchDone Then
                EndDemandTools(False)
                Return
            End If

            RaiseEvent miBatchDone()
        End If
        Me.CurrentPage = 1
        nextPrevAsync(0)

    End Sub


    ''' <summary>
    ''' Returns True when the job reports any failed batches, or when any batch is in the Failed or
    ''' NotProcessed state. Job-level counts are logged once, then each such batch gets two entries:
    ''' its ids and failed record count, then a pointer to Salesforce's bulk job monitoring page.
    ''' </summary>
    Private Function CheckMiBulkJobFail(ByRef currentBulkJob As sfBulkDataJob) As Boolean
        Dim jobFail As Boolean = False
        If currentBulkJob.CurrentJob.numberBatchesFailed > 0 Then
            jobFail = True
            DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "Bulk Job Failure", "", currentBulkJob.CurrentJob.numberBatchesFailed & " Batches failed for bulk job. " & currentBulkJob.CurrentJob.numberRecordsFailed & " Records failed for bulk job")
        End If
        For Each currentBatch As DemandTools.SfdcBulkDataObj.BatchInfo In currentBulkJob.BatchDetailsList.batchInfo
            If currentBatch.state = DemandTools.SfdcBulkDataObj.BatchStateEnum.Failed Or currentBatch.state = DemandTools.SfdcBulkDataObj.BatchStateEnum.NotProcessed Then
                DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "Bulk Job Failure", "", "During Bulk Job:" & currentBulkJob.CurrentJob.id & " Batch:" & currentBatch.id & " failed or did not process. Failed record count:" & currentBatch.numberRecordsFailed)
                DTGlobalLogFile.QuickWriteLogEntry("BulkAPI", "Bulk Job Failure", "", "Check Salesforce Setup-Administration Setup-Monitoring-Bulk Data Load Jobs for more information")
                jobFail = True
            End If
        Next
        Return jobFail
    End Function


    ''' <summary>
    ''' Runs the update through BatchUpdateObjects one row at a time, all in this call with no
    ''' timer. It writes the same kind of restore file as the bulk path and finishes with the same
    ''' summary and batch handling. Unlike the bulk path, it checks the assignment rule warning
    ''' before asking to confirm.
    ''' </summary>
    Private Sub UpdateDataWSDL()
        Dim exporter As RallaRex.DataTableExporter
        exporter = New RallaRex.DataTableExporter(DTGlobalPrims.CSV_Delimeter, DTGlobalPrims.CSV_TextQualifier, DTGlobalPrims.CSV_Encoding, DTGlobalPrims.WrapCSVtextInDoubleQuotes, False)


        Dim myLogEntry As DTGlobals.LogFileEntry
        Dim canSave As Boolean = False
        Dim testCounter As Integer = 0

        Dim restoreFileName As String
        Dim tempEncode As String
        ' The updater is given the object name and MassEffectBatchSize below. Each changed row is
        ' queued with addUpdateObject, and forceUpdate is called once all rows are queued.
        Dim batchUpdater As sForceDT.BatchUpdateObjects = New sForceDT.BatchUpdateObjects
        Dim currentField As String
        Dim currentVal As String

        Dim fieldsToChange() As String = Nothing
        Dim newValuesToChange() As String = Nothing
        Dim nullFieldList() As String = Nothing

        ' Counts visited rows starting at 1. It drives the progress value and the every-20-rows
        ' message pump.
        Dim currentCount As Integer = 1 'downloaded
        Dim timeDelta As TimeSpan
        Dim startTime As DateTime = Now

        DTGlobalLogFile.ResetErrorCount()

        If Not BatchMode Then

            ' When AssignmentRuleWarningStop returns True, the run stops before the confirmation
            ' and the wizard goes back a page.
            If AssignmentRuleWarningStop("MassImpact", m_Object, BatchMode) Then
                Me.UiButtonPrev.Visible = True
                Me.UiButtonNext.Visible = True
                CurrentPage -= 1

                Return

            End If

            If MsgBox("You are about to update " & GetRecordsToUpdate() & " records. Operation cannot be cancelled, only reversed using the resulting restore file. Do you wish to continue?", MsgBoxStyle.YesNo) <> Windows.Forms.DialogResult.Yes Then
                myLogEntry = New DTGlobals.LogFileEntry
                myLogEntry.DemandToolsComponent = "MassImpact"
                myLogEntry.Action = "MassImpact Stopped by user"
                myLogEntry.SalesforceObject = m_Object
                DTGlobalLogFile.WriteLog(myLogEntry)
                DTGlobalLogFile.ForceWriteLog()
                CurrentPage = 3
                Me.UiButtonPrev.Visible = True
                Me.UiButtonNext.Visible = True
                Me.UiButtonPrev.Text = "Step 2 <- Conditions and Settings"
                Me.UiButtonNext.Text = "Update Records"

                Return

            End If

        End If


        myLogEntry = New DTGlobals.LogFileEntry
        myLogEntry.Action = "MassImpact Update Started"
        myLogEntry.DemandToolsComponent = Me.Text
        myLogEntry.SalesforceObject = m_Object
        DTGlobalLogFile.WriteLog(myLogEntry)


        ' With no downloaded rows, batch mode records a task if enabled and then always ends the
        ' program.
        If mc18DataSet.Tables(m_Object).Rows.Count <= 0 Then
            If BatchMode And DTGlobalPrims.CreateBatchTasks Then
                Dim sBuf As String = "No data was downloaded so there was no data to change"
                sBuf += vbCrLf + vbCrLf + "Scenario used: " + BatchScenario
                MakeTask("MassImpact Batch Results", sBuf, 1)
            End If
            If BatchMode Then
                EndDemandTools(False)
            End If
            Return
        End If

        exporter.dataTable = Me.getUpdatingRecordsDataTable(mc18DataSet.Tables(m_Object))
        Dim sFileExtension As String = GetRestoreFileExtension(DTGlobalPrims.RestoreFileExtension, exporter.dataTable.Rows.Count)

        ' The same MIRestore_ naming and counter probe as the bulk path, kept here in a local
        ' because the summary is built in this method.
        restoreFileName = DTGlobalFiles.baseDirRestoreFilesFull & "MIRestore_" & m_Object & "_" & Now.ToString("MMMddyyyy")




        While canSave = False
            If Dir(restoreFileName & "_" & testCounter.ToString("00000") & "." & sFileExtension, FileAttribute.Normal) = "" Then  'need a name for ready file
                canSave = True
            Else
                testCounter = testCounter + 1
            End If
        End While

        restoreFileName = restoreFileName & "_" & testCounter.ToString("00000") & "." & sFileExtension
        exporter.FileName = restoreFileName
        exporter.saveData()

        If exporter.exportError Then
            If Not BatchMode Then
                MsgBox("Could not create restore file so update will stop" + vbCrLf + vbCrLf + "Error: " + exporter.ExportErrorString)
            End If
            myLogEntry = New DTGlobals.LogFileEntry
            myLogEntry.Action = "MassImpact Update Ignored.  Could not create restore file"
            myLogEntry.DemandToolsComponent = Me.Text
            myLogEntry.SalesforceObject = m_Object
            DTGlobalLogFile.WriteLog(myLogEntry)
            If BatchMode Then
                EndDemandTools(False)
            Else
                Me.UiButtonPrev.Visible = True
                Me.UiButtonNext.Visible = True
                Me.UiButtonPrev.Text = "Step 2 <- Conditions and Settings"
                Me.UiButtonNext.Text = "Update Records"

                CurrentPage -= 1
            End If
            Return
        End If

        batchUpdater.tableName = m_Object
        batchUpdater.batchSize = DTGlobalPrims.MassEffectBatchSize


        Dim setFields() As String = SetCond181.sc_SetFields


        timeDelta = Now.Subtract(Me.dtGet.IDS_startTime)
        Me.DownloadStatus.Stat_max = Me.dtGet.IDS_totalCount
        Me.DownloadStatus.Stat_currentValue = Me.dtGet.IDS_curCount

        DownloadStatus.Stat_Status = "Updating " & m_Object & " records"
        DownloadStatus.Stat_min = 1
        ' The progress maximum is every row in the table, while the loop walks only AlvoRix_Use
        ' rows, so the bar can stop short of full.
        DownloadStatus.Stat_max = Me.mc18DataSet.Tables(m_Object).Rows.Count
        DownloadStatus.Stat_currentValue = 1
        DownloadStatus.Visible = True
        DownloadStatus.HideCancel()


        DownloadStatus.BringToFront()
        Application.DoEvents()


        For Each myRow As DataRow In mc18DataSet.Tables(m_Object).Select("AlvoRix_Use")
            timeDelta = Now.Subtract(startTime)
            DownloadStatus.Stat_currentValue = currentCount
            DownloadStatus.Stat_totalTime = timeDelta.Hours.ToString("00") & ":" & timeDelta.Minutes.ToString("00") & ":" & timeDelta.Seconds.ToString("00")


            ' With currentCount starting at 1, messages are first pumped at row 20 and then every
            ' 20 rows.
            If Math.IEEERemainder(currentCount, 20) = 0 Then
                Application.DoEvents()
            End If

            ' All three arrays are reset to Nothing for each row, so ReDim Preserve starts from
            ' one element and no field carries over from the previous record.
            fieldsToChange = Nothing
            newValuesToChange = Nothing
            nullFieldList = Nothing
            Dim tempUpdateLength As Integer = 0
            Dim tempNullUpdateLength As Integer = 0


            For Each currentField In setFields

                currentVal = myRow.Item("New_" & currentField)

                ' The same inclusion test as the bulk path. Non-empty, non-error values go into
                ' fieldsToChange and newValuesToChange at the same index, which keeps the pairs
                ' aligned. Empty values go to nullFieldList only when ProcessBlank is checked;
                ' otherwise they are dropped, as are error values.
                If Not DataItemEqual(myRow, currentField, "New_" & currentField) Or UiCheckBoxUpdateUnchanged.Checked Then
                    If currentVal.Length > 0 And Not (currentVal.ToLower.StartsWith("error:") Or currentVal.ToLower.StartsWith("error*")) Then
                        ReDim Preserve fieldsToChange(tempUpdateLength)
                        ReDim Preserve newValuesToChange(tempUpdateLength)
                        fieldsToChange(tempUpdateLength) = currentField
                        newValuesToChange(tempUpdateLength) = currentVal
                        tempUpdateLength += 1
                    ElseIf currentVal.Length = 0 And UiCheckBoxProcessBlank.Checked Then

                        ReDim Preserve nullFieldList(tempNullUpdateLength)

                        nullFieldList(tempNullUpdateLength) = currentField
                        tempNullUpdateLength += 1

                    End If
                End If
            Next

            ' For example, Name "Acme" and an empty Phone with ProcessBlank on gives fields
            ' {Name}, values {Acme} and nulls {Phone}. A row with nothing to send is skipped and
            ' not counted, and either list may still be Nothing here.
            If (tempUpdateLength + tempNullUpdateLength) >= 1 Then
                batchUpdater.addUpdateObject(myRow.Item("id"), fieldsToChange, newValuesToChange, nullFieldList, "")
            End If
            currentCount += 1
        Next

        ' Called once after the loop so rows still queued below batchSize are sent before
        ' completion is logged.
        batchUpdater.forceUpdate()
        myLogEntry = New DTGlobals.LogFileEntry
        myLogEntry.Action = "MassImpact Update Completed"
        myLogEntry.DemandToolsComponent = Me.Text
        myLogEntry.SalesforceObject = m_Object
        DTGlobalLogFile.WriteLog(myLogEntry)
        DTGlobalLogFile.ForceWriteLog()
        DownloadStatus.Stat_HideStatus()
        DownloadStatus.Visible = False
        DownloadStatus.SendToBack()

        Application.DoEvents()

        ' The same summary as the bulk path, minus the success, failure and blank counts, which
        ' this path does not collect.
        tempEncode = "MassImpact is complete and there were " & DTGlobalLogFile.ErrorCount & " errors." & vbCrLf + vbCrLf + "Results have been logged in the file:  file://" + DTGlobalLogFile.LogFileName.Replace(" ", "~") & vbCrLf + vbCrLf + "Restore file has been saved as: file://" + restoreFileName.Replace(" ", "~")
        DTGlobalLogFile.QuickWriteLogEntry("MassImpact", tempEncode, m_Object, "")
        DTGlobalLogFile.ForceWriteLog()
        util.dtBatchMsgBox(Me.ShowPrompts, tempEncode, "MassImpact", "", m_Object, "", False)


        If Me.BatchMode = True Then
            If DTGlobalPrims.CreateBatchTasks Then
                Dim sBuf2 As String = tempEncode.Replace("~", " ")
                sBuf2 += vbCrLf + vbCrLf + "Scenario used: " + BatchScenario
                MakeTask("MassImpact Batch Results", sBuf2, 1)
            End If

            If schedData.EndOnBatchDone Then
                EndDemandTools(False)
                Return
            End If

            RaiseEvent miBatchDone()

        End If


        CurrentPage = 1
        nextPrevAsync(0)

    End Sub
    ''' <summary>
    ''' Both DBNull counts as equal. When both columns are string-typed and util.DbVarAsString gives
    ''' empty text for each, they are also equal, so null against "" is not a change. Otherwise the
    ''' late-bound = decides. Any exception, such as a missing column or a comparison that throws,
    ''' returns False, so the field is treated as changed.
    ''' </summary>
    Private Function DataItemEqual(ByVal dRow As DataRow, ByVal colName1 As String, ByVal colName2 As String) As Boolean
        Try
            If IsDBNull(dRow.Item(colName1)) And IsDBNull(dRow.Item(colName2)) Then
                Return True
            End If
            If dRow.Table.Columns(colName1).DataType.ToString.ToLower.EndsWith("string") AndAlso dRow.Table.Columns(colName2).DataType.ToString.ToLower.EndsWith("string") Then
                If util.DbVarAsString(dRow.Item(colName1)).Length.Equals(0) Then
                    If util.DbVarAsString(dRow.Item(colName2)).Length.Equals(0) Then
                        Return True
                    End If
                End If
            End If
            If dRow(colName1) = dRow(colName2) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Works on a copy so the caller's table keeps all its rows. Only rows with both AlvoRix_Use
    ''' and AlvoRix_Change set survive. The restore file therefore holds just the records that are
    ''' about to change.
    ''' </summary>
    Private Function getUpdatingRecordsDataTable(ByRef inDataTable As DataTable) As DataTable
        ' Select returns an array snapshot, so rows can be deleted inside the loop. AcceptChanges
        ' then drops the Deleted rows for good, so the Rows.Count used for the file extension
        ' counts only kept rows.
        Dim holdDataTable As DataTable = inDataTable.Copy()

        For Each currentRow As DataRow In holdDataTable.Select("NOT(AlvoRix_Use AND AlvoRix_Change)")
            currentRow.Delete()
        Next

        holdDataTable.AcceptChanges()

        Return holdDataTable
    End Function

    ''' <summary>
    ''' Returns an empty string when the settings are usable; otherwise it returns the first problem
    ''' found. The where-condition is checked before the set values. AcceptChanges runs first so
    ''' rows marked Deleted are removed and not counted.
    ''' </summary>
    Private Function checkStage2Settings() As String

        Dim bufferA As String = ""

        wc3.wc_WhereDataSet.AcceptChanges()
        SetCond181.sc_SetDataSet.AcceptChanges()

        If wc3.wc_WhereDataSet.Tables(0).Rows.Count <= 0 Then
            bufferA = "You must provide a condition for selecting records"

            checkStage2Settings = bufferA
            Return checkStage2Settings
        End If


        If SetCond181.sc_SetDataSet.Tables(m_Object).Rows.Count <= 0 Then
            bufferA = "You have not provided any values to update"

            checkStage2Settings = bufferA
            Return checkStage2Settings
        End If

        Return bufferA

    End Function


End Class

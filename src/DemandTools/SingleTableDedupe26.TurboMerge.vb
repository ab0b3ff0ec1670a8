' Completes a batch merge of duplicate records and records its results. A timer polls
' `_turboMerge` for status, progress and cancellation. Once `_turboMerge` reports `Done`,
' `TurboMerge_FinalizeTurboMerge` runs a fixed sequence: update icons and delete merged rows in
' the local VistaDB file, write merged values onto master rows, reload the grid, write the CSV and
' error logs, optionally build tasks, then show the summary. `LoadXtraFieldDataToSlavesVista`
' copies owner ids and an optional extra field from the `tempload` table onto every master and
' slave, so the logs can report them. The shared state is `_turboMerge`, `_vistaDbFileName`,
' `_dedupeObject` and `DTGlobalLogFile`.
Imports DataStreams.Csv
Imports DemandTools.DTGlobals
Imports System.IO
Imports VistaDB
Imports VistaDB.DDA
Imports VistaDB.Provider

Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

#Region " Load Xtra Field Data to Slaves"

    ''' <summary>
    ''' Reads `tempload` into two hashtables keyed by `Id`, then assigns owner and extra-field
    ''' values to each merge request's master and slaves. `Hashtable.Add` throws on a repeated `Id`,
    ''' so `tempload` must hold each record once.
    ''' </summary>
    Private Sub LoadXtraFieldDataToSlavesVista(ByVal xField As String)
        Dim xFieldList As New Hashtable
        Dim ownerIdList As New Hashtable
        ' An empty `xField` limits both the query and the assignments to owner ids; `xField` must
        ' not be Nothing, since `.Length` is read from it.
        Dim useXField As Boolean = xField.Length > 0

        Dim strSOQL As String = "SELECT Id, OwnerId"
        If useXField Then strSOQL &= ", " & xField
        strSOQL &= " FROM tempload"
        'collect records in the slaves list
        Using VdbConn As New VistaDBConnection("data source = '" & escapeSingleQuotes(_vistaDbFileName, False) & "'")
            VdbConn.Open()
            Using mysel As New VistaDBCommand
                mysel.CommandText = strSOQL
                mysel.Connection = VdbConn
                Using ddr As VistaDBDataReader = mysel.ExecuteReader
                    Do While ddr.Read
                        ownerIdList.Add(ddr("Id"), ddr("OwnerId"))
                        If useXField Then xFieldList.Add(ddr("Id"), DbVarAsString(ddr(xField)))
                    Loop
                End Using
            End Using
        End Using

        'go through the slaves list and replace the xtra log field value with the value we put in the selection dictionary
        For Each merge As SingleMergeRequest In _turboMerge.Values
            ' The `Hashtable` indexer returns Nothing for an absent key, so an id missing from
            ' `tempload` leaves the owner and extra field as Nothing instead of throwing.
            merge.MasterOwnerId = ownerIdList(merge.MasterId)
            If useXField Then merge.MasterXtraField = xFieldList(merge.MasterId)
            For Each slave As SingleSlave In merge.Slaves.Values
                slave.OwnerId = ownerIdList(slave.Id)
                If useXField Then slave.XtraLogField = xFieldList(slave.Id)
            Next
        Next
    End Sub

#End Region 'Load Xtra Field Data to Slaves

#Region " Turbo Merge"

    ''' <summary>
    ''' Runs on the UI thread while the merge proceeds. Each tick copies status and progress to the
    ''' controls and forwards a user cancel to `_turboMerge`.
    ''' </summary>
    Private Sub TurboMergeTimerTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TurboMergeTimer.Tick
        StatusCtl.Stat_Status = _turboMerge.CurrentStatus
        UiProgressBarMerge.Maximum = _turboMerge.TotalMergeGroupsCount
        ' The value is clamped because `ProgressBar` rejects a `Value` above `Maximum`; with 40
        ' groups and a batch counter of 42, the bar shows 40.
        UiProgressBarMerge.Value = Math.Min(_turboMerge.TotalMergeGroupsCount, _turboMerge.CurrentBatchNumber)
        LabelNumberDupes.Text = My.Resources.SingleTableDedupe_MergeGroup_Merge_time_left__ & _turboMerge.MergeTimeLeft
        If StatusCtl.IsCancelled Then _turboMerge.Cancel = True
        If _turboMerge.Done Then
            ' The timer is disabled before finalizing, so later ticks, including ones pumped by
            ' `DoEvents` inside the finalizer, cannot start finalization a second time.
            TurboMergeTimer.Enabled = False
            TurboMerge_FinalizeTurboMerge()
        End If
    End Sub

    ''' <summary>
    ''' The order matters. Icons and deletions are applied, and master fields are written, before
    ''' the grid is reloaded, so the reload reflects both. The logs come next, then optional tasks,
    ''' and finally `TurboMergeEndMergeGroup`, which reports error counts gathered by the earlier
    ''' steps. Each `DoEvents` lets the new status text repaint before a long step.
    ''' </summary>
    Private Sub TurboMerge_FinalizeTurboMerge()
        StatusCtl.Stat_Status = "Resetting icons"
        Application.DoEvents()
        TurboMergeResetIconsVista()
        StatusCtl.Stat_Status = "Updating master record fields"
        Application.DoEvents()
        TurboMergeUpdateMasterFieldsVista()
        ' The grid reload is skipped only when both `BatchProcess` and `_mMergeAfterBatch` are
        ' set.
        If Not (BatchProcess And _mMergeAfterBatch) Then
            StatusCtl.Stat_Status = "Reloading display data"
            Application.DoEvents()
            Vista_ADO_Bridge_ReloadDataTableFromVistaData(False, True, True, False)
        End If
        StatusCtl.Stat_Status = "Logging merged records"
        Application.DoEvents()
        TurboLogSlaveMerges()
        StatusCtl.Stat_Status = "Logging merge data"
        Application.DoEvents()
        TurboMergeLogAllMergeData(UiComboBoxLogField.Text)
        StatusCtl.Stat_Status = "Logging owner reassignments"
        Application.DoEvents()
        TurboMergeLogReassignOwnerData()
        StatusCtl.Stat_Status = "Updating error log"
        Application.DoEvents()
        TurboMergeUpdateErrorLog()
        DTGlobalLogFile.ForceWriteLog()
        ' Tasks receive the log field name only when the extra-field box is checked; otherwise
        ' they get an empty string.
        If UiCheckBoxTaskPerMerge.Checked Then
            Dim useLog As String = ""
            If UiCheckBoxExtraField.Checked Then
                useLog = UiComboBoxLogField.Text
            End If
            StatusCtl.Stat_Status = "Building post merge tasks"
            Application.DoEvents()
            PostMerge_BuildTasks(useLog)
        End If
        StatusCtl.Stat_HideStatus()
        UiProgressBarMerge.Visible = False
        LabelNumberDupes.Text = ""
        hst_snMain.ShowApiLimits()
        ' The merging flag is cleared before the end-of-group step, which may raise the batch-done
        ' event or clear the scenario.
        _isCurrentlyMerging = False
        TurboMergeEndMergeGroup()
    End Sub

    ''' <summary>
    ''' Masters that merged successfully get their icons reset in VistaDB. Successful slaves are
    ''' deleted from VistaDB and, outside batch mode, also removed from the bound `DataSet` table.
    ''' </summary>
    Private Sub TurboMergeResetIconsVista()
        If _turboMerge.SuccessfullMasterCount > 0 Then
            'Set icons for master records to new record
            Vista_ResetIconsVistaRow(_turboMerge.SuccessfullMasters)
        End If

        If _turboMerge.SuccessfullSlaveCount > 0 Then
            'delete merged records
            Vista_DeleteMultipleVistaRow(_turboMerge.SuccessfullSlaves)
            If Not BatchProcess Then
                'remove deleted records from data grid
                For Each key As String In _turboMerge.SuccessfullSlaves
                    ' `Rows.Find` looks up by the table's primary key; calling `AcceptChanges`
                    ' after `Delete` removes the row outright instead of leaving it pending as
                    ' Deleted.
                    Dim s = _vistaLinkedDataSet.Tables(_dedupeObject).Rows.Find(key)
                    s.Delete()
                    s.AcceptChanges()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps each field name from the object's metadata, lower-cased, to its declared length, taking
    ''' only rows whose length is above zero. Lower-casing makes later lookups case-insensitive. Two
    ''' names differing only in case would make `Add` throw.
    ''' </summary>
    Public Function TurboMergeFindStringFieldLengths() As Hashtable
        Dim retTable As New Hashtable
        Dim stringRows() As System.Data.DataRow = DTGlobalMetaData.MetaDataTable(_dedupeObject).Select("length > 0")
        For Each field_row As System.Data.DataRow In stringRows
            retTable.Add(field_row.Item("field").ToString.ToLower, field_row.Item("length"))
        Next
        Return retTable
    End Function

    ''' <summary>
    ''' Returns a copy of the request array in which each value in `Dlist` is cut to the metadata
    ''' length of the field at the same index in `Flist`; the two lists are parallel.
    ''' </summary>
    Public Function TurboMergeFixTrunkatedTextFieldsFromMergeRequest(ByVal smrData() As DemandTools.SingleMergeRequest) As DemandTools.SingleMergeRequest()
        Dim retArray(UBound(smrData)) As DemandTools.SingleMergeRequest
        Dim stringFieldList As Hashtable = TurboMergeFindStringFieldLengths()
        System.Array.Copy(smrData, retArray, retArray.Length)
        For Each mergeObj As SingleMergeRequest In retArray
            If Not IsNothing(mergeObj.Flist) Then
                For i As Int32 = 0 To UBound(mergeObj.Flist)
                    If stringFieldList.ContainsKey(mergeObj.Flist(i).ToLower) Then
                        ' `Math.Min` shortens only values that are too long: with a length of 80,
                        ' a 100-character value keeps its first 80 characters and a 50-character
                        ' value is left unchanged.
                        mergeObj.Dlist(i) = mergeObj.Dlist(i).Substring(0, Math.Min(stringFieldList.Item(mergeObj.Flist(i).ToLower), mergeObj.Dlist(i).Length))
                    End If
                Next
            End If
        Next
        Return retArray
    End Function

    ''' <summary>
    ''' Writes each merge request's chosen field values onto its master row through the VistaDB DDA
    ''' API. Values from `Flist`/`Dlist` are set and posted first, then the fields in `Nlist` are
    ''' set to null and posted. A failure on one request is logged and counted, and the loop
    ''' continues with the next request.
    ''' </summary>
    Private Sub TurboMergeUpdateMasterFieldsVista()
        Dim masterRow As IVistaDBRow
        Dim ddbTableColumns() As String = VistaDbUtil.VistaTableColumns(_vistaDbFileName, _dedupeObject)
        Dim hasOwnerAlias As Boolean = InListArray("owner.alias", ddbTableColumns, False)
        Dim hasOwnerName As Boolean = InListArray("owner.name", ddbTableColumns, False)
        ' Defaults `DTCulture` to en-US so the string-to-type conversions below parse numbers and
        ' dates the same way on every machine.
        If IsNothing(DTCulture) Then DTCulture = New System.Globalization.CultureInfo("en-us")
        Using VistaDB As IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA.OpenDatabase(_vistaDbFileName, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
            Using vist_table As IVistaDBTable = VistaDB.OpenTable(_dedupeObject, True, False)
                For Each smr As SingleMergeRequest In TurboMergeFixTrunkatedTextFieldsFromMergeRequest(_turboMerge.ItemArray)
                    Try
                        ' A request with neither field list needs no row lookup, so its master is
                        ' skipped.
                        If Not IsNothing(smr.Flist) Or Not IsNothing(smr.Nlist) Then
                            ' Positions the table on the master row using a key expression on the
                            ' `PK_Id` index; the writes below act on the row that becomes current.
                            vist_table.Find("Id:'" & smr.MasterId & "'", "PK_Id", False, False)
                            masterRow = vist_table.CurrentRow
                            If Not IsNothing(smr.Flist) Then
                                For i As Int32 = 0 To UBound(smr.Flist)
                                    'check to ensure field is in database so any selected field that wasn't in the query (due to table join) doesn't cause an error

                                    If InListArray(smr.Flist(i), ddbTableColumns, False) Then
                                        '*  VDB 5 - Value assignment changed and method of type conversion changed to use ChangeType
                                        '*   Uses new DDA structure. (VistaDB 5.1)
                                        masterRow(smr.Flist(i)).Value = Convert.ChangeType(smr.Dlist(i), masterRow(smr.Flist(i)).SystemType, DTCulture)
                                    End If
                                Next
                                ' The denormalized owner columns are refreshed from the `OwnerId`
                                ' now in the row, which the loop above may have just changed.
                                If hasOwnerAlias Then
                                    masterRow("Owner.Alias").Value = StdUserMetaInformation.Item(masterRow("OwnerId").Value).UserAlias
                                End If
                                If hasOwnerName Then
                                    masterRow("Owner.Name").Value = StdUserMetaInformation.Item(masterRow("OwnerId").Value).FullName
                                End If
                                ' Reassigning the current row and calling `Post` is what persists
                                ' the edited values to the table.
                                vist_table.CurrentRow = masterRow
                                vist_table.Post()
                            End If

                            ' Nulls are applied after the field values have been posted, so a
                            ' field named in both lists ends up null.
                            If Not IsNothing(smr.Nlist) Then
                                For i As Int32 = 0 To UBound(smr.Nlist)
                                    If InListArray(smr.Nlist(i), ddbTableColumns, False) Then
                                        vist_table.PutNull(smr.Nlist(i))
                                    End If
                                Next
                                vist_table.Post()
                            End If
                        End If
                    Catch ex As Exception
                        ' The catch sits inside the loop, so one bad master row does not stop the
                        ' remaining requests from being written.
                        Dim errEntry As New LogFileEntry()
                        errEntry.Action = "Update Master Fields Failure"
                        errEntry.SalesforceObject = _dedupeObject
                        errEntry.FromID = smr.MasterId
                        errEntry.ErrorMessage &= "Msg:" & ex.Message
                        DTGlobalLogFile.WriteLog(errEntry)
                        DTGlobalLogFile.IncrementErrorCount()
                    End Try
                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Appends one CSV line for each successful slave whose owner differs from its master's owner,
    ''' and skips failed requests. `FileMode.Append` creates the file when it does not exist. Any
    ''' exception stops the whole log and is recorded as a single error.
    ''' </summary>
    Private Sub TurboLogSlaveMerges()
        'log here any slave records that have changed owner
        'make it so that we only log the slave owner change if the merge was actually done (not if the merge failed)
        Try
            If Not _turboMerge.AreThereSlaveOwnerChanges Then Exit Sub
            Using MakerLogStream As New FileStream(GetSlaveOwnerChangeFileName(False), FileMode.Append)
            Using MakerLogWriter As New StreamWriter(MakerLogStream)
            For Each smr As SingleMergeRequest In _turboMerge.Values()
                If smr.Failed Then Continue For
                For Each ss As SingleSlave In smr.Slaves.Values
                    If Not ss.OwnerId.Equals(smr.MasterOwnerId) _
                        And ss.Success Then
                        ' The time is converted to UTC before formatting, which matches the
                        ' literal `Z` suffix. The last three columns are the slave owner's active
                        ' flag and the master's and slave's extra field values, each wrapped in
                        ' double quotes.
                        MakerLogWriter.WriteLine(ss.Mergetime.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ") & "," &
                                    _dedupeObject & "," & smr.MasterId &
                                    "," & smr.MasterOwnerId & "," & ss.Id & "," & ss.OwnerId &
                                    "," & DTGlobalMetaData.UserMetaInforation.Item(ss.OwnerId).IsActive.ToString &
                                    ",""" & smr.MasterXtraField & """,""" & ss.XtraLogField & """")
                    End If
                Next
            Next
            End Using
            End Using
        Catch ex As Exception
            Dim errEntry As New LogFileEntry()
            errEntry.Action = "Slave Owner Change Log Failure"
            errEntry.SalesforceObject = _dedupeObject
            errEntry.ErrorMessage &= "Msg:" & ex.Message
            DTGlobalLogFile.WriteLog(errEntry)
            DTGlobalLogFile.IncrementErrorCount()
        End Try
    End Sub

    ''' <summary>
    ''' Writes a new, uniquely named CSV with a header row and then one row per successful slave of
    ''' each request that did not fail. The same eight-element array is refilled for every record.
    ''' </summary>
    Public Sub TurboMergeLogAllMergeData(ByVal extraField As String)
        Dim MergeLogFileName As String = GetUniqueFileName(DTGlobalFiles.baseDirLogFilesFull & "MergeRecord", "csv", "yyyyMMdd")
        Dim MergeLogWriter As New CsvWriter(MergeLogFileName)
        Dim MergeField(7) As String
        ' When no extra field is chosen, the last two headers become `Master_UnusedField` and
        ' `Merged_UnusedField`.
        If Not UiCheckBoxExtraField.Checked Then extraField = "UnusedField"
        MergeField(0) = "MergeTime"
        MergeField(1) = "ObjectType"
        MergeField(2) = "MasterId"
        MergeField(3) = "MasterOwnerId"
        MergeField(4) = "MergedId"
        MergeField(5) = "MergedOwnerId"
        MergeField(6) = "Master_" & extraField
        MergeField(7) = "Merged_" & extraField
        MergeLogWriter.WriteRecord(MergeField)
        For Each smr As SingleMergeRequest In _turboMerge.Values
            If smr.Failed Then Continue For
            For Each ss As SingleSlave In smr.Slaves.Values
                If ss.Success Then
                    MergeField(0) = ss.Mergetime.ToUniversalTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
                    MergeField(1) = _dedupeObject
                    MergeField(2) = smr.MasterId
                    MergeField(3) = smr.MasterOwnerId
                    MergeField(4) = ss.Id
                    MergeField(5) = ss.OwnerId
                    MergeField(6) = smr.MasterXtraField
                    MergeField(7) = ss.XtraLogField
                    MergeLogWriter.WriteRecord(MergeField)
                End If
            Next
        Next
        MergeLogWriter.Close()
    End Sub

    Public Sub TurboMergeLogReassignOwnerData()
        ' When no owner reassignments were recorded, the method returns before any file is
        ' created.
        If _turboMerge.ReassignOwnerListing.Count = 0 Then Exit Sub
        Dim OwnerChangeLogFileName As String = GetUniqueFileName(DTGlobalFiles.baseDirLogFilesFull & "SubObjectOwnerChange", "csv", "yyyyMMdd")
        Dim OwnerChangeLogWriter As New CsvWriter(OwnerChangeLogFileName)
        Dim OwnerChangeLogField(5) As String
        OwnerChangeLogField(0) = "Id"
        OwnerChangeLogField(1) = "MasterId"
        OwnerChangeLogField(2) = "MergedOwnerId"
        OwnerChangeLogField(3) = "MasterOwnerId"
        OwnerChangeLogField(4) = "ObjectType"
        OwnerChangeLogField(5) = "ChangeTime"
        OwnerChangeLogWriter.WriteRecord(OwnerChangeLogField)
        For Each o As OwnerChange In _turboMerge.ReassignOwnerListing
            OwnerChangeLogField(0) = o.Id
            OwnerChangeLogField(1) = o.MasterId
            OwnerChangeLogField(2) = o.OwnerId
            OwnerChangeLogField(3) = o.MasterOwnerId
            OwnerChangeLogField(4) = o.ObjectType
            OwnerChangeLogField(5) = o.ChangeTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
            OwnerChangeLogWriter.WriteRecord(OwnerChangeLogField)
        Next
        OwnerChangeLogWriter.Close()
    End Sub

    ''' <summary>
    ''' Writes to the global log. A request that did not fail gets one entry per slave, timed by the
    ''' slave's merge time or else the request's. A failed request gets a single entry carrying only
    ''' its master. Salesforce errors on any request are then logged one entry each.
    ''' </summary>
    Public Sub TurboMergeUpdateErrorLog()
        For Each smr As SingleMergeRequest In _turboMerge.Values
            Dim logEntry As LogFileEntry
            If Not smr.Failed Then
                For Each ss As SingleSlave In smr.Slaves.Values
                    logEntry = New LogFileEntry()
                    With logEntry
                        If IsNothing(ss.Mergetime) Then
                            .LogTime = smr.MergeTime
                        Else
                            .LogTime = ss.Mergetime
                        End If
                        .Action = "Merge to Master"
                        .DemandToolsComponent = "Single Table Dedupe"

                        .SalesforceObject = _dedupeObject
                        .SalesforceOperation = "Merge"
                        .FromID = smr.MasterId
                        .ToID = ss.Id
                        .FromCustomField = smr.MasterXtraField
                        .ToCustomField = ss.XtraLogField
                    End With
                    DTGlobalLogFile.WriteLog(logEntry)
                Next
            Else
                logEntry = New LogFileEntry()
                With logEntry
                    .Action = "Merge To Master"
                    .DemandToolsComponent = "Single Table Dedupe"

                    .SalesforceObject = _dedupeObject
                    .SalesforceOperation = "Merge"
                    .FromID = smr.MasterId
                    .FromCustomField = smr.MasterXtraField
                End With
                DTGlobalLogFile.WriteLog(logEntry)
            End If
            If Not IsNothing(smr.SfdcError) Then
                For Each mergeErr As salesforce.Sforce.Error In smr.SfdcError
                    logEntry = New LogFileEntry()
                    ' Builds a message from the error's text, status code and field names, each
                    ' field name followed by a comma.
                    logEntry.ErrorMessage &= "Msg:" & mergeErr.message & " StatusCode:" & mergeErr.statusCode & " Fields: "
                    If Not IsNothing(mergeErr.fields) Then
                        For Each field As String In mergeErr.fields
                            logEntry.ErrorMessage &= field & ","
                        Next
                    End If
                    logEntry.ErrorMessage &= "  "
                    logEntry.Action = "Merge Call Failure"
                    DTGlobalLogFile.WriteLog(logEntry)
                Next
                ' The error count rises once per request that has errors, however many errors that
                ' request returned.
                DTGlobalLogFile.IncrementErrorCount()
            End If
        Next
        DTGlobalLogFile.ForceWriteLog()
    End Sub

    ''' <summary>
    ''' Builds and records the summary, then shows, files or emails it according to the prompt and
    ''' checkbox settings. In a batch run with merge-after-batch, it also signals completion and
    ''' either ends the program or clears the scenario for the next batch.
    ''' </summary>
    Private Sub TurboMergeEndMergeGroup()
        StatusCtl.Stat_HideStatus()
        DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Dedupe complete", "", "")
        Dim finalMsg As String = "Deduplication by group is complete and " & _
            (_turboMerge.SuccessfullMasterCount + _turboMerge.SuccessfullSlaveCount).ToString & " " & _
            _dedupeObject & " objects were merged into " & _turboMerge.SuccessfullMasterCount & " " & _
            _dedupeObject & "(s)" & vbCrLf & "There were " & DTGlobalLogFile.ErrorCount & _
            " errors." & vbCrLf & "Results have been logged in the file:  file://" & _
            DTGlobalLogFile.LogFileName.Replace(" ", "~")
        DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Batch Dedupe", _dedupeObject, (_turboMerge.SuccessfullMasterCount + _turboMerge.SuccessfullSlaveCount).ToString & " " & _
            _dedupeObject & " objects were merged into " & _turboMerge.SuccessfullMasterCount & " " & _
            _dedupeObject & "(s)" & vbCrLf & "There were " & DTGlobalLogFile.ErrorCount & _
            " errors.")
        DTGlobalLogFile.ForceWriteLog()
        _mergeText.AppendLine("After deduplication there were " & DTGlobalLogFile.ErrorCount & " errors.")
        If _turboMerge.Cancel Then
            ' A cancelled run reuses the same text, with only the completion phrase replaced.
            finalMsg = finalMsg.Replace("is complete", "was cancelled")
        End If
        If _mShowPrompts Then DMsgBox(finalMsg, "Deduplication Complete")
        If DTGlobalPrims.CreateBatchTasks And _mBatchProcess Then MakeTask("Single Table Dedupe Batch Results", _mergeText.ToString, 1)
        If Not _mBatchProcess And UiCheckBoxSummeryTask.Checked Then MakeTask("Single Table Dedupe Results", finalMsg.ToString, 1)
        ' The email swaps `~` back to spaces, restoring the readable log path.
        If UiCheckBoxCreateSummaryEmail.Checked Then MakeSfdcEmail("Single Table Dedupe Results", finalMsg.ToString.Replace("~", " "))
        DTGlobalLogFile.ForceWriteLog()
        SetLabelNumberDupesText()
        ' The event is raised before the program ends or the scenario is cleared.
        If _mBatchProcess And _mMergeAfterBatch Then
            RaiseEvent SingleTableDedupeBatchDone()
            If SchedData.EndOnBatchDone Then
                EndDemandTools(False)
            Else 'Clear for next batch
                Scenario_ClearScenario(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unmarks every selected row whose icon is the NoMaster icon, so groups that have no master
    ''' are left out of the merge. The enum is written into the SQL as its integer value.
    ''' </summary>
    Private Sub RemoveCheckNoMasterVista()
        Dim vistaQuery As String = "UPDATE " & _dedupeObject & " SET AlvoRix_Use = False WHERE (AlvoRix_Use = True) AND (AlvoRix_Icon = " & CInt(Enums.Icon.NoMaster) & ")"
        VistaDbUtil.RunVistaSql(_vistaDbFileName, vistaQuery)
    End Sub

#End Region 'Turbo Merge

#Region " Turbo Merge Vars"

#End Region 'Turbo Merge Vars

#Region " Designer Variables"

#End Region 'Designer Variables

End Class

' Finishes one dedupe merge group and decides what runs next. A timer polls the background merge
' object until it is done or cancelled. EndMergeGroup then deletes or renames the non-master
' records in Salesforce and removes them from the local VistaDB table and the in-memory DataSet.
' It then either starts the next batched group or does the end-of-run work: grid reload, restoring
' ownership to inactive users, logging, batch tasks and the summary. Helper queries over the local
' table find each group's master and slaves and flag groups that have slaves but no master. Fields
' such as _mergeGroupKey, _mergeGroupSlaves, _mergeGroupsBatchIdx and _afterDupeUserReassign carry
' state between these steps.
Imports System.Text
Imports CRMfusionDataLoader
Imports System.Threading
Imports VistaDB
Imports VistaDB.DDA
Imports VistaDB.Provider

Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"

#End Region

#Region "Merging"

    ''' <summary>
    ''' When failedLastMerge is True, the group's slave handling and local row removal are skipped,
    ''' but the status, logging and batch continuation below still run.
    ''' </summary>
    Private Sub EndMergeGroup(Optional failedLastMerge As Boolean = False)
        Dim message As String

        If failedLastMerge = False Then
            ' Reassignments for inactive owners are added to _afterDupeUserReassign group by
            ' group, so FixInactiveUsers handles them once, after the last group.
            If _dtMergeObjs.InactiveReassign.urListCount > 0 Then
                _afterDupeUserReassign.urAppend(_dtMergeObjs.InactiveReassign.urList)
            End If

            Dim logEntry As DTGlobals.LogFileEntry
            ' The Delete option removes the non-master records in Salesforce; any other choice
            ' renames them with the prefix through RenameSlaves.
            If UiRadioButtonDelete.Checked = True Then
                logEntry = New DTGlobals.LogFileEntry
                logEntry.Action = "Deleting Non-Master Records"
                logEntry.DemandToolsComponent = Me.Text
                logEntry.SalesforceObject = _dedupeObject
                DTGlobalLogFile.WriteLog(logEntry)
                StatusCtl.Stat_Status = "Deleting objects"
                If Not IsNothing(_mergeGroupSlaves) Then DelSlaves(_mergeGroupSlaves)
            Else
                logEntry = New DTGlobals.LogFileEntry
                logEntry.Action = "Renaming Non-Master Records"
                logEntry.DemandToolsComponent = Me.Text
                logEntry.SalesforceObject = _dedupeObject
                DTGlobalLogFile.WriteLog(logEntry)
                StatusCtl.Stat_Status = "Renaming records"
                If Not IsNothing(_mergeGroupSlaves) Then RenameSlaves(_mergeGroupSlaves)
            End If
            ' The local table is updated after the Salesforce change in both branches, so the
            ' master is marked and the slaves leave the grid either way.
            DelRowsVista(_mergeGroupKey, _mergeGroupSlaves)
        End If

        TimerRefreshStatus.Enabled = False
        StatusCtl.Stat_HideStatus()
        Dim endEntry = New DTGlobals.LogFileEntry
        endEntry.Action = "Dedupe action for single group ended"
        endEntry.DemandToolsComponent = Me.Text
        endEntry.SalesforceObject = _dedupeObject
        DTGlobalLogFile.WriteLog(endEntry)
        DTGlobalLogFile.ForceWriteLog()
        ' The elapsed time of this group, measured from _startTime, is added to _mergeTimeLeft.
        _mergeTimeLeft.AddTimeSpan(Now.Subtract(_startTime))
        ' A nonzero batch index hands control straight back to MergeGroup and skips the end-of-run
        ' block. The grid reload, ownership fix and summary therefore happen only once the index
        ' reaches 0.
        If _mergeGroupsBatchIdx >= 1 Then
            MergeGroup(_dtMergeObjs.ShowEndMsg)
            Exit Sub
        Else
            ' The grid is reloaded from the local table before the tempload table is dropped.
            Vista_ADO_Bridge_ReloadDataTableFromVistaData(False, True, True, False)
            VistaDbUtil.DropVistaTable(_vistaDbFileName, "tempload")
            ' Ownership is restored here only when Salesforce's own merge is off and the
            ' keep-ownership option is chosen.
            If UiCheckBoxUseSalesforceMerge.Checked = False And UiRadioButtonKeepOwnership.Checked = True Then
                'FIX USERS
                If _afterDupeUserReassign.urListCount > 0 Then
                    StatusCtl.Stat_Status = "Adjusting ownership for inactive owners"
                    FixInactiveUsers(_afterDupeUserReassign)
                End If
            End If

            ' The reported total adds the two counters. For example, _mergedObjectCount 7 and
            ' _mergeCount 3 give "10 … objects were merged into 3".
            DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", _
                                 "Batch Dedupe", _
                                 _dedupeObject, _
                                 CStr(_mergedObjectCount + _mergeCount) & " " & _
                                      _dedupeObject & _
                                      " objects were merged into " & CStr(_mergeCount) & " " & _
                                      _dedupeObject & "(s)" & vbCrLf & _
                                 "There were " & CStr(DTGlobalLogFile.ErrorCount) & " errors.")
            _mergeText.AppendLine("After deduplication there were " & CStr(DTGlobalLogFile.ErrorCount) & " errors.")
            ' A batch-results task is created only when batch tasks are enabled and this run is a
            ' batch that merges after the batch.
            If DTGlobalPrims.CreateBatchTasks = True And _mBatchProcess And _mMergeAfterBatch Then
                MakeTask("Single Table Dedupe Batch Results", _mergeText.ToString, 1)
                DTGlobalLogFile.ForceWriteLog()
            End If

            message = "Deduplication by group is complete and " & CStr(_mergedObjectCount + _mergeCount) & " " & _
                                               _dedupeObject & " objects were merged into " & CStr(_mergeCount) & " " & _
                                               _dedupeObject & "(s)" & vbCrLf & _
                                               "There were " & CStr(DTGlobalLogFile.ErrorCount) & " errors." & vbCrLf & _
                                               "Results have been logged in the file:  file://" & _
                                               DTGlobalLogFile.LogFileName.Replace(" ", "~")

            ' The refresh and the completion dialog need ShowEndMsg and ShowPrompts, and the
            ' dialog itself also needs _mShowPrompts.
            If _dtMergeObjs.ShowEndMsg = True And ShowPrompts Then
                StatusCtl.Stat_Status = "Updating grid from salesforce"
                RefreshSfDataVista()
                DTGlobalLogFile.ForceWriteLog()
                If _mShowPrompts Then DMsgBox(message, "Deduplication Complete")
                UiProgressBarMerge.Visible = False
                SetLabelNumberDupesText()
            End If
            ' After a batch run, listeners get SingleTableDedupeBatchDone. The program then either
            ' ends, when the schedule asks for it, or clears the scenario for the next use.
            If _mBatchProcess And _mMergeAfterBatch Then
                RaiseEvent SingleTableDedupeBatchDone()
                If SchedData.EndOnBatchDone = True Then
                    EndDemandTools(False)
                    Exit Sub
                Else
                    Scenario_ClearScenario(True)
                End If
            End If
        End If
        ' The merging flag is cleared only after every path through the end-of-run block except
        ' the EndDemandTools exit.
        DTGlobalLogFile.ForceWriteLog()
        _isCurrentlyMerging = False
        hst_snMain.ShowApiLimits()
    End Sub

    ''' <summary>
    ''' Writes merged values into the master row of the local table. flist and dlist are parallel:
    ''' dlist(i) is text converted to the column type of flist(i) using DTCulture. Columns in nlist
    ''' are set to null. Names absent from the table are skipped, and Owner.Alias and Owner.Name are
    ''' recomputed from the row's OwnerId.
    ''' </summary>
    Private Sub Merge_NonSFDCUpdateMasterFieldsVista(masterId As String, flist() As String, dlist() As String, nlist() As String)
        Dim row As IVistaDBRow

        Dim fields() As String = VistaDbUtil.VistaTableColumns(_vistaDbFileName, _dedupeObject)

        Dim bOwnAlias As Boolean = InListArray("owner.alias", fields, False)
        Dim bOwnName As Boolean = InListArray("owner.name", fields, False)

        ' Without a culture, conversions of dates and numbers in dlist would have none to use, so
        ' en-us is the default.
        If IsNothing(DTCulture) = True Then
            DTCulture = New Globalization.CultureInfo("en-us")
        End If


        Using VistaDb As IVistaDBDatabase = VistaDBEngine.Connections.OpenDDA _
            .OpenDatabase(_vistaDbFileName, VistaDBDatabaseOpenMode.NonexclusiveReadWrite, Nothing)
            Using vistaTable As IVistaDBTable = VistaDb.OpenTable(_dedupeObject, True, False)
                ' Any exception, whether from the lookup, a type conversion or an owner lookup, is
                ' swallowed, and the row is then not posted.
                Try
                    If Not IsNothing(flist) Or Not IsNothing(nlist) Then
                        ' The table is positioned on the master row through the PK_Id index before
                        ' CurrentRow is read.
                        vistaTable.Find("Id:'" & masterId & "'", "PK_Id", False, False)
                        row = vistaTable.CurrentRow
                        With row
                            If Not IsNothing(flist) Then
                                For i As Integer = 0 To UBound(flist)
                                    If InListArray(flist(i), fields, False) Then
                                        .Item(flist(i)).Value = Convert.ChangeType(dlist(i), .Item(flist(i)).SystemType, DTCulture)
                                    End If
                                Next
                            End If
                            If Not IsNothing(nlist) Then
                                For i As Integer = 0 To UBound(nlist)
                                    If InListArray(nlist(i), fields, False) Then
                                        .Item(nlist(i)).Value = DBNull.Value
                                    End If
                                Next
                            End If
                            ' The owner fields are read after the flist updates, so if OwnerId was
                            ' merged, the new owner's alias and name are stored.
                            If bOwnAlias = True Then .Item("Owner.Alias").Value = StdUserMetaInformation.Item(CStr(.Item("OwnerId").Value)).UserAlias
                            If bOwnName Then .Item("Owner.Name").Value = StdUserMetaInformation.Item(CStr(.Item("OwnerId").Value)).FullName
                        End With
                        vistaTable.CurrentRow = row
                        vistaTable.Post()
                    End If
                Catch ex As Exception
                End Try

            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Setting the batch index to 0 ensures no further group starts. The merge process is stopped,
    ''' and the wizard goes back to step 0.
    ''' </summary>
    Private Sub EndMergeGroupCancel()
        Dim message As String
        _mergeGroupsBatchIdx = 0
        _dtMergeObjs.KillProcess()
        LabelNumberDupes.Text = _statusTextHolder
        UiProgressBarMerge.Visible = False
        Dim logEntry = New DTGlobals.LogFileEntry
        logEntry.Action = "Dedupe Cancelled"
        logEntry.DemandToolsComponent = Me.Text
        logEntry.SalesforceObject = _dedupeObject
        DTGlobalLogFile.WriteLog(logEntry)
        DTGlobalLogFile.ForceWriteLog()
        CurrentStep = 0
        NextPrevAsync(0)
        message = "Deduplication was cancelled and there were " & CStr(DTGlobalLogFile.ErrorCount) & " errors." & vbCrLf & _
                                              "Results have been logged in the file:  file://" & DTGlobalLogFile.LogFileName.Replace(" ", "~")
        If _dtMergeObjs.ShowEndMsg = True And ShowPrompts Then
            If _mShowPrompts Then DMsgBox(message, "Deduplication Cancelled")
        End If
    End Sub

    ''' <summary>
    ''' For each inactive user, the user is activated, each listed record of each object type is set
    ''' back to that user's InactiveUserId in one batch update per type, and the user is then
    ''' deactivated. The activation has to come before the owner updates, and the deactivation after
    ''' them.
    ''' </summary>
    Private Shared Sub FixInactiveUsers(inactiveReassign As UserReassignList)
        Dim newSfdt As New sForceDT
        Dim objectName As String
        Dim reAtUserList As UserReassignList
        Dim userReAt As UserReassign
        ' These single-element arrays are reused for every user and record, and their contents are
        ' overwritten on each pass.
        Dim params(0) As String
        Dim fields(0) As String
        Dim values(0) As String
        Dim updateObj As sForceDT.BatchUpdateObjects
        Dim newOwnerArray(0) As String
        Dim newOwner(0) As String
        fields(0) = "IsActive"
        values(0) = "1"
        newOwnerArray(0) = "OwnerId"
        ' An empty list returns before any user is activated.
        If inactiveReassign.urListCount = 0 Then Exit Sub
        For Each inactiveUserId As String In inactiveReassign.UserIds
            params(0) = inactiveUserId
            values(0) = "1"   'activate him so he can be reassigned
            newSfdt.UpdateObjectsFromIDs("User", params, fields, values, Nothing)
            reAtUserList = inactiveReassign.byUserID(inactiveUserId)
            For Each objectName In reAtUserList.ObjectTypes
                updateObj = New sForceDT.BatchUpdateObjects
                updateObj.tableName = objectName
                For Each userReAt In reAtUserList.IdsByObject(objectName)
                    newOwner(0) = userReAt.InactiveUserId
                    updateObj.addUpdateObject(userReAt.sfID, newOwnerArray, newOwner, Nothing, "")
                Next
                updateObj.forceUpdate()
            Next
            params(0) = inactiveUserId
            values(0) = "0"   'DEactivate him because we are finished
            newSfdt.UpdateObjectsFromIDs("User", params, fields, values, Nothing)
        Next
    End Sub

    ''' <summary>
    ''' First, the group's in-use rows (the master) get the Rubbish icon, which RefreshSfDataVista
    ''' later uses to pick the IDs to re-pull. Then the slave rows are deleted from the local table
    ''' by Id.
    ''' </summary>
    Private Sub DelRowsVista(key As String, slaves As String())
        Dim qrySaveMasters As New StringBuilder
        Dim qryDeleteDupes As New StringBuilder
        qrySaveMasters.Append("Update ")
        qrySaveMasters.Append(_dedupeObject)
        qrySaveMasters.Append(" SET AlvoRix_Icon = ")
        qrySaveMasters.Append(CInt(Enums.Icon.Rubbish))
        qrySaveMasters.Append(" WHERE AlvoRix_dupeKey = '")
        qrySaveMasters.Append(util.escapeSingleQuotes(key, False))
        qrySaveMasters.Append("' AND AlvoRix_Use = True")

        qryDeleteDupes.Append("Delete FROM [")
        qryDeleteDupes.Append(_dedupeObject)
        qryDeleteDupes.Append("] WHERE Id IN(")

        For Each slave In slaves
            qryDeleteDupes.Append("'" & util.escapeSingleQuotes(slave, False) & "',")
        Next
        ' Drops the trailing comma. For example, slaves "a" and "b" give "Delete FROM [obj] WHERE
        ' Id IN('a','b')".
        qryDeleteDupes.Length -= 1
        qryDeleteDupes.Append(")")

        VistaDbUtil.RunVistaSqlNonQuery(_vistaDbFileName, qrySaveMasters.ToString)
        VistaDbUtil.RunVistaSqlNonQuery(_vistaDbFileName, qryDeleteDupes.ToString)

        ' The same slaves are removed from the in-memory DataSet through its primary key.
        ' AcceptChanges makes the deletion final instead of leaving it pending.
        For Each slave In slaves
            With _vistaLinkedDataSet.Tables.Item(_dedupeObject).Rows.Find(slave)
                .Delete()
                .AcceptChanges()
            End With
        Next

    End Sub
    ''' <summary>
    ''' Each ID is queued in one batch delete, which forceDelete sends.
    ''' </summary>
    Private Sub DelSlaves(slaveIDs() As String)
        Dim updateObjects As New sForceDT.BatchDeleteObjects
        For Each slaveID In slaveIDs
            updateObjects.addDeleteObject(slaveID)
        Next
        updateObjects.forceDelete()
    End Sub

    ''' <summary>
    ''' Fetches the current value of the chosen field for each slave, then writes the prefix plus
    ''' that value back. For example, prefix "DUP-" and value "Acme" give "DUP-Acme".
    ''' </summary>
    Private Sub RenameSlaves(slaveIDs() As String)
        Dim updateObjects As New sForceDT.BatchUpdateObjects
        Dim sFSF As New sForceDT
        Dim strFields(0) As String
        Dim strValues(0) As String
        Dim getFields(1) As String
        Dim fType(1) As Integer
        getFields(0) = "id"
        getFields(1) = UiComboBoxField.SelectedItem.Text
        fType(0) = 0
        fType(1) = 0
        updateObjects.tableName = _dedupeObject
        Dim dumpDs As DataSet = BuildDumpDataSet("tempLoad", _dedupeObject, getFields, fType)

        ' The fetched rows land in the dump DataSet's _dedupeObject table, holding only id and the
        ' chosen field.
        sFSF.RetreiveIntoDataSet(dumpDs, strArray2CSV(getFields, ",", "", "", ""), _dedupeObject, slaveIDs, "")
        strFields(0) = UiComboBoxField.Text
        For Each RecRow As DataRow In dumpDs.Tables(_dedupeObject).Rows
            strValues(0) = TextBoxPrefix.Text & DbVarAsString(RecRow.Item(getFields(1)))
            updateObjects.addUpdateObject(CStr(RecRow.Item("id")), strFields, strValues, Nothing, "")
        Next
        updateObjects.forceUpdate()
    End Sub

#End Region

#Region "Tool Tips"

#End Region

#Region "Timers"

    ''' <summary>
    ''' Copies the merge object's status, percentage and record text into the status control on each
    ''' tick.
    ''' </summary>
    Private Sub TimerRefreshStatusTick(sender As Object, e As EventArgs) Handles TimerRefreshStatus.Tick
        StatusCtl.Stat_Status = _dtMergeObjs.Status
        StatusCtl.stat_percentage = _dtMergeObjs.PercentageDone
        StatusCtl.NumRecordsText = _dtMergeObjs.PassThroughStatus

        ' A cancel request resets and hides the status display and clears the flag before
        ' EndMergeGroupCancel runs.
        If StatusCtl.IsCancelled = True Then
            StatusCtl.Stat_ResetStatus()
            TimerRefreshStatus.Enabled = False
            StatusCtl.Stat_HideStatus()
            StatusCtl.IsCancelled = False
            EndMergeGroupCancel()
        End If
        ' Completion stops the timer before EndMergeGroup so the end of the group is handled once.
        If _dtMergeObjs.Done Then
            TimerRefreshStatus.Enabled = False
            EndMergeGroup(False)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Re-pulls from Salesforce the rows marked with the Rubbish icon into the local table in
    ''' update mode, keyed on PK_Id. While the pull runs it updates the label, pumps UI events and
    ''' sleeps 200 ms per loop, then reloads the grid.
    ''' </summary>
    Private Sub RefreshSfDataVista()
        Dim newIds() As String
        Dim fieldsList() As String
        Dim idx As Integer
        idx = 0
        newIds = GetIDsVista("", False, CInt(Enums.Icon.Rubbish))
        If Not IsNothing(newIds) Then
            Dim allcolumns() As String = VistaDbUtil.VistaTableColumns(_vistaDbFileName, _dedupeObject)
            For Each col As String In allcolumns
                ' Columns starting with "crmfusion" or "calc_" (any case) are left out of the pull
                ' list.
                If col.ToLower.StartsWith("crmfusion") Or col.ToLower.StartsWith("calc_") Then
                    'continue
                Else
                    ' The list grows by one slot per kept column, so idx always equals its length.
                    ReDim Preserve fieldsList(idx)
                    fieldsList(idx) = col
                    idx += 1
                End If
            Next
            _getDataFields = New VistaDbUtil.RetreiveIntoVistaDb
            _getDataFields.IDS_InVistaDb = _vistaDbFileName
            _getDataFields.IDS_saveTableName = _dedupeObject
            _getDataFields.IDS_inTable = _dedupeObject
            _getDataFields.IDS_pullFields = fieldsList
            _getDataFields.IDS_IDlist = newIds
            _getDataFields.IDS_UpdateMode = True
            _getDataFields.IDS_UpdateIndex = "PK_Id"

            _getDataFields.SelectIntoDataSet()
            Do Until _getDataFields.IDS_Done
                LabelNumberDupes.Text = "Refreshing changed data " & _getDataFields.IDS_PercentDone.ToString("##.#") & "% complete"
                System.Windows.Forms.Application.DoEvents()
                Thread.Sleep(200)
            Loop
            Vista_ADO_Bridge_ReloadDataTableFromVistaData(False, True, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Reads every row sorted by the key cast to varbinary, so equal keys come out next to each
    ''' other. In-use masters and slaves are counted per key. Keys with slaves but no master are set
    ''' to not in use with the NoMaster icon, the grid is reloaded, and False is returned; otherwise
    ''' True is returned.
    ''' </summary>
    Private Function PreCleanMasterSlaveCheckVista() As Boolean  'returning true means we can continue
        Dim x As String
        ' Counters are checked on every key change. The first row's change finds both counters at
        ' 0 and records nothing.
        Dim currKey As String = "ZZZZZZZZZZZZZZZZZZZ"
        Dim key As String = String.Empty
        Dim mCount As Integer = 0
        Dim sCount As Integer = 0
        Dim currSize As Integer = 0
        Dim badObjects() As String = Nothing
        Dim query As String = "SELECT AlvoRix_dupeKey, AlvoRix_Icon, AlvoRix_Use, cast(AlvoRix_dupeKey as varbinary) as AlvoRix_dupeKeySorted " & _
                                            " FROM [" & _dedupeObject & "] ORDER BY AlvoRix_dupeKeySorted"
        Using db As New VistaDB.Provider.VistaDBConnection("data source = '" & util.escapeSingleQuotes(_vistaDbFileName, False) & "'")
            db.Open()
            Using cmd As New VistaDBCommand
                cmd.CommandText = query
                cmd.Connection = db

                Using reader As VistaDBDataReader = cmd.ExecuteReader()
                    Do While reader.Read
                        key = CStr(reader("AlvoRix_dupeKey"))
                        If key.Equals(currKey) = False Then
                            If sCount > 0 And mCount = 0 Then
                                ReDim Preserve badObjects(currSize)
                                ' Keys are escaped here because they are later quoted into the SQL
                                ' IN list.
                                badObjects(currSize) = util.escapeSingleQuotes(currKey, False)
                                currSize += 1
                            End If
                            mCount = 0
                            sCount = 0
                            currKey = key
                        End If
                        If CInt(reader("AlvoRix_Icon")) = Enums.Icon.Master And CBool(reader("AlvoRix_Use")) = True Then
                            mCount += 1
                        End If
                        If CInt(reader("AlvoRix_Icon")) = Enums.Icon.Slave And CBool(reader("AlvoRix_Use")) = True Then
                            sCount += 1
                        End If
                    Loop
                End Using
            End Using
        End Using


        ' The last group has no following key change, so it is checked after the loop. For
        ' example, rows A(Master, Slave) and B(Slave, Slave) leave sCount 2 and mCount 0, and B is
        ' added here.
        If sCount > 0 And mCount = 0 Then
            ReDim Preserve badObjects(currSize)
            badObjects(currSize) = util.escapeSingleQuotes(key, False)
            currSize += 1
        End If

        If currSize > 0 Then
            x = "UPDATE " & _dedupeObject & " SET AlvoRix_Use = False, AlvoRix_Icon = " & CInt(Enums.Icon.NoMaster) & _
                " WHERE AlvoRix_dupeKey IN (" & strArray2CSV(badObjects, ",", "'", "", "") & ")"
            VistaDbUtil.RunVistaSql(_vistaDbFileName, x)
            Vista_ADO_Bridge_ReloadDataTableFromVistaData(False, False, True, False)
            PreCleanMasterSlaveCheckVista = False
        Else
            PreCleanMasterSlaveCheckVista = True
        End If
    End Function

    ''' <summary>
    ''' Reads the in-use rows for one key, ordered by icon and then by descending score. The row
    ''' with the Master icon sets masterId, and every other row is appended to slaves, which is
    ''' rebuilt from index 0 in score order.
    ''' </summary>
    Private Sub GetMasterSlavesVista(key As String, ByRef masterId As String, ByRef slaves() As String)
        Dim query As String
        Dim slavesCount As Integer = 0
        query = "SELECT Id,AlvoRix_Icon FROM [" & _dedupeObject & "] WHERE AlvoRix_Use = True AND AlvoRix_dupeKey = '" & util.escapeSingleQuotes(key, False) & "' ORDER BY AlvoRix_Icon ASC, AlvoRix_Score DESC"
        Using db As New VistaDB.Provider.VistaDBConnection("data source = '" & util.escapeSingleQuotes(_vistaDbFileName, False) & "'")
            db.Open()
            Using cmd As New VistaDBCommand
                cmd.CommandText = query
                cmd.Connection = db

                Using reader As VistaDBDataReader = cmd.ExecuteReader()
                    Do While reader.Read
                        If CInt(reader("AlvoRix_icon")).Equals(CInt(Enums.Icon.Master)) Then
                            masterId = CStr(reader("Id"))
                        Else
                            ReDim Preserve slaves(slavesCount)
                            slaves(slavesCount) = CStr(reader("Id"))
                            slavesCount += 1
                        End If
                    Loop
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Returns the Field text of each checked item in checked order. With none checked, ReDim to -1
    ''' yields an empty array.
    ''' </summary>
    Private Shared Function GetCheckedItems(ByRef clb As CheckedListBox) As String()
        ReDim GetCheckedItems(clb.CheckedItems.Count - 1)
        For idx = 0 To clb.CheckedItems.Count - 1
            GetCheckedItems.SetValue(clb.CheckedItems.Item(index:=idx).Field.ToString, idx)
        Next
    End Function

End Class

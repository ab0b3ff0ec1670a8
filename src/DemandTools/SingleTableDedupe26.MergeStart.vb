' Merges the duplicate groups found for the current object, from pre-checks through to handing the
' work to a merge engine. Merge_StartMergeRecords checks preconditions: checked records, valid
' field rules, trial status, the Campaign warning and the master rule. It then calls
' Merge_LoadTempDataForMerge to copy the needed field values of used records into a VistaDB
' "tempload" table. From there control goes one of two ways. Merge_PopulateMergeGroups builds a
' MergeDictionary of masters, slaves and field values and runs it, or the qualifying group keys
' are collected into _mergeGroupsBatch for MergeGroup. Shared state includes _mergeData,
' _turboMerge, _isCurrentlyMerging and _isLoadingTempMergeData.
Imports DemandTools.CheckListBoxDT_Tree
Imports DemandTools.DupeUtils3
Imports System.Threading

Partial Public Class SingleTableDedupe26
    Inherits UserControl

    'Variables for merging

#Region " Merge Step 1: Gather Fields Info and Start "

    ''' <summary>
    ''' Entry point for a merge run. Each failed check resets and hides the status control and
    ''' returns early. Most of those paths also clear _isCurrentlyMerging. In batch mode they write
    ''' a log entry, optionally create a task and may shut the application down.
    ''' </summary>
    Public Sub Merge_StartMergeRecords()
        ' Stop at once when no record is checked in the VistaDB data.
        If Not AnyRecordsCheckedInVistaDb() Then
            If _mShowPrompts Then
                MsgBox("Nothing to merge")
            End If

            StatusCtl.Stat_ResetStatus()
            StatusCtl.Stat_HideStatus()
            UiProgressBarMerge.Visible = False
            _isCurrentlyMerging = False
            ' Batch path: log the empty result and flush it right away, since the application may
            ' end on the next lines.
            If _mBatchProcess Then
                Dim logFileEntry As New DTGlobals.LogFileEntry
                logFileEntry.Action = "Batch Dedupe"
                logFileEntry.DemandToolsComponent = "Single Table Dedupe"
                logFileEntry.ErrorMessage = "No records were found to merge"
                DTGlobalLogFile.WriteLog(logFileEntry)
                DTGlobalLogFile.ForceWriteLog()
                If DTGlobalPrims.CreateBatchTasks Then
                    util.MakeTask("Single Table Dedupe Batch Results - 0 Objects Merged", "No records where found to merge for batch process of scenario: " & _mCurrentScenarioFile, 1)
                End If
                If SchedData.EndOnBatchDone Then 'If scheduled Then wewant to end DT after completion
                    util.EndDemandTools()
                End If
            End If

            Exit Sub
        End If

        'Check validity of field rules
        If UiCheckBoxFieldRules.Checked Then
            ' The field rule file path is the object's master-rules folder, plus the name of the
            ' first checked field rule, plus ".frXML".
            Dim ds As New DTdataStore()
            Dim o As Object = Nothing
            Dim fieldRule As New DTdataStore.MasterFieldRules
            Dim fn As String = DTGlobalFiles.baseDirMasterRulesSubDir(_dedupeObject) & checkListBoxDT_FieldRules.FirstCheckedItemText & ".frXML"
            StatusCtl.Stat_Status = "Checking field rules"
            Application.DoEvents()
            ' DeSerializeFromFile returns the object through the ByRef argument o, which is then
            ' cast to MasterFieldRules.
            ds.DeSerializeFromFile(fn, o, fieldRule.GetType)
            fieldRule = CType(o, DTdataStore.MasterFieldRules)
            ' The rule is checked against the object's current metadata. A rule that names fields
            ' no longer matching the object ends the merge before any data is loaded.
            If Not fieldRule.AreRulesValid(DTGlobalMetaData.MetaDataTable(_dedupeObject)) Then
                StatusCtl.Stat_ResetStatus()
                StatusCtl.Stat_HideStatus()
                UiProgressBarMerge.Visible = False
                If _mBatchProcess Then
                    Dim logFileEntry As New DTGlobals.LogFileEntry
                    logFileEntry.Action = "Batch Dedupe"
                    logFileEntry.DemandToolsComponent = "Single Table Dedupe"
                    logFileEntry.ErrorMessage = "Invalid field rules " & fieldRule.FieldRuleError
                    DTGlobalLogFile.WriteLog(logFileEntry)
                    DTGlobalLogFile.ForceWriteLog()
                    If DTGlobalPrims.CreateBatchTasks Then
                        util.MakeTask("Single Table Dedupe Batch Results - 0 Objects Merged", "No records where found to merge for batch process of scenario: " & _mCurrentScenarioFile, 1)
                    End If
                    If SchedData.EndOnBatchDone Then 'If scheduled Then wewant to end DT after completion
                        util.EndDemandTools()
                    End If
                End If

                If _mShowPrompts Then
                    ' Choosing OK only opens the rule editor through its click handler with no
                    ' sender or event arguments. The merge is still abandoned below.
                    If MsgBox("Invalid Field Rule: The fields in the selected rule do not match the current fields in the the object being merged. Select OK to edit the rule or Cancel to exit and abort the merge.", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        UiButtonEditFieldRule_Click(Nothing, Nothing)
                    End If
                End If
                _isCurrentlyMerging = False
                Exit Sub
            End If
        End If


        ' Counters and the saved dupe label text are reset only after both record checks have
        ' passed, so an aborted start leaves the previous values in place.
        _mergeCount = 0
        _mergedObjectCount = 0
        _statusTextHolder = LabelNumberDupes.Text

        ' Trial installs never merge. In batch mode this is logged through QuickWriteLogEntry
        ' rather than a full LogFileEntry.
        If DTGlobalUserVars.IsTrial Then
            If _mShowPrompts Then
                MsgBox("The trial version of the tool does not allow you to merge duplicates.", MsgBoxStyle.Information, "Trial Version")
            End If

            StatusCtl.Stat_ResetStatus()
            StatusCtl.Stat_HideStatus()
            _isCurrentlyMerging = False
            If _mBatchProcess Then
                DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Batch Dedupe", _dedupeObject, "The trial version of the tool does not allow you to merge duplicates")
                DTGlobalLogFile.ForceWriteLog()
                If SchedData.EndOnBatchDone Then
                    util.EndDemandTools()
                End If
            End If
            Exit Sub
        End If

        ' The Campaign warning is shown only when prompts are on. Batch or silent runs carry on
        ' without it.
        If _dedupeObject.ToLower.Equals("campaign") Then
            If _mShowPrompts Then
                If MsgBox("WARNING:  When merging Campaigns, campaign member records are re-parented to the master Campaign.  Converted Leads CANNOT be re-parented, so Campaign Statistics for converted Leads may become inaccurate after the merge.  Continue merging Campaigns?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical) <> MsgBoxResult.Ok Then
                    StatusCtl.Stat_ResetStatus()
                    StatusCtl.Stat_HideStatus()
                    Exit Sub
                End If
            End If
        End If

        ' Each run starts with a fresh list for user reassignment after dedupe.
        _afterDupeUserReassign = New UserReassignList


        _mergeGroupsBatchIdx = 0
        StatusCtl.Stat_Status = "Checking rules"
        Application.DoEvents()

        ' With a master rule checked, the rule is re-applied to all VistaDB data only when at
        ' least one used row carries the STD_Override icon. Otherwise the masters already set are
        ' kept.
        If checkListBoxDT_MasterRules.ItemsChecked Then
            If VistaDbUtil.VistaObjectCountFromSql(_vistaDbFileName, _dedupeObject,
                                                   "AlvoRix_Use = True AND" &
                                                   " AlvoRix_Icon = " & DTConstants.ImageIdx.STD_Override) > 0 Then
                StatusCtl.Stat_Status = "Accessing additional field information required for master rule"
                Application.DoEvents()
                Dim mrname As String = checkListBoxDT_MasterRules.FirstCheckedItemValue
                MasterRules_ApplyMasterRuleToAllVista(mrname, "", True, True)
            End If
        Else
            ' Without a master rule, prompt mode asks the user. Silent mode skips this block
            ' entirely and continues with the masters already present.
            If _mShowPrompts Then
                If MsgBox("There is no Master Rule defined. Only manually set Masters and Custom Merges will be used. Continue?", MsgBoxStyle.OkCancel, "No Master Rule") = MsgBoxResult.Ok Then

                    ' On OK, unmastered records are unchecked and the data table is reloaded, so
                    ' the count below sees the new state.
                    RemoveCheckNoMasterVista()


                    ' Reload the table
                    Vista_ADO_Bridge_ReloadDataTableFromVistaData()
                    ' Recount used rows after the reload. If none remain, there is nothing to
                    ' merge.
                    If VistaDbUtil.VistaObjectCountFromSql(_vistaDbFileName, _dedupeObject, "AlvoRix_Use = True") <= 0 Then
                        MsgBox("No records to merge")
                        StatusCtl.Stat_ResetStatus()
                        StatusCtl.Stat_HideStatus()
                        _isCurrentlyMerging = False
                        Exit Sub
                    End If
                Else
                    StatusCtl.Stat_ResetStatus()
                    StatusCtl.Stat_HideStatus()
                    _isCurrentlyMerging = False
                    Exit Sub
                End If
            End If


        End If
        StatusCtl.Stat_Status = "Accessing additional information required for merge"
        Application.DoEvents()


        ' Merge_LoadTempDataForMerge returns False only when the retrieve list is over 2020
        ' entries. The message to the user states the limit as 2000.
        If Not Merge_LoadTempDataForMerge() Then
            If _mShowPrompts Then
                MsgBox("You can only download 2000 fields for field rules OR update if empty/merge.  Reduce your current field requirements and try again")
            Else
                DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Failed to get temp merging data", _dedupeObject, "Too many fields requested for field rules OR update if empty/merge.  Max is 2000")
            End If

            StatusCtl.Stat_ResetStatus()
            StatusCtl.Stat_HideStatus()
            _isCurrentlyMerging = False
            ' Without prompts the failure is only logged. A scheduled batch then ends the
            ' application.
            If _mBatchProcess And SchedData.EndOnBatchDone Then 'If scheduled Then wewant to end DT after completion
                util.EndDemandTools()
            End If
            Exit Sub
        End If

        ' Salesforce-merge path: build and run merge groups for every key in the VistaDB data,
        ' then return. The batch-array path below is skipped.
        If UiCheckBoxUseSalesforceMerge.Checked Then
            Merge_PopulateMergeGroups()
            Exit Sub
        End If

        'Does no harm to populate the groups if not using the SFDC merge tool, but it keeps the code below cleaned up
        For Each duplicateSet As DupeSet In _foundDupeStorage.Items
            ' A group qualifies only if more than one of its rows is marked AlvoRix_Use. The key
            ' is single-quote escaped for the DataTable.Select filter. Example: a group of 3 rows
            ' with only 1 marked is skipped, since one record cannot be merged.
            If _vistaLinkedDataSet.Tables(_dedupeObject).Select("AlvoRix_dupeKey = '" & util.escapeSingleQuotes(duplicateSet.Key) & "' AND AlvoRix_Use").Length > 1 Then
                ' The array grows by one slot per qualifying group. _mergeGroupsBatchIdx ends
                ' equal to the number of groups stored.
                ReDim Preserve _mergeGroupsBatch(_mergeGroupsBatchIdx)
                _mergeGroupsBatch(_mergeGroupsBatchIdx) = duplicateSet.Key
                _mergeGroupsBatchIdx += 1
            End If
        Next

        ' Gets the file name used to record slave owner changes for the non-Salesforce merge path.
        _NonSfdcMerge_MergeRecordFileName = GetSlaveOwnerChangeFileName(True)
        _mergeTimeLeft.Reset()
        UiProgressBarMerge.Visible = True
        ' The progress bar counts groups: its maximum is the number of qualifying groups.
        UiProgressBarMerge.Maximum = _mergeGroupsBatchIdx
        UiProgressBarMerge.Value = 0
        ' Every group may have failed the more-than-one-used-row test, so this is a second
        ' "nothing to merge" exit, separate from the first one.
        If _mergeGroupsBatchIdx < 1 Then
            If _mShowPrompts Then
                MsgBox("Nothing to merge")
            End If

            StatusCtl.Stat_ResetStatus()
            StatusCtl.Stat_HideStatus()
            UiProgressBarMerge.Visible = False
            _isCurrentlyMerging = False
            If _mBatchProcess Then
                Dim logFileEntry As New DTGlobals.LogFileEntry
                logFileEntry.Action = "Batch Dedupe"
                logFileEntry.DemandToolsComponent = "Single Table Dedupe"
                logFileEntry.ErrorMessage = "No records were found to merge"
                DTGlobalLogFile.WriteLog(logFileEntry)
                DTGlobalLogFile.ForceWriteLog()
                If DTGlobalPrims.CreateBatchTasks Then
                    util.MakeTask("Single Table Dedupe Batch Results - 0 Objects Merged", "No records where found to merge for batch process of scenario: " & _mCurrentScenarioFile, 1)
                End If
                If SchedData.EndOnBatchDone Then 'If scheduled Then wewant to end DT after completion
                    util.EndDemandTools()
                End If
            End If
            Exit Sub
        End If
        ' The error count is cleared so that errors from this merge alone are counted.
        DTGlobalLogFile.ResetErrorCount()
        MergeGroup(True) ' group checks are done within so just pass on true 

    End Sub

    ''' <summary>
    ''' Builds the "tempload" VistaDB table that holds the fields needed for the merge, for used
    ''' records only. A non-empty groupKey limits it to that group. Also fills _mergeData with the
    ''' field lists, and returns False only when too many fields are requested.
    ''' _isLoadingTempMergeData stays True while the work runs.
    ''' </summary>
    Public Function Merge_LoadTempDataForMerge(Optional groupKey As String = "") As Boolean
        _isLoadingTempMergeData = True
        ' _mergeData is replaced on every call, so settings from an earlier load never carry over.
        _mergeData = New MergeGlobalData

        Dim updateList() As String
        Dim mergeList() As String
        Dim retrieveList() As String
        Dim fieldrulesScoreTableString As String
        Dim tblCreateString As String
        Dim ids() As String
        If UiCheckBoxFieldRules.Checked Then

            _mergeData.UseFieldRules = True
            Dim ds As New DTdataStore()
            Dim o As Object = Nothing
            Dim fieldRule As New DTdataStore.MasterFieldRules
            Dim fn As String = DTGlobalFiles.baseDirMasterRulesSubDir(_dedupeObject) & checkListBoxDT_FieldRules.FirstCheckedItemText & ".frXML"
            ds.DeSerializeFromFile(fn, o, fieldRule.GetType)
            fieldRule = CType(o, DTdataStore.MasterFieldRules)
            _mergeData.FieldRulesDataSet = fieldRule.FieldRuleDataSet

            ' With field rules, the fields to retrieve come from the rules dataset. The update and
            ' merge lists are left unset.
            retrieveList = FieldRules_GetRetreiveListFromFieldRules(_mergeData.FieldRulesDataSet)
            _mergeData.RetrieveFieldList = retrieveList
        Else
            updateList = checkListBoxDT_UpdateFields.CheckedItemTagArray
            mergeList = checkListBoxDT_MergeFields.CheckedItemTagArray

            ' FixUpdateList runs on the two checked lists before they are combined into one
            ' retrieve list.
            FixUpdateList(updateList, mergeList)

            retrieveList = util.CombineStringArrays(updateList, mergeList)

            ' OwnerId is added only when it is not already listed and the object's metadata has an
            ' OwnerId field.
            If Not util.InListArray("ownerid", retrieveList) And DTGlobalMetaData.MetaDataTable(_dedupeObject).Select("Field = 'OwnerId'").Length > 0 Then
                ' ReDim Preserve to the current Length adds exactly one slot, and UBound points at
                ' it. Example: 4 fields become 5, and the new field goes in index 4.
                ReDim Preserve retrieveList(retrieveList.Length)
                retrieveList(UBound(retrieveList)) = "OwnerId"
            End If
            ' Id is always made part of the retrieve list, since the joins and the index below key
            ' on it.
            If Not util.InListArray("id", retrieveList) Then
                ReDim Preserve retrieveList(retrieveList.Length)
                retrieveList(UBound(retrieveList)) = "Id"
            End If
            ' The optional log field is retrieved too, so it can be recorded for slaves later.
            If UiCheckBoxExtraField.Checked Then
                If Not util.InListArray(UiComboBoxLogField.Text, retrieveList) Then
                    ReDim Preserve retrieveList(retrieveList.Length)
                    retrieveList(UBound(retrieveList)) = UiComboBoxLogField.Text
                End If
            End If
            _mergeData.UpdateList = updateList
            _mergeData.MergeList = mergeList
            _mergeData.RetrieveFieldList = retrieveList
        End If

        ' Size guard. No table is built and the flag is cleared before returning False.
        If retrieveList.Length > 2020 Then
            _isLoadingTempMergeData = False
            Return False
        End If
        ' Id is moved to the first position before the table is created from the list.
        retrieveList = util.MoveItemToStartOfStringArray("id", retrieveList)
        If Not IsNothing(retrieveList) Then
            If retrieveList.Length > 0 Then
                tblCreateString = ""
                Dim vd As New VistaDbUtil.RetreiveIntoVistaDb
                ' Creates tempload from the retrieve columns. The dupe key and icon columns are
                ' then copied over from the object table so the UPDATE statements below can fill
                ' them.
                VistaDbUtil.BuildVistaTableFromColumns(_vistaDbFileName, "tempload", retrieveList, tblCreateString, _dedupeObject)
                VistaDbUtil.VistaCopyStringField(_vistaDbFileName, _dedupeObject, "tempload", "AlvoRix_dupeKey")
                VistaDbUtil.VistaCopyIntField(_vistaDbFileName, _dedupeObject, "tempload", "AlvoRix_Icon")

                If groupKey.Length > 0 Then
                    ' A group key limits the load to used records of that one group. Otherwise
                    ' every used record is loaded.
                    ids = GetIdsFromVisatDb("AlvoRix_Use = True AND AlvoRix_dupeKey = '" & util.escapeSingleQuotes(groupKey) & "'")
                Else
                    ids = GetIdsFromVisatDb("AlvoRix_Use = True")
                End If

                _mergeData.RetrieveRecords = ids
                ' With no used records there is nothing to fetch. This returns True, because the
                ' False result is kept for the too-many-fields case.
                If IsNothing(ids) OrElse ids.Length = 0 Then
                    ' No used records to load: clear the loading flag and report success, since
                    ' nothing was refused for too many fields.
                    _isLoadingTempMergeData = False
                    Return True
                End If
                vd.IDS_IDlist = ids
                vd.IDS_InVistaDb = _vistaDbFileName
                vd.IDS_saveTableName = "tempload"
                vd.IDS_inTable = _dedupeObject
                vd.IDS_pullFields = retrieveList
                ' SelectIntoDataSet fetches the listed Ids and fields into tempload. The loop then
                ' polls IDS_Done every 200 ms. This thread blocks with no timeout until the fetch
                ' reports done.
                vd.SelectIntoDataSet()
                Do Until vd.IDS_Done
                    Thread.Sleep(200)
                Loop

                'set-up dupe key. if merging whole list, will allready be set, not if merging by group, do it to be safe
                VistaDbUtil.RunVistaSql(_vistaDbFileName, "UPDATE tempload SET tempload.AlvoRix_dupeKey = [" & _
                                        _dedupeObject & "].AlvoRix_dupeKey FROM tempload INNER JOIN [" & _
                                        _dedupeObject & "] ON tempload.Id = [" & _
                                        _dedupeObject & "].Id")
                'set master icon
                VistaDbUtil.RunVistaSql(_vistaDbFileName, "UPDATE tempload SET tempload.AlvoRix_icon = [" & _
                                        _dedupeObject & "].AlvoRix_Icon FROM tempload INNER JOIN [" & _
                                        _dedupeObject & "] ON tempload.Id = [" & _
                                        _dedupeObject & "].Id")

                'set (+ _NoMaster) field for field rules
                If _mergeData.UseFieldRules Then
                    ' Score tables are needed only for field rules. GetUniqueScoreTables returns
                    ' Nothing when no field names one, and the block is then skipped.
                    Dim stbls() As String = GetUniqueScoreTables(_mergeData.FieldRulesDataSet)
                    Dim mastScoreDic As MasterScoreDictionary
                    If Not IsNothing(stbls) Then
                        'Build posted update table. All part of vistafield array.
                        Dim stableFields(stbls.Length * 2 - 1) As VistaField
                        For i As Integer = 0 To UBound(stbls)
                            stableFields(i * 2) = New VistaField
                            stableFields(i * 2).FieldName = stbls(i)
                            stableFields(i * 2).FieldType = VistaDB.VistaDBType.Int
                            stableFields(i * 2).DefaultValue = 0

                            stableFields(i * 2 + 1) = New VistaField
                            stableFields(i * 2 + 1).FieldName = stbls(i) & "_NoMaster"
                            stableFields(i * 2 + 1).FieldType = VistaDB.VistaDBType.Int
                            stableFields(i * 2 + 1).DefaultValue = 0

                        Next
                        ' Second build call on tempload, this time passing only the score columns
                        ' and no retrieve list.
                        VistaDbUtil.BuildVistaTableFromColumns(_vistaDbFileName, "tempload", Nothing, _
                                                               fieldrulesScoreTableString, _dedupeObject, _
                                                               stableFields, True)
                        ' Each score table is scored twice over tempload: once into its own
                        ' column, and once with the extra True argument into its "_NoMaster"
                        ' column.
                        For Each s As String In stbls
                            'Normal
                            mastScoreDic = MasterRules_GetRuleScoreHash(_mergeData.FieldRulesDataSet.Tables(s),
                                                                        "tempload", False)
                            MasterRules_FillVistaDbJustScoreFromHash(mastScoreDic, "tempload", s)
                            'No master
                            mastScoreDic = MasterRules_GetRuleScoreHash(_mergeData.FieldRulesDataSet.Tables(s),
                                                                        "tempload", False,,,,, True)
                            MasterRules_FillVistaDbJustScoreFromHash(mastScoreDic, "tempload", s & _
                                                                     "_NoMaster")
                        Next
                    End If
                End If

                ' Primary index on Id for the per-record lookups made while building merge data.
                VistaDbUtil.BuildVistaIndex(_vistaDbFileName, "tempload", "PK_tempload", "Id", True, True)

                ' The whole tempload table is written to a CSV in the restore-files folder. The
                ' unique file name is built from the object name and "DedupeMergeData_".
                VistaDbUtil.VistaTableToCsv(_vistaDbFileName, "SELECT * FROM tempload", util.GetUniqueFileName(DTGlobalFiles.baseDirRestoreFilesFull & "" & _dedupeObject & "DedupeMergeData_", "csv", "yyyyMMdd"))
            End If

        End If
        ' Normal end: clear the loading flag and report success.
        _isLoadingTempMergeData = False
        Return True
    End Function
    ''' <summary>
    ''' Returns the distinct non-empty ScoreTableName values from the object's table in the field
    ''' rules dataset, in first-seen order. Returns Nothing when there are none. Example: rows A, B,
    ''' A and an empty name give {A, B}.
    ''' </summary>
    Private Function GetUniqueScoreTables(ByRef fRulesDataSet As DataSet) As String()
        Dim scoreTables() As String = Nothing
        Dim cnt As Integer = 0
        For Each fldRow As DataRow In fRulesDataSet.Tables(_dedupeObject).Select("ScoreTableName <> ''")
            ' The filter already drops empty names. This test also skips any name already
            ' collected.
            If Not (fldRow("ScoreTableName").ToString.Length > 0 AndAlso _
                Not util.InListArray(fldRow("ScoreTableName"), scoreTables)) Then
                Continue For
            End If
            ReDim Preserve scoreTables(cnt)
            scoreTables(cnt) = fldRow("ScoreTableName")
            cnt += 1
        Next
        Return scoreTables

    End Function

#End Region

#Region " Merge Step 2: Begin to Build Merge Data "

    ''' <summary>
    ''' Builds one MergeDictionary entry per group, with a master, slaves and update and merge
    ''' values, then runs the merge and drops tempload. When groupsToMerge is Nothing, every group
    ''' key in the VistaDB data is used.
    ''' </summary>
    Private Sub Merge_PopulateMergeGroups(Optional ByVal groupsToMerge() As String = Nothing)
        StatusCtl.Stat_StatusTextOnly()
        StatusCtl.Stat_Status = "Accessing group keys"
        StatusCtl.Stat_ShowStatus()
        Application.DoEvents()
        Dim groupKeysInDb() As String
        If IsNothing(groupsToMerge) Then
            groupKeysInDb = GetGroupKeysFromVisatDb()
        Else
            groupKeysInDb = groupsToMerge
        End If


        Dim masterIconValue As DTConstants.ImageIdx
        Dim masterCustomMerge() As String
        Dim masterCustomMergeOwner As String = Nothing
        Dim masterCustomMergeUpdate() As String
        Dim masterCustomMergeMerge() As String

        Dim newSlaves() As String
        Dim newSlavesIdx As Integer
        Dim masterName As String
        Dim slaves() As String
        Dim groupKey As String
        Dim sBox As String = String.Empty

        Dim msStorage As MasterSlaveStorage
        Dim msObj As MasterSlaveSet

        ' No group keys: same "nothing to merge" exit and batch logging as in
        ' Merge_StartMergeRecords.
        If IsNothing(groupKeysInDb) Then

            If _mShowPrompts Then
                MsgBox("Nothing to merge")
            End If

            StatusCtl.Stat_ResetStatus()
            StatusCtl.Stat_HideStatus()
            UiProgressBarMerge.Visible = False
            _isCurrentlyMerging = False
            If _mBatchProcess Then
                Dim logFileEntry As New DTGlobals.LogFileEntry
                logFileEntry.Action = "Batch Dedupe"
                logFileEntry.DemandToolsComponent = "Single Table Dedupe"
                logFileEntry.ErrorMessage = "No records were found to merge"
                DTGlobalLogFile.WriteLog(logFileEntry)
                DTGlobalLogFile.ForceWriteLog()
                If DTGlobalPrims.CreateBatchTasks Then
                    util.MakeTask("Single Table Dedupe Batch Results - 0 Objects Merged", "No records where found to merge for batch process of scenario: " & _mCurrentScenarioFile, 1)
                End If
                If SchedData.EndOnBatchDone Then 'If scheduled Then wewant to end DT after completion
                    util.EndDemandTools()
                End If
            End If
            Exit Sub
        End If

        ' A new MergeDictionary is bound to the global Salesforce binding for the deduped object
        ' type.
        _turboMerge = New MergeDictionary
        _turboMerge.Binding = globalSforce
        _turboMerge.ObjectType = _dedupeObject

        'Rename fields, if option selected
        If Not UiRadioButtonDelete.Checked Then
            _turboMerge.RenameSlaves = True
            _turboMerge.RenameField = UiComboBoxField.SelectedItem.Text
            _turboMerge.RenamePrefix = TextBoxPrefix.Text
        End If

        DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Dedupe Started", _dedupeObject)
        DTGlobalLogFile.ResetErrorCount()

        ' The ownership reassignment table is attached only when at least one of its rows has Use
        ' set.
        If _reassignOwnerDataSet.Tables(_dedupeObject).Select("Use").Length > 0 Then
            _turboMerge.ReassigneOwnerShipTable = _reassignOwnerDataSet.Tables(_dedupeObject)
        End If

        StatusCtl.Stat_Status = "Accessing merge fields"
        Application.DoEvents()

        ' An empty custom delimiter means values are joined with CRLF. Any other text is used as
        ' the delimiter exactly as typed.
        Select Case TextBoxCustom.Text.Length

            Case 0 'Line break delimited
                _mergeTextAreaSep = vbCrLf

            Case Else 'Delimited by the user-defined value
                _mergeTextAreaSep = TextBoxCustom.Text

        End Select

        msStorage = New MasterSlaveStorage()
        ' Master and slave sets are loaded from VistaDB. The last argument is True only for
        ' Contacts with pre-merge reparenting on, and in that case the reparenting then runs over
        ' all the group keys.
        msStorage.SetMasterSlavesVista(_vistaDbFileName, _dedupeObject, groupsToMerge,
         _dedupeObject.ToLower.Equals("contact") And DTGlobalPrims.STD_ReparentContactsPreMerge)
        If _dedupeObject.ToLower.Equals("contact") And DTGlobalPrims.STD_ReparentContactsPreMerge Then
            StatusCtl.Stat_Status = "Reparenting contacts"
            Application.DoEvents()
            ReParentContactsBatch(msStorage, groupKeysInDb)

        End If

        For Each groupKey In groupKeysInDb


            newSlaves = Nothing
            newSlavesIdx = 0
            ' A group without a master and slave set is logged as an error and skipped. The other
            ' groups still merge.
            msObj = CType(msStorage.Item(groupKey), MasterSlaveSet)

            If IsNothing(msObj) Then
                _lfData = New DTGlobals.LogFileEntry(Text, "Deduplication by group failed", _dedupeObject, "", "", "", "", "", "Master not selected or no servant objects. Key:" & groupKey)
                DTGlobalLogFile.IncrementErrorCount()
                DTGlobalLogFile.WriteLog(_lfData)
                Continue For
            End If
            StatusCtl.Stat_Status = "Building merge objects for group: " & groupKey

            Application.DoEvents()
            ' The cast icon of the current master decides where the master and slaves come from.
            masterIconValue = CType(msObj.CurMasterIcon, DTConstants.ImageIdx)
            masterCustomMerge = Nothing
            masterCustomMergeUpdate = Nothing
            masterCustomMergeMerge = Nothing
            Select Case masterIconValue
                ' Rule-chosen masters (set, oldest, most complete, most recent) take master,
                ' slaves and owner from the stored set. Field values are built from tempload only
                ' when the retrieve list is non-empty. Otherwise the update and merge arrays stay
                ' Nothing.
                Case DTConstants.ImageIdx.STD_SetMaster,
                DTConstants.ImageIdx.STD_Oldest,
                DTConstants.ImageIdx.STD_MostComplete,
                DTConstants.ImageIdx.STD_MostRecent
                    masterName = msObj.Master
                    newSlaves = msObj.Slaves
                    masterCustomMergeOwner = msObj.MasterOwnerId
                    Try
                        If Not IsNothing(_mergeData.RetrieveFieldList) AndAlso
                            _mergeData.RetrieveFieldList.Length > 0 Then
                            If UiCheckBoxFieldRules.Checked Then
                                Merge_GetUpdateMergeDataVistaFieldRules(masterName, newSlaves,
                                _mergeData.FieldRulesDataSet, "tempload",
                                masterCustomMergeUpdate, masterCustomMergeMerge, masterCustomMerge, sBox)
                            Else

                                Merge_GetUpdateMergeDataVistaUIRules(masterName, newSlaves, _mergeData.UpdateList,
                                                        _mergeData.MergeList, "tempload",
                                                        masterCustomMergeUpdate, masterCustomMergeMerge, sBox)
                            End If
                        End If
                    Catch ex As Exception
                        _lfData = New DTGlobals.LogFileEntry(Text,
                        "Deduplication by group failed", _dedupeObject, "", "", "", "", "", "Error getting merge data. Key:" & groupKey & " Msg: " & ex.Message)
                        DTGlobalLogFile.IncrementErrorCount()
                        DTGlobalLogFile.WriteLog(_lfData)
                        Continue For
                    End Try
                ' Override: the master and custom values come from the group's custom merge data.
                ' The slaves are every Id returned for the group by GetIDsVista, minus the master.
                Case DTConstants.ImageIdx.STD_Override
                    CustomMergeParse(_foundDupeStorage.Item(groupKey).CustomMergeData, _
                                   masterName, masterCustomMergeOwner, masterCustomMergeUpdate, _
                                   masterCustomMergeMerge, masterCustomMerge)

                    slaves = GetIDsVista(groupKey, True)
                    ' The custom master must be among those Ids, or the group is skipped.
                    If Not util.InListArray(masterName, slaves) Then
                        _lfData = New DTGlobals.LogFileEntry(Text, "Deduplication by group failed", _dedupeObject, "", "", "", "", "", "Master not part of selected objects. Key:" & groupKey)
                        DTGlobalLogFile.IncrementErrorCount()
                        DTGlobalLogFile.WriteLog(_lfData)
                        Continue For

                    End If
                    ' Example: Ids {A, B, C} with master B give newSlaves {A, C}.
                    For Each slave As String In slaves
                        If slave.Equals(masterName) Then
                            Continue For
                        End If
                        ReDim Preserve newSlaves(newSlavesIdx)
                        newSlaves(newSlavesIdx) = slave
                        newSlavesIdx += 1
                    Next
                    ' If the master was the only Id, nothing is left to merge, so the group is
                    ' logged and skipped.
                    If newSlavesIdx = 0 Then
                        _lfData = New DTGlobals.LogFileEntry(Text, "Deduplication by group failed", _dedupeObject, "", "", "", "", "", "No Objects to merge. Key:" & groupKey)
                        DTGlobalLogFile.IncrementErrorCount()
                        DTGlobalLogFile.WriteLog(_lfData)
                        Continue For
                    End If
                ' Any other icon means the group has no master, so it is logged and skipped.
                Case Else
                    _lfData = New DTGlobals.LogFileEntry(Text, "Deduplication by group failed", _dedupeObject, "", "", "", "", "", "No Master Object. Key:" & groupKey)
                    DTGlobalLogFile.IncrementErrorCount()
                    DTGlobalLogFile.WriteLog(_lfData)
                    Continue For
            End Select
            ' Queue the group under its key with its master, owner, slaves and the update, merge
            ' and custom arrays.
            _turboMerge.Add(groupKey, masterName, masterCustomMergeOwner, newSlaves, masterCustomMergeUpdate, masterCustomMergeMerge, masterCustomMerge)

        Next

        If DTGlobalPrims.useDumpLog Then
            ' With dump logging on, the queued changes are saved to a uniquely named CSV in the
            ' log folder before merging.
            _turboMerge.SaveChangesToFile(util.GetUniqueFileName(DTGlobalFiles.baseDirLogFilesFull & "MergeUpdates", "csv", ""))
        End If

        StatusCtl.Stat_Status = "Accessing ownership and extra field data"
        Application.DoEvents()
        Dim xtraFldStr As String = ""

        If UiCheckBoxExtraField.Checked Then
            xtraFldStr = UiComboBoxLogField.Text
        End If

        ' Extra-field and ownership data are loaded for the slaves. An empty string is passed when
        ' no log field is chosen.
        LoadXtraFieldDataToSlavesVista(xtraFldStr)


        UiProgressBarMerge.Visible = True
        ' The batch size caps how many merges run per call. The timer is started before
        ' MergeRecords, and tempload is dropped once MergeRecords returns.
        _turboMerge.MaxMergeCount = IntegerUpDownMergeBatchSize.Value
        TurboMergeTimer.Start()
        _turboMerge.MergeRecords()
        VistaDbUtil.DropVistaTable(_vistaDbFileName, "tempload")
    End Sub

#End Region

End Class

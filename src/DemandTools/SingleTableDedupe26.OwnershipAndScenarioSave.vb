' Builds the field list that the first query for the dedupe object retrieves, and prepares the
' owner-reassignment table and grid for child objects. It also runs a saved scenario as a batch
' and saves the screen's settings as a scenario file. The retrieve list grows in three stages:
' fields named by the field rules, then master-rule fields when a score-based rule is present,
' then OwnerId and Id when they are absent. SetupOwnershipDataSet must be assigned to
' _reassignOwnerDataSet before InitializeOwnershipData fills it and SetupOwnershipGrid binds to
' it, since all three use the table named after _dedupeObject. A batch run finishes in
' BatchTimeTick, which waits for the BatchProcessReady event before it applies the master rule.
Imports ZenneNor
Imports System.Windows.Forms

Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

#Region "Class Level Variables"

    'Comparison
#End Region

    ''' <summary>
    ''' Passes off the FieldRules dataset to an array of table fields that we want to retrieve
    ''' from the cloud as part of the initial query into the system.
    ''' </summary>
    Private Function FieldRules_GetRetreiveListFromFieldRules(ByRef fDatSet As DataSet) As String()
        ' Collects field names in rule order; AddToList keeps them unique without regard to case,
        ' so several rules naming the same field add it once.
        Dim fieldListArray As New ArrayList
        Dim RuleId As Integer
        Dim UpdateIfEmtpy As Boolean
        Dim MergeData As Boolean
        ' Set by rule ids 8, 9 and 10; it decides whether the master-rule score tables are read
        ' after the loop.
        Dim scoreBased As Boolean = False

        For Each dRow As DataRow In fDatSet.Tables(_dedupeObject).Rows
            RuleId = CInt(dRow("RuleId"))
            UpdateIfEmtpy = CBool(dRow("UpdateIfEmpty"))
            MergeData = CBool(dRow("MergeData"))
            'based on the rule add to retrieve list
            Select Case RuleId
                ' Rule 0 only needs the field's data when it may update an empty value or merge
                ' data.
                Case 0
                    'need to retrieve the field if we are updateifempty or merging
                    If (UpdateIfEmtpy Or MergeData) Then
                        AddToList(CStr(dRow("Field")), fieldListArray)
                    End If
                Case 2
                    AddToList(CStr(dRow("Field")), fieldListArray)
                Case 3, 4
                    AddToList(CStr(dRow("Field")), fieldListArray)
                    AddToList("CreatedDate", fieldListArray)
                Case 5
                    AddToList(CStr(dRow("Field")), fieldListArray)
                    AddToList("LastModifiedDate", fieldListArray)
                ' Rules 6, 7 and 10 also add the field named in the row's Value column, ahead of
                ' the rule's own field.
                Case 6
                    AddToList(CStr(dRow("Value")), fieldListArray)
                    AddToList(CStr(dRow("Field")), fieldListArray)
                Case 10
                    AddToList(CStr(dRow("Value")), fieldListArray)
                    AddToList(CStr(dRow("Field")), fieldListArray)
                    scoreBased = True
                Case 7
                    AddToList(CStr(dRow("Value")), fieldListArray)
                    AddToList(CStr(dRow("Field")), fieldListArray)
                Case 8, 9
                    AddToList(CStr(dRow("Field")), fieldListArray)
                    scoreBased = True
                Case 11, 12, 13, 14, 15, 16, 17, 18
                    'Just get the field for these rules
                    AddToList(CStr(dRow("Field")), fieldListArray)
            End Select
        Next
        Dim retreiveList As String()
        retreiveList = fieldListArray.ToArray(GetType(String))

        ' True when OwnerId is absent from the list, despite the variable's name.
        Dim hasOwnerInList As Boolean = Not InListArray("OwnerId", retreiveList, False)
        Dim hasOwnerIDField As DataTable = StartupGlobals.DTGlobalMetaData.MetaDataTable(_dedupeObject)
        'If there is NO OwnerId in the list yet it appears that our object has an OwnerId as a field...Therefore add it just in case.
        If hasOwnerInList And getMetaFieldVariableExtended(hasOwnerIDField, "ownerid", "field").Length > 0 Then
            ' ReDim Preserve with the old length as the new upper bound grows the array by one
            ' slot. For example, three entries at indices 0 to 2 become indices 0 to 3, and UBound
            ' then points at the new empty slot.
            ReDim Preserve retreiveList(retreiveList.Length)
            retreiveList(UBound(retreiveList)) = "OwnerId"
        End If

        'MASTER RULES
        'the list above does not cover the needs of the master rule...so add in fields from the master rules to our list
        If scoreBased Then
            ' Every field rule row that names a score table has that table's fields appended, read
            ' from the same DataSet by the table name.
            For Each masterTableRow As DataRow In fDatSet.Tables(_dedupeObject).Rows
                If DbVarAsString(masterTableRow("ScoreTableName")).Length > 0 Then
                    MasterRules_AppendFieldFromRules(retreiveList, fDatSet.Tables(masterTableRow("ScoreTableName")))
                End If
            Next
        End If


        ' Id is always made part of the query because records are later handled by their Id.
        If Not InListArray("id", retreiveList, False) Then
            ReDim Preserve retreiveList(retreiveList.Length)
            retreiveList(UBound(retreiveList)) = "Id"
        End If
        Return retreiveList
    End Function

    ''' <summary>
    ''' From FieldRules_GetRetreiveListFromFieldRules
    ''' passes back a list (array) of fields that should be part of the retrieve
    ''' of the source data (depending on the setting in fieldrules)
    ''' </summary>
    ''' <param name="addStr">The String added to the list</param>
    ''' <param name="aList">By Reference list that gets the item added</param>
    Private Sub AddToList(ByVal addStr As String, ByRef aList As ArrayList)
        ' The match ignores case, so "Name" is not added when "name" is already present, and the
        ' first spelling seen is the one kept.
        For Each compStr As String In aList
            If compStr.ToLower.Equals(addStr.ToLower) Then Exit Sub
        Next
        aList.Add(addStr)
    End Sub

    ''' <summary>
    ''' Checks every item whose Label matches defName without regard to case and unchecks all
    ''' others. It returns True if at least one item matched, and False when nothing matched or when
    ''' any error occurred while walking the items.
    ''' </summary>
    Private Function SetCheckListBoxDefault(ByRef clbObj As CheckedListBox, defName As String) As Boolean
        Dim foundFlag As Boolean = False
        Try
            For i As Integer = 0 To clbObj.Items.Count - 1
                If CStr(clbObj.Items(i).Label).ToLower.Equals(defName.ToLower) Then
                    clbObj.SetItemChecked(i, True)
                    foundFlag = True
                Else
                    clbObj.SetItemChecked(i, False)
                End If
            Next
            Return foundFlag
        Catch ex As Exception
            Return False
        End Try
    End Function

#Region "Reassign Owner"
    ''' <summary>
    ''' Rebuilds the grid from scratch, clearing its old layouts and tables, so it can be called
    ''' again when the dedupe object changes. The root table's DataMember and Key are the object
    ''' name, which is the same name SetupOwnershipDataSet gives its table.
    ''' </summary>
    Private Sub SetupOwnershipGrid()
        GridEXReassignOwners.Layouts.Clear()
        GridEXReassignOwners.Tables.Clear()
        Dim mainTable As Janus.Windows.GridEX.GridEXTable = New Global.Janus.Windows.GridEX.GridEXTable
        mainTable.DataMember = _dedupeObject
        mainTable.Key = _dedupeObject
        Dim displayCol As Janus.Windows.GridEX.GridEXColumn = mainTable.Columns.Add("Label")
        displayCol.DataMember = "Label"
        displayCol.Caption = "Label"
        displayCol.ActAsSelector = False
        displayCol.EditType = Janus.Windows.GridEX.EditType.NoEdit
        displayCol.AllowSort = False
        Dim checkCol As Janus.Windows.GridEX.GridEXColumn = mainTable.Columns.Add("Use")
        checkCol.DataMember = "Use"
        checkCol.Caption = "Use"
        checkCol.ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox
        checkCol.EditType = Janus.Windows.GridEX.EditType.CheckBox
        checkCol.Width = 36
        checkCol.ActAsSelector = False
        checkCol.AllowSize = False
        checkCol.AllowSort = False
        ' The checkCol variable is reused for each added column; ParentOwner stays hidden but
        ' remains bound, so its value still travels with the row.
        checkCol = mainTable.Columns.Add("ParentOwner")
        checkCol.DataMember = "ParentOwner"
        checkCol.Caption = "Match Parent"
        checkCol.ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox
        checkCol.EditType = Janus.Windows.GridEX.EditType.CheckBox
        checkCol.Width = 77
        checkCol.AllowSize = False
        checkCol.Visible = False
        checkCol.AllowSort = False
        checkCol = mainTable.Columns.Add("Show")
        checkCol.DataMember = "Show"
        checkCol.Visible = False
        checkCol.ColumnType = Janus.Windows.GridEX.ColumnType.CheckBox
        ' The hidden Show column drives a filter: the grid displays only rows whose Show value is
        ' True.
        Dim fc As New Janus.Windows.GridEX.GridEXFilterCondition(checkCol, Janus.Windows.GridEX.ConditionOperator.Equal, True)
        mainTable.FilterCondition = fc
        GridEXReassignOwners.RootTable = mainTable

        ' The layout is captured after the root table is set, so the saved layout carries those
        ' columns and the filter.
        Dim ownerLayout As Janus.Windows.GridEX.GridEXLayout = GridEXReassignOwners.GetLayout
        ownerLayout.Key = _dedupeObject
        ownerLayout.DataMember = _dedupeObject
        GridEXReassignOwners.Layouts.Add(ownerLayout)
        GridEXReassignOwners.CurrentLayout = ownerLayout
        GridEXReassignOwners.GroupByBoxVisible = False
        GridEXReassignOwners.ColumnAutoResize = True
        GridEXReassignOwners.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.False
        GridEXReassignOwners.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
        GridEXReassignOwners.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2003
        'Set the Data in the grid to the Child Objects data
        GridEXReassignOwners.SetDataBinding(_reassignOwnerDataSet.Tables(_dedupeObject), "")
    End Sub

    'this dataset will hold who we will reassign as we merge children based on default settings from the GridEX
    Private Function SetupOwnershipDataSet() As System.Data.DataSet
        ' The only table is named after the dedupe object so the grid's DataMember and the lookups
        ' by _dedupeObject elsewhere resolve to it.
        Dim retDs As New DataSet
        Dim dt As DataTable = retDs.Tables.Add(_dedupeObject)
        dt.Columns.Add("Object", GetType(System.String))
        dt.Columns.Add("Label", GetType(System.String))
        dt.Columns.Add("Use", GetType(System.Boolean))
        dt.Columns.Add("ParentOwner", GetType(System.Boolean))
        dt.Columns.Add("SOQL", GetType(System.String))
        ' Show defaults to True, so rows added without setting it still pass the grid's Show
        ' filter.
        dt.Columns.Add("Show", GetType(System.Boolean)).DefaultValue = True
        dt.Columns.Add("Field", GetType(System.String))
        dt.Columns.Add("SoapType", GetType(System.Int64))
        dt.AcceptChanges()
        retDs.AcceptChanges()
        Return retDs
    End Function

    ''' <summary>
    ''' Adds one or more owner rows for each distinct child object that has an owner and can be
    ''' updated or created. Saved ReassignOwner defaults supply the rows when they exist; otherwise
    ''' a single fallback row is added.
    ''' </summary>
    Private Sub InitializeOwnershipData(ByRef childTable As DataTable)
        Dim dRowMain As DataRow
        Dim dRowOwnerDefaults As DataRow
        Dim dRowOwnerSpecific As DataRow
        ' Sentinel that the first child name is compared against, so the first group is always
        ' processed.
        Dim tempLast As String = "ZZZZZZZZZZZZZZZ"
        Dim tempCurrent As String
        Dim gotSpecific As Boolean
        ' Sorting by childSObject puts repeated child names next to each other, which lets the
        ' tempLast comparison handle each object only once. For example, Case, Case, Task produces
        ' one pass for Case and one for Task.
        For Each dRowMain In childTable.Select("(Updateable OR Createable) AND ContainsOwnerID", "childSObject")
            tempCurrent = CStr(dRowMain("childSObject"))
            If Not tempCurrent.Equals(tempLast) Then
                gotSpecific = False
                ' Single quotes in the object name are doubled so the name stays a valid string
                ' literal inside the DataTable.Select filter.
                For Each dRowOwnerDefaults In StartupGlobals.DTGlobalPrims.SavedGlobals.Tables("ReassignOwner").Select("Table = '" & tempCurrent.Replace("'", "''") & "'")
                    gotSpecific = True
                    dRowOwnerSpecific = Me._reassignOwnerDataSet.Tables(_dedupeObject).NewRow
                    dRowOwnerSpecific("Object") = tempCurrent
                    dRowOwnerSpecific("Label") = dRowOwnerDefaults("Display")
                    dRowOwnerSpecific("SOQL") = dRowOwnerDefaults("SOQL")
                    dRowOwnerSpecific("Use") = CBool(dRowOwnerDefaults("Default"))
                    dRowOwnerSpecific("ParentOwner") = CBool(dRowOwnerDefaults("CurrentOwner"))
                    dRowOwnerSpecific("Show") = True
                    dRowOwnerSpecific("Field") = dRowOwnerDefaults("Field")
                    dRowOwnerSpecific("SoapType") = dRowOwnerDefaults("SoapType")
                    Me._reassignOwnerDataSet.Tables(_dedupeObject).Rows.Add(dRowOwnerSpecific)
                Next
                ' The fallback row labels the object by its own name, leaves it unused and keeps
                ' the parent owner. It leaves Field and SoapType unset.
                If Not gotSpecific Then
                    dRowOwnerSpecific = Me._reassignOwnerDataSet.Tables(_dedupeObject).NewRow
                    dRowOwnerSpecific("Object") = tempCurrent
                    dRowOwnerSpecific("Label") = dRowMain("childSObject")
                    dRowOwnerSpecific("SOQL") = Nothing
                    dRowOwnerSpecific("Use") = False
                    dRowOwnerSpecific("ParentOwner") = True
                    dRowOwnerSpecific("Show") = True
                    Me._reassignOwnerDataSet.Tables(_dedupeObject).Rows.Add(dRowOwnerSpecific)
                End If
            End If
            tempLast = tempCurrent
        Next
        ' Commits the seeded rows so that they start with an Unchanged row state.
        Me._reassignOwnerDataSet.AcceptChanges()
    End Sub

#End Region

#Region "Scenario Events/Functions"
    ''' <summary>
    ''' Run the batch job
    ''' </summary>
    Private Sub Scenario_UiButtonRunScenarioClick(sender As Object, e As EventArgs) Handles UiButtonRunScenario.Click

        ' Both flags are reset before the dialog opens, so a run starts with batch ending and
        ' merge-after-batch switched off until something else sets them.
        SchedData.EndOnBatchDone = False

        _mMergeAfterBatch = False
        ' The dialog opens on the selected scenario file if one is selected. Otherwise it opens in
        ' the object's master scenario subfolder when that folder exists, or in the general
        ' scenario folder.
        If ScenarioDirectory1.IsScenarioSelected Then
            OpenFileScenario.FileName = ScenarioDirectory1.SelectedFileInfoObject.FullName
            OpenFileScenario.InitialDirectory = ScenarioDirectory1.SelectedFileInfoObject.DirectoryName
        Else
            If _dedupeObject.Length > 0 AndAlso System.IO.Directory.Exists(StartupGlobals.DTGlobalFiles.baseDirMasterScenarioSubDir(_dedupeObject)) Then
                OpenFileScenario.InitialDirectory = StartupGlobals.DTGlobalFiles.baseDirMasterScenarioSubDir(_dedupeObject)
            Else
                OpenFileScenario.InitialDirectory = StartupGlobals.DTGlobalFiles.baseDirScenario(False)
            End If
        End If
        OpenFileScenario.DefaultExt = "STDxml"
        OpenFileScenario.Filter = "Single Table Dedupe Scenarios|*.STDxml;*.DDxml"
        ' If the chosen file is not in the scenario directory control, the current selection is
        ' cleared so it does not point at a different scenario. The batch job still runs with the
        ' chosen file.
        If OpenFileScenario.ShowDialog = DialogResult.OK Then
            If Not ScenarioDirectory1.SetCurrentScenario(OpenFileScenario.FileName) Then
                ScenarioDirectory1.ClearCurrentScenarioNode()
            End If
            Me.FindDupes_RunBatchJob(OpenFileScenario.FileName, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Set up to run the batch
    ''' </summary>
    Private Sub SingleTableDedupeBatchProcessReady() Handles Me.BatchProcessReady
        ' Only records readiness; the BatchTime timer picks up this flag on its next tick.
        _readyForBatch = True
    End Sub

    ''' <summary>
    ''' Polls until the batch scenario has loaded. The timer is switched off on the first ready
    ''' tick, so the master rule is applied at most once per run.
    ''' </summary>
    Private Sub BatchTimeTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BatchTime.Tick
        'Did we load the scenario?
        If _readyForBatch Then
            Dim tempString As String = String.Empty
            BatchTime.Enabled = False

            ' When masters come from a file, no master rule is looked up and tempString stays
            ' empty for the apply call.
            If Not UseFileForMasters Then
                'Check the master rule
                If checkListBoxDT_MasterRules.ItemsChecked Then
                    tempString = checkListBoxDT_MasterRules.FirstCheckedItemValue
                Else
                    If checkListBoxDT_MasterRules.CheckedItemCount = 0 Then
                        ' An unattended batch run that merges afterwards cannot continue without a
                        ' master rule. It logs the problem, creates a task and ends the
                        ' application instead of waiting for input.
                        If BatchProcess And _mMergeAfterBatch Then
                            'The master rule was not defined, end DemandTools.  This shall only happen if the scenario is set for BatchProcess AND Merge After
                            StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Export grid batch", _dedupeObject, "Could not find the master rule defined in the scenario.  DemandTools will end")
                            MakeTask("DemandTools Batch Error", "No master rule defined", 1)
                            EndDemandTools(False)
                            Exit Sub
                        Else
                            'The Master rule was not selected, but the user is interacting with the UI
                            ButtonPrev.Visible = True
                            ButtonNext.Visible = True
                            Exit Sub
                        End If
                    Else
                        If _mShowPrompts Then
                            MsgBox("No Rule Selected")
                        End If
                        ButtonPrev.Visible = True
                        ButtonNext.Visible = True
                        Exit Sub
                    End If
                End If


            End If
            ' Applies the chosen master rule path to all groups, then re-enables navigation.
            MasterRules_ApplyMasterRuleToAllVista(tempString, String.Empty, False, False, False)
            ButtonPrev.Visible = True
            ButtonNext.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Copies the screen's current settings into a STD_Scenario and serializes it to sFile. The
    ''' file is then selected in the scenario directory control. The current file and description
    ''' fields are updated before the write, whether or not it succeeds.
    ''' </summary>
    Private Sub Scenario_SaveScenario(ByVal sFile As String, Optional ByVal sDesc As String = "", Optional ByVal saveAllFields As Boolean = False)
        Dim myDataStoreWriter As New DTdataStore
        Dim mySTDScenario As New DTdataStore.STD_Scenario
        mySTDScenario.ShortDescription = TextBoxShortScenarioDescription.Text
        ' fsdSet is passed to the field selector before being stored, so the saved field list
        ' follows the selector's state.
        Dim fsdSet As System.Data.DataSet = BuildDisplayFieldsDataSet(_dedupeObject)
        Me.fsShowFields.FieldSelectSetData_toSDT(fsdSet, _dedupeObject)

        _mCurrentScenarioFile = sFile
        _mScenarioDesc = sDesc

        ' This runs before MappingDataSet is read below; keep that order.
        Me.MatchCond.UpdateData()

        'get the selected Master rule
        If checkListBoxDT_MasterRules.ItemsChecked Then
            mySTDScenario.STD_CurrentMasterRule = checkListBoxDT_MasterRules.FirstCheckedItemText
        End If

        'Store the dedupe object in the datastore
        mySTDScenario.STD_DedupeObject = _dedupeObject

        'Set the fields to show
        mySTDScenario.STD_FieldToShow = fsdSet

        'save the matching conditions
        mySTDScenario.STD_MappingData = Me.MatchCond.MappingDataSet

        'save the where conditions
        mySTDScenario.STD_UseWhere = Me.RadioButtonUseConditions.Checked

        'Check to see if we are renaming the record, and if so what field/prefix are we appending to it
        mySTDScenario.STD_Prefix = Me.UiRadioButtonRename.Checked
        ' A prefix field is stored only when an item is selected; with no selection it is saved as
        ' Nothing.
        If Me.UiComboBoxField.SelectedIndex >= 0 Then
            mySTDScenario.STD_PrefixField = Me.UiComboBoxField.SelectedItem.Text
        Else
            mySTDScenario.STD_PrefixField = Nothing
        End If
        mySTDScenario.STD_PrefixString = Me.TextBoxPrefix.Text

        'Check to see if we are adding the Master or Slave id to a field
        mySTDScenario.STD_UseLogField = Me.UiCheckBoxExtraField.Checked
        mySTDScenario.STD_LogField = Me.UiComboBoxLogField.Text

        mySTDScenario.STD_ReParentCloneSubs = Me.UiCheckBoxReparentClone.Checked
        ' The whole owner-reassignment DataSet is stored, including the per-object Use and
        ' ParentOwner choices made in the grid.
        mySTDScenario.STD_OwnerReassign = _reassignOwnerDataSet
        'if we are re-assigning the ownership to anyone other than the defaults set add the appropriate info to the scenario

        mySTDScenario.STD_ReassignToMaster = Me.UiRadioButtonReassignToMaster.Checked
        mySTDScenario.STD_ReassignToCurrentUser = Me.UiRadioButtonReassignToCurrentUser.Checked
        mySTDScenario.STD_KeepOwnership = Me.UiRadioButtonKeepOwnership.Checked

        mySTDScenario.STD_Description = sDesc
        mySTDScenario.STD_CampaignToMaster = UiRadioButtonMaster.Checked

        mySTDScenario.STD_MergeFieldsSeparator = TextBoxCustom.Text
        mySTDScenario.STD_UseSalesForceMerge = UiCheckBoxUseSalesforceMerge.Checked

        mySTDScenario.STD_MergeBatchSize = Me.IntegerUpDownMergeBatchSize.Value

        If UseFileForMasters Then
            mySTDScenario.STD_UseMastersFromFile = True
            mySTDScenario.STD_MasterSlaveFile = Me.DataFileLoader20081.DataFileNameFull
            mySTDScenario.STD_MasterSlaveTable = DataFileLoader20081.DataImportTable
            mySTDScenario.STD_MasterField = UiComboBoxMasterIDField.Text
            mySTDScenario.STD_SlaveField = UiComboBoxServantField.Text
        End If
        ' A dupe-management or dupe-blocker source is recorded only when a rule id was actually
        ' chosen, so an enabled option with an empty id is not saved.
        If UseDupeManagementForMasters And DupeManagementSelectedRuleId.Length > 0 Then
            mySTDScenario.STD_UseDataMgmnt = UseDupeManagementForMasters
            If mySTDScenario.STD_UseDataMgmnt Then
                mySTDScenario.STD_DataMgmntRuleId = DupeManagementSelectedRuleId
            End If
        End If
        If UseDupeBlockerForMasters And DupeBlockerSelectedRuleId.Length > 0 Then
            mySTDScenario.STD_UseDupeBlocker = UseDupeBlockerForMasters
            If mySTDScenario.STD_UseDupeBlocker Then
                mySTDScenario.STD_DupeBlockerScenarioId = DupeBlockerSelectedRuleId
            End If
        End If

        ' Only one where-condition form is saved: bulk conditions first, then the newer where
        ' control, otherwise the legacy line items with their OR flag. Only the first two set
        ' STD_Version to 1.1.
        If UseBulkWhereConditionForMasters Then
            mySTDScenario.STD_UseBulkWhere = True
            mySTDScenario.STD_UseBulkConditions = RadioButtonUseConditionsBulk.Checked
            mySTDScenario.STD_BulkWhereExpertMode = WhereCondBulk.wc_ExpertMode
            mySTDScenario.STD_BulkWhereDataset = WhereCondBulk.wc_WhereDataSet
            mySTDScenario.STD_Version = 1.1
        Else
            If UseNewWhere Then
                'save the new where dataset
                mySTDScenario.STD_Where3DataSet = Me.whereCondObject3.wc_WhereDataSet
                mySTDScenario.STD_Where3ExpertMode = Me.whereCondObject3.wc_ExpertMode
                mySTDScenario.STD_Version = 1.1
            Else
                For Each sline As String In Me.WhereCondObject.WhereLineItems
                    mySTDScenario.addWhere(sline)
                Next
                mySTDScenario.STD_WhereOR = Me.WhereCondObject.ORcondition
            End If
        End If

        'Add in any compare between fields conditions
        If _compareUseCompare Then
            mySTDScenario.STD_UseCompare = _compareUseCompare
            mySTDScenario.STD_CompareWhereDataSet = _CompareWhereDataSet
            mySTDScenario.STD_CompareWhereExpertMode = _compareWhereExpertMode
            mySTDScenario.STD_CompareSOQL = _compareWhereSoql
        End If

        mySTDScenario.STD_ScoreTarget = integerUpDownScore.Value
        mySTDScenario.STD_ScoreBasedDeduping = uICheckBoxUseScoreBasedDeDuping.Checked

        ' UpdateFieldCount of -1 marks that all fields are updated, in place of a list of
        ' individual update fields.
        If UiCheckBoxUseAllFields.Checked Then
            mySTDScenario.UpdateFieldCount = -1
        Else
            If checkListBoxDT_UpdateFields.ItemsChecked Then
                For Each ui As String In checkListBoxDT_UpdateFields.CheckedItemTagArray()
                    mySTDScenario.addUpdateField(ui)
                Next
            End If
        End If

        If checkListBoxDT_MergeFields.ItemsChecked Then
            For Each mf As String In checkListBoxDT_MergeFields.CheckedItemTagArray()
                mySTDScenario.addMergeField(mf)
            Next
        End If

        mySTDScenario.STD_CheckAllBoolean = UiCheckBoxAllBoolean.Checked
        mySTDScenario.STD_CheckAllMultiSelect = UiCheckBoxAllMultiSelect.Checked
        mySTDScenario.STD_CheckAllTextArea = UiCheckBoxAllTextArea.Checked

        'Set the child objects
        If checkListBoxDT_MergeObjects.ItemsChecked Then
            For Each co As String In checkListBoxDT_MergeObjects.CheckedItemTagArray()
                mySTDScenario.addChildObject(co)
            Next
        End If

        'if the save all fields is set, set all of the relationships
        If saveAllFields Then
            mySTDScenario.childObjectCount = -1
            mySTDScenario.UpdateFieldCount = -1
            ReDim mySTDScenario.STD_MergeFields(0)
            mySTDScenario.MergeFieldCount = 0
        End If

        'Add in the field rules if applicable
        mySTDScenario.STD_UseFieldRules = UiCheckBoxFieldRules.Checked
        If checkListBoxDT_FieldRules.ItemsChecked Then
            mySTDScenario.STD_FieldRule = checkListBoxDT_FieldRules.FirstCheckedItemText
        End If


        'Portal User settings
        mySTDScenario.ShowPortalUsers = Me.UiCheckBoxShowPortalUsers.Checked And _dedupeObject.ToLower.Equals("contact")


        mySTDScenario.STD_TaskCreateSummerTask = Me.UiCheckBoxSummeryTask.Checked
        mySTDScenario.STD_TaskCreateSummerEmail = Me.UiCheckBoxCreateSummaryEmail.Checked
        mySTDScenario.STD_TaskCreatePerMerge = Me.UiCheckBoxTaskPerMerge.Checked

        mySTDScenario.STD_TaskSubject = Me.TextBoxSubject.Text
        mySTDScenario.STD_TaskAssignToMaster = Me.UiRadioButtonMasterOwner.Checked

        'make sure that we record the master Rule
        If checkListBoxDT_MasterRules.ItemsChecked Then
            'create the storage object
            Dim mastRule As New DTdataStore
            Dim masterRuleStore As New DTdataStore.MasterRules
            Dim rObj As Object = Nothing
            'Call the load function
            mastRule.DeSerializeFromFile(checkListBoxDT_MasterRules.FirstCheckedItemValue, rObj, masterRuleStore.GetType)
            masterRuleStore = CType(rObj, DTdataStore.MasterRules)
            'Set the master rule for the scenario
            mySTDScenario.STD_DefaultMasterRule = masterRuleStore
        End If

        'make sure we record the default field rule
        If UiCheckBoxFieldRules.Checked AndAlso checkListBoxDT_FieldRules.ItemsChecked Then
            'create the storage object
            Dim fieldRule As New DTdataStore
            Dim fieldRuleStore As New DTdataStore.MasterFieldRules
            Dim rObj As Object = Nothing
            'Call the load function
            fieldRule.DeSerializeFromFile(checkListBoxDT_FieldRules.FirstCheckedItemValue, rObj, fieldRuleStore.GetType)
            fieldRuleStore = CType(rObj, DTdataStore.MasterFieldRules)
            'Set the field rule for the scenario
            mySTDScenario.STD_DefaultFieldRule = fieldRuleStore
        End If
        ' Checked before writing: only a newly created file makes the directory control reload its
        ' list, while overwriting an existing file does not.
        Dim reloadFiles As Boolean = Not (System.IO.File.Exists(sFile))
        ' A failed write shows a message, but the method still goes on to select sFile in the
        ' directory control.
        If Not myDataStoreWriter.SerializeToFile(mySTDScenario, sFile, mySTDScenario.GetType) Then
            MsgBox("Scenario cannot be saved", MsgBoxStyle.Information, "Error saving scenario")
        End If
        If reloadFiles Then
            Me.ScenarioDirectory1.ReloadControls()
        End If
        Me.ScenarioDirectory1.SetCurrentScenario(sFile)

        My.Forms.hst_snMain.ShowFormTxt()
    End Sub

    ''' <summary>
    ''' Returns a copy of the table with only the rows whose field path resolves to a known type on
    ''' the dedupe object. The path is split on dots, so "Account.Name" becomes {"Account", "Name"}.
    ''' Rows for which findFieldType returns a negative value are dropped.
    ''' </summary>
    Public Function CleanBadFieldData(dSet As DataSet, tabName As String, fieldString As String) As DataSet
        ' Clone copies only the schema, so the result starts empty. Each row is copied through
        ' ItemArray into a new row because a DataRow can belong to only one table.
        Dim RetDS As DataSet = dSet.Clone
        For Each dr As DataRow In dSet.Tables(tabName).Rows
            Dim colType As Integer
            colType = findFieldType(_dedupeObject, DbVarAsString(dr(fieldString)).Split(CChar(".")))
            If colType >= 0 Then
                Dim newDr As DataRow = RetDS.Tables(tabName).NewRow
                newDr.ItemArray = dr.ItemArray
                RetDS.Tables(tabName).Rows.Add(newDr)
            End If
        Next
        ' Marks the copied rows as Unchanged, so the result carries no pending additions.
        RetDS.AcceptChanges()
        Return RetDS
    End Function

#End Region
End Class

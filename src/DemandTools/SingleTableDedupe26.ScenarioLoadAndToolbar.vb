' Loads a saved single-table dedupe scenario file into this control's settings, resets those
' settings to their defaults, and handles the toolbar buttons that load, delete and save
' scenarios. A double-click in the scenario directory or the Load button calls
' Scenario_LoadScenario. That method deserializes the file, checks that the object exists in the
' org, restores the where conditions, the duplicate source, the rules, the fields and the
' ownership options, and falls back to Scenario_ClearScenario when any step fails. Saving runs
' three validation checks in order, then a description dialog, before Scenario_SaveScenario writes
' the file. _dedupeObject, _mCurrentScenarioFile and _mScenarioDesc are shared by these paths:
' loading sets them, clearing empties them and saving updates them.
Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Returns True only when every tracked step succeeded: the duplicate source, the master rule
    ''' and the field rule. Each of these failures sets lOK to False but lets loading go on, so the
    ''' rest of the form is still filled before it is cleared at the end. An unknown object exits
    ''' early with the default False and no clearing, and any exception is caught below.
    ''' </summary>
    Public Overloads Function Scenario_LoadScenario(ByVal sFile As String) As Boolean

        Dim lSTDstore As New DTdataStore
        Dim lSTDScenario As New DTdataStore.STD_Scenario
        Dim lInitString As Object = Nothing
        Dim lOK As Boolean = True

        Try

            ' Puts the source tab, the rule menu and the grid button back to their starting state
            ' before the file is read, so no display mode from a previous scenario carries over.
            Me.UiTabDuplicateSource.SelectedIndex = 0
            UiCheckBoxFieldRules_CheckedChanged(Nothing, Nothing)
            Me.UiContextMenu1.Key = "applyrule"
            Me.UiButtonRuletoChecked.Text = "Apply to All"
            Me.gridcontrol.Key = "gridall"
            Me.uIButtonGridDisplay.Text = "Show All"

            ' The deserialized object comes back through lInitString. The CType below throws when
            ' it is not an STD_Scenario, which sends control to the Catch block.
            lSTDstore.DeSerializeFromFile(sFile, lInitString, lSTDScenario.GetType)
            lSTDScenario = CType(lInitString, DTdataStore.STD_Scenario)
            'if the object does not exist on this Profile, then inform the user and quit
            If Not StartupGlobals.DTGlobalMetaData.SalesforceObjectDictionary(lSTDScenario.STD_DedupeObject) Then
                ' Exit Function here returns the default False, but the reset steps above have
                ' already run.
                MsgBox("This object does not exist in this Salesforce Org")
                Exit Function
            End If
            Me.TextBoxShortScenarioDescription.Text = lSTDScenario.ShortDescription 'Load Short Scenario Description

            Me.UiComboBoxDedupeObject.Text = lSTDScenario.STD_DedupeObject
            ' _dedupeObject is set before SetMetaData and everything below it, because later steps
            ' read it for log entries, owner-reassignment table names and MatchCond.
            _dedupeObject = lSTDScenario.STD_DedupeObject
            SetMetaData()


            '' clear all checks from the checklist review field box
            Me.checkListBoxDT_UpdateFields.CheckAll()

            '' Load the where condts
            If lSTDScenario.STD_UseWhere Then Me.RadioButtonUseConditions.Checked = True Else Me.RadioButtonUseAll.Checked = True
            ' Both bulk radio buttons are driven from the one stored flag, so exactly one of them
            ' ends up checked.
            Me.RadioButtonUseConditionsBulk.Checked = lSTDScenario.STD_UseBulkConditions
            Me.RadioButtonUseAllBulk.Checked = Not lSTDScenario.STD_UseBulkConditions

            ' A version above 1 uses the newer where-condition controls, and only one of them is
            ' restored, the bulk one or the standard one, chosen by STD_UseBulkWhere. Version 1 or
            ' lower falls to the older WhereCondObject list of condition strings plus the OR flag.
            If lSTDScenario.STD_Version > 1 Then
                If lSTDScenario.STD_UseBulkWhere Then
                    Me.WhereCondBulk.wc_WhereDataSet = lSTDScenario.STD_BulkWhereDataset
                    Me.WhereCondBulk.wc_ExpertMode = lSTDScenario.STD_BulkWhereExpertMode
                    Me.WhereCondBulk.wc_LoadWhere(lSTDScenario.STD_BulkWhereExpertMode)
                Else
                    Me.whereCondObject3.wc_WhereDataSet = lSTDScenario.STD_Where3DataSet
                    Me.whereCondObject3.wc_ExpertMode = lSTDScenario.STD_Where3ExpertMode
                    Me.whereCondObject3.wc_LoadWhere(lSTDScenario.STD_Where3ExpertMode)
                End If
                Me.UseNewWhere = True
                ' The CheckedChanged handler is detached while the compare checkbox and its stored
                ' where settings are set directly, so the handler does not react to this
                ' programmatic change. It is reattached afterwards.
                RemoveHandler UiCheckBoxCompare.CheckedChanged, AddressOf UiCheckBoxCompare_CheckedChanged
                Me.UiCheckBoxCompare.Checked = lSTDScenario.STD_UseCompare
                Me.UiButtonSelectLimitWhere.Enabled = lSTDScenario.STD_UseCompare
                _compareUseCompare = lSTDScenario.STD_UseCompare
                _CompareWhereDataSet = lSTDScenario.STD_CompareWhereDataSet
                _compareWhereExpertMode = lSTDScenario.STD_CompareWhereExpertMode
                _compareWhereSoql = lSTDScenario.STD_CompareSOQL
                AddHandler UiCheckBoxCompare.CheckedChanged, AddressOf UiCheckBoxCompare_CheckedChanged
            Else
                ' Set the Value for the 'OR' option
                WhereCondObject.ORcondition = lSTDScenario.STD_WhereOR
                ' Load the previously applied where conditions
                If Not IsNothing(lSTDScenario.STD_WhereConds) Then
                    ' Each saved condition string is added back in its stored order, and a missing
                    ' list is skipped.
                    For Each ls As String In lSTDScenario.STD_WhereConds
                        WhereCondObject.AddWhereItem(ls)
                    Next
                End If
                UseNewWhere = False
            End If
            fsShowFields.FieldSelectSetData_fromSTD(lSTDScenario.STD_FieldToShow, lSTDScenario.STD_DedupeObject, lSTDScenario.STD_Version)

            '' Set the option for source of duplicates
            If lSTDScenario.STD_UseDataMgmnt Then
                ' The duplicate sources are tested in a fixed precedence: data management, then
                ' DupeBlocker, then file, then bulk. Only the first flag that is true is applied;
                ' when none is set, the first tab is used.
                If Not Me.DupeManagement_SetDupeMgmntRuleId(lSTDScenario.STD_DataMgmntRuleId) Then

                    ' A batch run without prompts writes a log entry instead of showing a message
                    ' box. Either way the load is marked as failed but continues.
                    If (BatchProcess And (Not _mShowPrompts)) Then
                        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Apply Master Rules", _dedupeObject, "Could not load DupeManagment scenario")
                    Else
                        MsgBox("Rule could not be loaded. The selected DupeManagement Rule cannot be found.")
                    End If
                    lOK = False
                Else
                    Me.UiTabDuplicateSource.SelectedTab = Me.UiTabDuplicateSource.TabPages("dupemanagement")
                    CheckedListBoxDuplicateRules_ItemCheck()
                End If
            ElseIf lSTDScenario.STD_UseDupeBlocker Then
                If Not DupeBlocker_SetDupeMgmntRuleId(lSTDScenario.STD_DupeBlockerScenarioId) Then

                    If (BatchProcess And (Not _mShowPrompts)) Then
                        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Apply Master Rules", _dedupeObject, "Could not load Dupeblocker scenario")
                    Else
                        MsgBox("Invalid Scenario: The selected DupeBlocker Scenario cannot be found.")
                    End If
                    lOK = False
                Else
                    Me.UiTabDuplicateSource.SelectedTab = Me.UiTabDuplicateSource.TabPages("dupeblocker")
                    CheckedListBoxdupeblocker_ItemCheck()
                End If
            ElseIf lSTDScenario.STD_UseMastersFromFile Then

                Me.UiTabDuplicateSource.SelectedTab = Me.UiTabDuplicateSource.TabPages("file")
                ' DontLoadData is cleared first so that loadBatchData actually reads the file.
                DataFileLoader20081.DontLoadData = False
                ' A failed load is logged in a batch run without prompts, shown otherwise, and
                ' marks the load as failed.
                If Not DataFileLoader20081.loadBatchData(lSTDScenario.STD_MasterSlaveFile, lSTDScenario.STD_MasterSlaveTable) Then
                    If (BatchProcess And (Not _mShowPrompts)) Then
                        StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Load Scenario", _dedupeObject, "Could not load input data file: " & lSTDScenario.STD_MasterSlaveFile & " using table: " & lSTDScenario.STD_MasterSlaveTable)
                    Else
                        MsgBox("Could not load input data file: " & lSTDScenario.STD_MasterSlaveFile & " using table: " & lSTDScenario.STD_MasterSlaveTable)
                    End If
                    lOK = False
                Else
                    ' The master and servant ID column names are only restored after the file has
                    ' loaded, because they refer to its columns.
                    UiComboBoxMasterIDField.Text = lSTDScenario.STD_MasterField
                    UiComboBoxServantField.Text = lSTDScenario.STD_SlaveField
                End If


            ElseIf lSTDScenario.STD_UseBulkWhere Then
                Me.UiTabDuplicateSource.SelectedTab = Me.UiTabDuplicateSource.TabPages("bulk")
            Else
                Me.UiTabDuplicateSource.SelectedTab = Me.UiTabDuplicateSource.TabPages(0)
            End If

            ' The master rule is always applied, whatever happened with the duplicate source, and
            ' its failure also fails the load.
            If Not Me.MasterRules_SetMasterRule(lSTDScenario.STD_CurrentMasterRule, lSTDScenario.STD_DefaultMasterRule) Then
                lOK = False
            End If

            Me.UiCheckBoxFieldRules.Checked = lSTDScenario.STD_UseFieldRules
            ' The field rule is only applied when a rule name is stored and nothing has failed so
            ' far. For example, when the master rule failed just above, the field rule is skipped.
            If lSTDScenario.STD_FieldRule.Length > 0 And lOK Then
                If Not Me.FieldRules_SetMasterFieldRule(lSTDScenario.STD_FieldRule, lSTDScenario.STD_DefaultFieldRule) Then
                    lOK = False
                End If
            End If
            If Not BatchProcess Or _mShowPrompts Then
                ExplorerBarDedupe.Groups("FieldRules").Expanded = lSTDScenario.STD_UseFieldRules
            End If

            ' The object is set on MatchCond before the mapping dataset is handed over, and
            ' EnsureScoresExist then runs against that mapping.
            MatchCond.SfdcObject = _dedupeObject 'Reset the object when setting the scenario
            MatchCond.MappingDataSet = lSTDScenario.STD_MappingData
            MatchCond.EnsureScoresExist()

            Me.uICheckBoxUseScoreBasedDeDuping.Checked = lSTDScenario.STD_ScoreBasedDeduping
            Me.integerUpDownScore.Value = lSTDScenario.STD_ScoreTarget

            ' checks the matchfield datatype of each field for 'encryptedstring' 
            ' adds each field to listing of Encrypted fields
            Dim lEncStrList As String = ""
            ' Each mapping row's MatchField is looked up in the object's metadata, and every field
            ' typed encryptedstring is appended with a comma. For example, "A," plus "B," gives
            ' "A,B,", which the Trim below turns into "A,B".
            For Each lDataRow As DataRow In MatchCond.MappingDataSet.Tables(0).Rows
                With lDataRow
                    If Util.getFieldType(StartupGlobals.DTGlobalMetaData.MetaDataTable(lSTDScenario.STD_DedupeObject), lDataRow("MatchField")).ToLower.Equals("encryptedstring") Then
                        lEncStrList &= lDataRow.Item("MatchField") & ","
                    End If
                End With
            Next
            ' removes the trailing comma
            lEncStrList = lEncStrList.Trim(","c)
            If lEncStrList.Length > 0 Then
                ' Here only BatchProcess is tested, unlike elsewhere, so a batch run always logs
                ' this warning and ForceWriteLog flushes it at once.
                If BatchProcess Then
                    Dim LE As New DTGlobals.LogFileEntry
                    LE.Action = "Load Scenario"
                    LE.DemandToolsComponent = "Single Table Dedupe"
                    LE.ErrorMessage = "The field(s): " & lEncStrList & " are type 'Encrypted Field'.  " &
                                       "If you do not have 'View Encrypted Data' setup in your profile under 'General User Permissions' the field will create false matches"

                    StartupGlobals.DTGlobalLogFile.WriteLog(LE)
                    StartupGlobals.DTGlobalLogFile.ForceWriteLog()
                Else
                    MsgBox("The field(s): " & lEncStrList & " are type 'Encrypted Field'." & vbCrLf & _
                       vbCrLf & _
                           "If you do not have 'View Encrypted Data' setup in your profile under 'General User Permissions' the field will create false matches")
                End If
            End If

            '' Set values for the update fields
            If lSTDScenario.UpdateFieldCount < 0 Then
                Me.checkListBoxDT_UpdateFields.CheckAll()
            Else
                Me.checkListBoxDT_UpdateFields.ClearChecks()
                Me.checkListBoxDT_UpdateFields.SetCheckedItemValue(lSTDScenario.STD_UpdateFields)
            End If

            '' Set values for the merge fields
            If lSTDScenario.MergeFieldCount < 0 Then
                Me.checkListBoxDT_MergeFields.CheckAll()
            Else
                Me.checkListBoxDT_MergeFields.ClearChecks()
                Me.checkListBoxDT_MergeFields.SetCheckedItemValue(lSTDScenario.STD_MergeFields)
            End If

            ''Setting Check All data: Boolean, Text Area, Multi Select
            If lSTDScenario.STD_CheckAllBoolean Then
                ' These type-wide selections run after the stored merge fields are applied, so
                ' they add to that selection rather than replace it.
                Me.checkListBoxDT_MergeFields.CheckAllExtraData("boolean")
            End If
            If lSTDScenario.STD_CheckAllTextArea Then
                Me.checkListBoxDT_MergeFields.CheckAllExtraData("textarea")
            End If
            If lSTDScenario.STD_CheckAllMultiSelect Then
                Me.checkListBoxDT_MergeFields.CheckAllExtraData("multipicklist")
            End If

            ' Show Scenario Values for CheckAll Check Boxes for Merge Fields Tab
            Me.UiCheckBoxAllBoolean.Checked = lSTDScenario.STD_CheckAllBoolean
            Me.UiCheckBoxAllTextArea.Checked = lSTDScenario.STD_CheckAllTextArea
            Me.UiCheckBoxAllMultiSelect.Checked = lSTDScenario.STD_CheckAllMultiSelect

            ' The explorer bar groups are only adjusted when the UI is shown, that is outside a
            ' silent batch run.
            If Not BatchProcess Or _mShowPrompts Then
                ExplorerBarDedupe.Groups("GroupMergeFields").Expanded = False
                ExplorerBarDedupe.Groups("GroupMergeFields").Expanded = True
            End If


            ''Setting values for the child objects
            If lSTDScenario.childObjectCount < 0 Then
                Me.checkListBoxDT_MergeObjects.CheckAll()
            Else
                Me.checkListBoxDT_MergeObjects.ClearChecks()
                Me.checkListBoxDT_MergeObjects.SetCheckedItemValue(lSTDScenario.STD_ChildObjects)
            End If
            If Not IsNothing(lSTDScenario.STD_PrefixField) Then
                Me.UiRadioButtonRename.Checked = lSTDScenario.STD_Prefix
                Me.UiComboBoxField.Text = lSTDScenario.STD_PrefixField
                Me.TextBoxPrefix.Text = lSTDScenario.STD_PrefixString
            End If
            If Not IsNothing(lSTDScenario.STD_LogField) Then
                Me.UiCheckBoxExtraField.Checked = lSTDScenario.STD_UseLogField
                Me.UiComboBoxLogField.Text = lSTDScenario.STD_LogField
            End If
            If Not IsNothing(lSTDScenario.STD_ReParentCloneSubs) Then
                Me.UiCheckBoxReparentClone.Checked = lSTDScenario.STD_ReParentCloneSubs
            End If
            '' Set Values for owner resassignment
            If Not IsNothing(lSTDScenario.STD_OwnerReassign) Then
                Dim lString As String
                ' Stored owner-reassignment rows are matched to the current table by Label. Single
                ' quotes are doubled for the DataTable.Select filter, so a label O'Brien becomes
                ' 'O''Brien'. Labels with no match are ignored, and every matching row gets the
                ' stored Use and ParentOwner values.
                For Each lRow As DataRow In lSTDScenario.STD_OwnerReassign.Tables(_dedupeObject).Rows
                    lString = lRow("Label")
                    For Each lFindRow As DataRow In _reassignOwnerDataSet.Tables(_dedupeObject).Select("Label = '" & lString.Replace("'", "''") & "'")
                        lFindRow("Use") = lRow("Use")
                        lFindRow("ParentOwner") = lRow("ParentOwner")
                    Next
                Next
            End If


            '' SET THE TASK OPTIONS
            If IsNothing(lSTDScenario.STD_CampaignToMaster) Then
                ' A scenario with no stored campaign setting defaults to assigning to the master.
                UiRadioButtonMaster.Checked = True
            Else
                UiRadioButtonMaster.Checked = lSTDScenario.STD_CampaignToMaster
                UiRadioButtonRecent.Checked = Not lSTDScenario.STD_CampaignToMaster
            End If

            Me.ScenarioDirectory1.ClearDescription()


            '' set merge data
            If lSTDScenario.STD_Description.Length > 0 Then
                Me.ScenarioDirectory1.DescriptionText = lSTDScenario.STD_Description
            End If
            Me.UiRadioButtonReassignToMaster.Checked = lSTDScenario.STD_ReassignToMaster
            Me.UiRadioButtonReassignToCurrentUser.Checked = lSTDScenario.STD_ReassignToCurrentUser
            Me.UiRadioButtonKeepOwnership.Checked = lSTDScenario.STD_KeepOwnership

            ' When the file set none of the three ownership options, reassign to master is
            ' selected so that one option is always chosen.
            If Not (Me.UiRadioButtonReassignToMaster.Checked Or Me.UiRadioButtonReassignToCurrentUser.Checked Or Me.UiRadioButtonKeepOwnership.Checked) Then
                Me.UiRadioButtonReassignToMaster.Checked = True
            End If
            If Not IsNothing(lSTDScenario.STD_MergeFieldsSeparator) Then
                Me.TextBoxCustom.Text = lSTDScenario.STD_MergeFieldsSeparator
                ' The custom separator option is only selected when a non-empty separator was
                ' stored.
                If Me.TextBoxCustom.Text.Length > 0 Then Me.UiRadioButtonUseCustom.Checked = True
            End If
            '' Make sure the UseSalesforce option for LEAD data is set appropriatelly
            Me.UiCheckBoxUseSalesforceMerge.Checked = lSTDScenario.STD_UseSalesForceMerge
            ' The merge type group is offered only for lead, contact and account; for any other
            ' object the Salesforce merge option is forced off, overriding the stored value.
            If Me.UiComboBoxDedupeObject.Text.ToLower = "lead" Or Me.UiComboBoxDedupeObject.Text.ToLower = "contact" Or Me.UiComboBoxDedupeObject.Text.ToLower = "account" Then
                Me.ExplorerBarDedupe.Groups("GroupMergeType").Visible = True
            Else
                Me.ExplorerBarDedupe.Groups("GroupMergeType").Visible = False
                Me.UiCheckBoxUseSalesforceMerge.Checked = False
            End If
            CheckedListBoxUpdateFieldsSelectedValueChanged()
            ' A negative stored batch size means the global default is used.
            If lSTDScenario.STD_MergeBatchSize < 0 Then
                Me.IntegerUpDownMergeBatchSize.Value = StartupGlobals.DTGlobalPrims.STD_DefaultMergeBatchSize
            Else
                Me.IntegerUpDownMergeBatchSize.Value = lSTDScenario.STD_MergeBatchSize
            End If
            Me.UiCheckBoxShowPortalUsers.Checked = lSTDScenario.ShowPortalUsers

            '' set the task options
            Me.UiCheckBoxSummeryTask.Checked = lSTDScenario.STD_TaskCreateSummerTask
            Me.UiCheckBoxCreateSummaryEmail.Checked = lSTDScenario.STD_TaskCreateSummerEmail
            Me.UiCheckBoxTaskPerMerge.Checked = lSTDScenario.STD_TaskCreatePerMerge
            Me.TextBoxSubject.Text = lSTDScenario.STD_TaskSubject
            If lSTDScenario.STD_TaskAssignToMaster Then
                Me.UiRadioButtonMasterOwner.Checked = True
            Else
                Me.UiRadioButtonCurrentOwner.Checked = True
            End If

            ' When inactive owners cannot be updated, the warning label is shown and the Keep
            ' Ownership text gets the *** marker that points to it.
            If CanUpdateInactiveOwner Then
                Me.LabelInactiveOwnershipWarning.Visible = False
                Me.UiRadioButtonKeepOwnership.Text = "Keep Ownership"
            Else
                Me.LabelInactiveOwnershipWarning.Visible = True
                Me.UiRadioButtonKeepOwnership.Text = "Keep Ownership ***"
            End If


            ' The file and description are recorded even on failure; Scenario_ClearScenario below
            ' empties them again.
            _mCurrentScenarioFile = sFile
            _mScenarioDesc = lSTDScenario.STD_Description
            If Not lOK Then
                'We may have loaded it, but something was off, so we want to uncheck it.
                ScenarioDirectory1.ClearCurrentScenarioNode()
                Scenario_ClearScenario()
            Else
                My.Forms.hst_snMain.ShowFormTxt()
                ' The help icon appears only when the object is in _sfMergeObjects and help icons
                ' are enabled.
                Me.HelpIconUseSalesforceMerge.Visible = Util.InListArray(Me._dedupeObject, _sfMergeObjects, False) And StartupGlobals.DTGlobalPrims.ShowHelpIcons
            End If

            Return lOK

        Catch ex As Exception
            ' Any exception is reported, the form is cleared and False is returned.
            If (BatchProcess And (Not _mShowPrompts)) Then
                ' On any exception the message is logged in a silent batch run or shown otherwise,
                ' and then the form is cleared.
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Load Scenario", _dedupeObject, "Could not load scenario: " & ex.Message)
            Else
                MsgBox("Could not load scenario: " & ex.Message)
            End If
            Scenario_ClearScenario()
            ' Assigning to the function name sets the return value to False.
            Scenario_LoadScenario = False
        End Try

    End Function

    ''' <summary>
    ''' Puts every setting that Scenario_LoadScenario fills back to its default, and returns the
    ''' wizard to its first step. Passing False keeps the object combo box text.
    ''' </summary>
    Private Sub Scenario_ClearScenario(Optional ByVal resetObjectNameText As Boolean = True)

        If resetObjectNameText Then
            Me.UiComboBoxDedupeObject.Text = "None Selected"
        End If
        _mScenarioDesc = ""
        _mCurrentScenarioFile = ""
        Me.TextBoxShortScenarioDescription.Text = ""
        Me.ScenarioDirectory1.ClearCurrentScenarioNode()
        Me.UiCheckBoxFieldRules.Checked = False
        ' The field-rules handler is called directly after the checkbox is unchecked, with Nothing
        ' for both arguments.
        UiCheckBoxFieldRules_CheckedChanged(Nothing, Nothing)
        Me.checkListBoxDT_UpdateFields.CheckAll()

        '' clear sources
        Me.UiTabDuplicateSource.SelectedTab = Me.UiTabDuplicateSource.TabPages(0)
        Me.checkListBoxDT_DupeBlocker.ClearChecks()
        Me.checkListBoxDT_DupeMgmnt.ClearChecks()


        Me.RadioButtonUseAll.Checked = True
        Me.UseNewWhere = True

        Me.UiContextMenu1.Key = "applyrule"
        Me.UiButtonRuletoChecked.Text = "Apply to All"
        Me.gridcontrol.Key = "gridall"
        Me.uIButtonGridDisplay.Text = "Show All"

        '' Clear the where conditions
        Me.whereCondObject3.wc_ClearWhere()
        WhereCondObject.clearWhere()

        '' Clear the object sources
        DupeBlocker_SetDupeMgmntRuleId("none")
        DupeManagement_SetDupeMgmntRuleId("none")
        Me.UiComboBoxMasterIDField.Text = ""
        Me.UiComboBoxServantField.Text = ""
        DataFileLoader20081.Clear()

        ' Clear the bulk where
        Me.WhereCondBulk.wc_ClearWhere()
        Me.RadioButtonUseAllBulk.Checked = True

        Me.UiCheckBoxCompare.Checked = False
        _compareUseCompare = False
        ' The stored compare settings are reset along with the checkbox, because loading assigns
        ' these fields directly.
        _CompareWhereDataSet = Nothing
        _compareWhereExpertMode = False
        _compareWhereSoql = ""


        ' clear the rules
        MatchCond.Reset()
        Me.integerUpDownScore.Value = 0
        Me.uICheckBoxUseScoreBasedDeDuping.Checked = False

        ' Clear the showfields
        Me.fsShowFields.Clear()

        '' Clear the update fields
        Me.checkListBoxDT_UpdateFields.ClearChecks()

        '' Clear the merge fields
        Me.ScenarioDirectory1.ClearDescription()
        Me.checkListBoxDT_MergeFields.ClearChecks()
        Me.checkListBoxDT_MergeObjects.ClearChecks()
        Me.UiRadioButtonRename.Checked = False
        Me.UiCheckBoxExtraField.Checked = False
        Me.UiComboBoxLogField.Text = ""
        Me.UiCheckBoxReparentClone.Checked = False
        Me.UiRadioButtonReassignToMaster.Checked = True
        Me.UiCheckBoxShowPortalUsers.Checked = False
        Me.UiCheckBoxShowPortalUsers.Visible = False

        '' Reset UI
        CurrentStep = 0
        NextPrevAsync(0)

        ' Align all help icons (for plugin changes)
        AlignHelpIcons()

        My.Forms.hst_snMain.ShowFormTxt()
    End Sub


#Region " Toolbar actions "

    ''' <summary>
    ''' Loads the scenario file that is selected in the directory tree, and shows a generic error
    ''' when loading returns False.
    ''' </summary>
    Private Sub ScenarioDirectory1_ScenarioDoubleClick() Handles ScenarioDirectory1.ScenarioDoubleClick

        ' Moved this to another function LOADSCENARIO so we could reuse
        If Me.Scenario_LoadScenario(Me.ScenarioDirectory1.SelectedFileInfoObject.FullName) = False Then
            MsgBox("Error loading scenario")
        End If
    End Sub

    Private Sub UiButtonDeleteClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonDelete.Click


        ' Deletion needs a selected scenario and an OK confirmation. The file goes to the Recycle
        ' Bin, and the directory list is reloaded whether or not the delete succeeded.
        If Me.ScenarioDirectory1.IsScenarioSelected Then
            ' Delete the currently selected scenario
            If MsgBox("Are you sure you want to delete the scenario " + Me.ScenarioDirectory1.SelectedFileInfoObject.Name + "?", MsgBoxStyle.OkCancel, "Delete Scenario") = MsgBoxResult.Ok Then
                Try
                    Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(Me.ScenarioDirectory1.SelectedFileInfoObject.FullName, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                    Me.ScenarioDirectory1.SelectedFileInfoObject.Delete()
                Catch ex As Exception
                    MsgBox("Could not delete scenario", MsgBoxStyle.Information, "Error deleting scenario")
                End Try
                Me.ScenarioDirectory1.ReloadControls()
            End If
        Else
            MsgBox("No Scenario Selected")
        End If

    End Sub
    ''' <summary>
    ''' The starting folder is chosen in this order: the selected scenario's folder, then the
    ''' object's scenario subfolder if it exists, then the base scenario folder.
    ''' </summary>
    Private Sub UiButtonLoadScenarioClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonLoadScenario.Click

        If Me.ScenarioDirectory1.IsScenarioSelected Then
            OpenFileScenario.FileName = Me.ScenarioDirectory1.SelectedFileInfoObject.FullName
            OpenFileScenario.InitialDirectory = Me.ScenarioDirectory1.SelectedFileInfoObject.DirectoryName
        ElseIf _dedupeObject.Length > 0 AndAlso IO.Directory.Exists(StartupGlobals.DTGlobalFiles.baseDirMasterScenarioSubDir(_dedupeObject)) Then
            OpenFileScenario.InitialDirectory = StartupGlobals.DTGlobalFiles.baseDirMasterScenarioSubDir(_dedupeObject)
        Else
            OpenFileScenario.InitialDirectory = StartupGlobals.DTGlobalFiles.baseDirScenario(False)
        End If

        OpenFileScenario.DefaultExt = "STDxml"
        ' The filter accepts both .STDxml and .DDxml files, so older scenario files can still be
        ' opened.
        OpenFileScenario.Filter = "Single Table Dedupe Scenarios|*.STDxml;*.DDxml"

        If OpenFileScenario.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Selects the opened file in the directory tree; a file outside the tree leaves no
            ' node selected.
            If Not Me.ScenarioDirectory1.SetCurrentScenario(OpenFileScenario.FileName) Then
                ' Couldnt find the file in directory structure, so close opened scenarios
                Me.ScenarioDirectory1.ClearCurrentScenarioNode()
            End If

            ' Moved this to another function LOADSCENARIO so we could reuse
            If Me.Scenario_LoadScenario(OpenFileScenario.FileName) = False Then
                MsgBox("Error loading scenario")
            End If

        End If

    End Sub
    ''' <summary>
    ''' Saving needs three checks to pass in order: stage 1, mapping, then stage 3. A failed mapping
    ''' or stage 3 check shows its error text and stops.
    ''' </summary>
    Private Sub UiButtonSaveExternalScenario_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles UiButtonSaveScenario.Click

        Me.SaveFileScenario.DefaultExt = "STDxml"
        Me.SaveFileScenario.Filter = "Single Table Dedupe Scenarios|*.STDxml;*.DDxml"
        If Check_CheckStage1Data() Then
            Dim lError As String = String.Empty
            If Not Check_CheckMapping(lError) Then
                MsgBox("Error saving scenario mapping: " & lError, 48 + 0, "Error in mapping")
                Exit Sub
            End If
            If Not CheckStage3Data(lError) Then
                MsgBox("Error saving scenario final stage: " & lError, 48 + 0, "Error in final stage")
                Exit Sub
            End If
            ' In a command-line LoadOnly run, the save dialog defaults to the scenario file given
            ' on the command line.
            If StartupGlobals.DTGlobalPrims.commandLineParse.LoadOnly Then
                SaveFileScenario.InitialDirectory = IO.Path.GetDirectoryName(StartupGlobals.DTGlobalPrims.commandLineParse.ScenarioFile)
                SaveFileScenario.FileName = StartupGlobals.DTGlobalPrims.commandLineParse.ScenarioFile
            Else
                SaveFileScenario.InitialDirectory = StartupGlobals.DTGlobalFiles.baseDirMasterScenarioSubDir(_dedupeObject)
                SaveFileScenario.FileName = _mCurrentScenarioFile
            End If
            If SaveFileScenario.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim STDSave As New STD_SaveScenario
                Util.SetFormStyle(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, STDSave, STDSave.officeFormAdornerDT)
                STDSave.ScenarioNameVisible = False
                Try
                    STDSave.ScenarioDescriptionRTF = Me.Scenario_GetScenarioDesc(_mScenarioDesc)
                    ' The description dialog is shown again for as long as it asks for a rebuild,
                    ' and each rebuild regenerates the description from an empty string. The loop
                    ' body only runs when RebuildDescription is already True on entry.
                    While STDSave.RebuildDescription

                        STDSave.ShowDialog()
                        If Not STDSave.RebuildDescription Then
                        Else
                            'When it crashes, it is likely here.
                            STDSave.ScenarioDescriptionRTF = Me.Scenario_GetScenarioDesc("")
                        End If
                    End While
                    ' Status is True only when the save was confirmed in the dialog.
                    If STDSave.Status Then
                        ' A .ddxml name is saved under the .STDxml extension instead, and the old
                        ' file is sent to the Recycle Bin. For example, Leads.DDxml is saved as
                        ' Leads.STDxml; the extension test ignores case.
                        If IO.Path.GetExtension(SaveFileScenario.FileName).ToLower.Equals(".ddxml") Then
                            Dim lFn As String = SaveFileScenario.FileName
                            SaveFileScenario.FileName = IO.Path.GetFullPath(SaveFileScenario.FileName).Replace(IO.Path.GetExtension(SaveFileScenario.FileName), ".STDxml")
                            If IO.File.Exists(lFn) Then
                                Try
                                    Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(lFn, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                                Catch ex As Exception
                                    MsgBox("Error deleting old style scenario file", MsgBoxStyle.Information, "Error deleting file")
                                End Try
                            End If
                        End If
                        ' After the write, the new description and path become the current
                        ' scenario and the tree is reloaded to show the file.
                        Me.Scenario_SaveScenario(SaveFileScenario.FileName, STDSave.ScenarioDescriptionRTF, False)
                        _mScenarioDesc = STDSave.ScenarioDescriptionRTF
                        _mCurrentScenarioFile = SaveFileScenario.FileName
                        Me.ScenarioDirectory1.ReloadControls()
                    End If
                Catch ex As Exception
                    MsgBox("Error Saving Scenario")
                End Try
            End If
        End If
    End Sub

#End Region

#Region "Edit Replace Lists"
    Private Sub UiButtonReplaceListEdit_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonReplaceListEdit.Click
        ' Opens the shared replace-list editor with the current visual style; the nickname list
        ' below works the same way.
        StartupGlobals.DTGlobalFentaLio.EditReplaceList(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT)
    End Sub
    Private Sub UiButtonNickNameList_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonNickNameList.Click
        StartupGlobals.DTGlobalFentaLio.EditNameReplaceList(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT)
    End Sub
#End Region

    ''' <summary>
    ''' Returns the field names of child relationships whose child object is the dedupe object
    ''' itself, that is its self-references. The array grows by one element per match, so two such
    ''' relationships give two names. It returns Nothing when there is no match or when any
    ''' exception is thrown.
    ''' </summary>
    Private Function GetCircularDeps() As String()

        Dim lStrings() As String = Nothing
        Dim lIndex As Integer = 0

        Try
            For Each lChildRel In StartupGlobals.DTGlobalMetaData.SfMetaStore(_dedupeObject).sfObjRes.childRelationships
                If lChildRel.childSObject.ToLower.Equals(_dedupeObject.ToLower) Then
                    ReDim Preserve lStrings(lIndex)
                    lStrings(lIndex) = lChildRel.field
                    lIndex += 1
                End If
            Next
            Return lStrings
        Catch
            Return Nothing
        End Try
    End Function
End Class

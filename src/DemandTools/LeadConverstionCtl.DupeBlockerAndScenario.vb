' Builds and restores the lead-conversion scenario behind this control, and runs the tab that lets
' leads come from a stored scenario rule. DupeBlocker_CheckDupeManagement decides whether that tab
' is shown. It loads the rule rows once into _dupeBlockerDuplicateRuleDataSet and keeps its
' default view, which the checked list box is bound to; checking an item then shows that rule's
' details. setPageOneGlobals sets CompareContacts and CompareAccounts from the chosen lead source,
' and GetScenario later reads those flags while copying every screen into an LM_LeadConvert,
' collecting all validation messages in its ErrorArray instead of stopping at the first.
' LoadScenario works the other way: it reads a scenario file of one of three extensions, pushes
' its values back onto the controls, and reports how far it got through loadStatus.
Imports DemandTools.DTdataStore
Imports VistaDB
Imports VistaDB.DDA
Imports VistaDB.Diagnostic

Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Drawing.Color
Imports System.Web
Imports Customware.Win.CheckBoxListView
Imports System.Data.SqlClient

Imports System.Collections.Generic

Imports System.Windows.Forms
Partial Public Class LeadConverstionCtl
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Decides which objects the later screens compare leads against. The file branch runs only
    ''' when a file is actually loaded; a file source with no data falls through to the radio-button
    ''' branch at the end.
    ''' </summary>
    Private Sub setPageOneGlobals()
        'are we comparing Contacts and/or Accounts
        If LeadsToCompare.Equals(LeadRecordSource.fromFile) AndAlso dataFileLoader2008FromFile.isDataLoaded Then
            'we load from file
            Dim cl As New CheckLoadIdFile
            ' The checker is given the imported table and the two chosen column names, and the
            ' compare flags are taken from what it reports as used.
            cl.dTable = dataFileLoader2008FromFile.DataImportDataSet.Tables(dataFileLoader2008FromFile.DataImportTable)
            cl.LeadField = UiComboBoxLeadIDField.Text
            cl.MatchField = UiComboBoxMatchingField.Text
            CompareContacts = cl.ContactsUsed
            CompareAccounts = cl.AccountsUsed
        ElseIf LeadsToCompare.Equals(LeadRecordSource.fromDupeBlocker) Then
            ' Only the first checked rule counts. Select(...)(0) takes the first row with that Id.
            ' The lower-case table name still finds the "DupeBlocker" table because DataSet table
            ' lookup falls back to a case-insensitive match.
            Dim ruleId As String = checkListBoxDT_DupeBlocker.FirstCheckedItemValue
            Dim ruleRow As DataRow = _dupeBlockerDuplicateRuleDataSet.Tables("dupeblocker").Select($"Id = '{ruleId}'")(0)
            ' The type is lower-cased, so "contact" anywhere in it, e.g. "Lead to Contact", means
            ' contacts only. Any other type, e.g. "Lead to Account", means accounts only, so
            ' exactly one flag is set on this path.
            Dim findString As String = ruleRow("alvorixdbr101__scenario_type__c").ToString.ToLower
            If findString.IndexOf("contact") >= 0 Then
                CompareContacts = True
                CompareAccounts = False
            Else
                CompareContacts = False
                CompareAccounts = True
            End If
        Else
            ' Manual choice: each object is compared unless its "do not use" button is checked, so
            ' both flags can be True or both False here.
            CompareContacts = Not UiRadioButtonContactDoNotUse.Checked
            CompareAccounts = Not UiRadioButtonAccountDoNotUse.Checked
        End If

    End Sub

    ''' <summary>
    ''' Replaces the rule dataset with a fresh one, builds the empty table, fills it by query, and
    ''' binds the list box to the result. Because it starts from a new DataSet, any earlier rows and
    ''' filters are discarded.
    ''' </summary>
    Private Sub DupeBlocker_GetDupelicateRuleDataSet()
        _dupeBlockerDuplicateRuleDataSet = New DataSet


        ' Names the same sixteen fields, in the same order, as the select list in the query below.
        ' It is used both to create the table columns and as the fields pulled into them, so a
        ' field added to one place must be added to the other.
        Dim dealDupeMgmtRuleCols As String() = {"id", "createdbyid", "createddate", "alvorixdbr101__create_task__c", "alvorixdbr101__duplicate_warning_count__c", "alvorixdbr101__match_on_insert_action__c", "alvorixdbr101__match_on_update_action__c", "alvorixdbr101__max_blocks_shown__c", "alvorixdbr101__potential_duplicate_record_count__c", "alvorixdbr101__scenario_type__c", "alvorixdbr101__deployed__c", "lastmodifiedbyid", "lastmodifieddate", "name", "ownerid", "systemmodstamp"}


        Dim ids As New sForceDT.SelectIntoDataSetX
        ' The WHERE clause drops any scenario whose potential duplicate count is 0 or 1, so such
        ' rules never reach the list.
        Dim idssql = "select id,createdbyid,createddate,alvorixdbr101__create_task__c,alvorixdbr101__duplicate_warning_count__c,alvorixdbr101__match_on_insert_action__c,alvorixdbr101__match_on_update_action__c,alvorixdbr101__max_blocks_shown__c,alvorixdbr101__potential_duplicate_record_count__c,alvorixdbr101__scenario_type__c,alvorixdbr101__deployed__c,lastmodifiedbyid,lastmodifieddate,name,ownerid,systemmodstamp from alvorixdbr101__scenario__c where AlvoRixDBR101__Potential_Duplicate_Record_Count__c > 1"
        sfUtility.BuildDumpDataTable(_dupeBlockerDuplicateRuleDataSet,
                                                  "DupeBlocker",
                                                  dealDupeMgmtRuleCols,
                                                  "alvorixdbr101__scenario__c")

        'fill the grid with all the duplicate rules. 
        ids.IDS_InDataSet = _dupeBlockerDuplicateRuleDataSet
        ' The target table name must match the one passed to BuildDumpDataTable above, or the rows
        ' have no prepared table to go into.
        ids.IDS_inTable = "DupeBlocker"
        ids.IDS_pullFields = dealDupeMgmtRuleCols
        ids.IDS_SqlString = idssql
        'setup our selectinto object
        ids.SelectIntoDataSet()

        ' Polls IDS_Done every 100 ms so the table is complete before it is bound below. This
        ' blocks the calling thread until the flag turns True, with no time limit.
        While ids.IDS_Done = False
            'ok sit on our hands and wait for it!
            Threading.Thread.Sleep(100)
        End While


        ' The default view is stored in a field so the RowFilter set in
        ' DupeBlocker_CheckDupeManagement changes what the bound list shows. Items display the
        ' scenario name and carry its Id as the value that the other methods read back.
        _dupeBlockerDuplicateRuleDataView = _dupeBlockerDuplicateRuleDataSet.Tables("DupeBlocker").DefaultView
        checkListBoxDT_DupeBlocker.DataSource = _dupeBlockerDuplicateRuleDataView
        checkListBoxDT_DupeBlocker.DisplayMember = "Name"
        checkListBoxDT_DupeBlocker.ValueMember = "Id"
    End Sub

    ''' <summary>
    ''' Shows the scenario-rule tab only when the metadata dictionary flags the target-filter object
    ''' as True and at least one rule passes the row filter. Rules are fetched only on the first
    ''' call, while the stored view is still Nothing, so later calls just re-filter the cached rows.
    ''' _useDupeBlocker always ends equal to the tab's visibility.
    ''' </summary>
    Private Sub DupeBlocker_CheckDupeManagement()
        'Check if dupeBlocker is not using filters
        If StartupGlobals.DTGlobalMetaData.SalesforceObjectDictionary("AlvoRixDBR101__Scenario_Target_Filter__c") = True Then
            If IsNothing(_dupeBlockerDuplicateRuleDataView) Then
                DupeBlocker_GetDupelicateRuleDataSet()
            End If
            'cell date rules
            'filter the Dupe rules to show only those that are active and contact to suite, 
            'if we come back with a count greater than 1, set our deduping variable to true. 
            _dupeBlockerDuplicateRuleDataView.RowFilter = "alvorixdbr101__scenario_type__c LIKE 'Lead to%' AND alvorixdbr101__potential_duplicate_record_count__c <> '0'"
            ' Count reflects the filtered view, not the whole table.
            If _dupeBlockerDuplicateRuleDataView.Count > 0 Then
                _useDupeBlocker = True
                uITabSelectLeads.TabPages("dupeblocker").TabVisible = True
            Else
                _useDupeBlocker = False
                uITabSelectLeads.TabPages("dupeblocker").TabVisible = False
            End If
        Else
            'the filters are on for the datasetcreations rules cannot be trusted.
            _useDupeBlocker = False
            uITabSelectLeads.TabPages("dupeblocker").TabVisible = False
        End If

        ' Runs on every path, so details of a previously checked rule never remain after the list
        ' is re-evaluated.
        TextBoxDupeBlocker.Text = ""
    End Sub

    ''' <summary>
    ''' Each check change first clears the scenario via ClearScenario, then shows details for
    ''' whichever item is now first checked, looked up by Id the same way setPageOneGlobals does.
    ''' </summary>
    Private Sub CheckedListBoxdupeblocker_ItemCheck() Handles checkListBoxDT_DupeBlocker.ItemCheck
        ClearScenario(, True)
        Dim ruleId As String = checkListBoxDT_DupeBlocker.FirstCheckedItemValue
        Dim ruleRow As DataRow = _dupeBlockerDuplicateRuleDataSet.Tables("dupeblocker").Select($"Id = '{ruleId}'")(0)
        DupeBlocker_ShowDupeInfoTextForDupeBlocker(ruleRow)

    End Sub

    ''' <summary>
    ''' Checks the list item whose value equals ruleId and passes on the control's result. Any
    ''' exception becomes False, which LoadScenario treats the same as a scenario that cannot be
    ''' found.
    ''' </summary>
    Private Function DupeBlocker_SetDupeMgmntRuleId(ruleId As String) As Boolean
        Dim ruleFound As Boolean = False
        Try
            Return checkListBoxDT_DupeBlocker.SetCheckedItemValue(ruleId)
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Builds the multi-line summary shown in TextBoxDupeBlocker. A creator or modifier name is
    ''' filled in only when that user Id is found in UserMetaInforation; otherwise it stays an empty
    ''' string.
    ''' </summary>
    Private Sub DupeBlocker_ShowDupeInfoTextForDupeBlocker(ruleRow As DataRow)
        Dim sb As StringBuilder = New StringBuilder
        Dim createdBy As Object = ""
        Dim lastModifiedBy As Object = ""
        If Not IsNothing(StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(ruleRow.Item("createdbyid"))) Then
            createdBy = StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(ruleRow.Item("createdbyid")).FullNameActive
        End If
        If Not IsNothing(StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(ruleRow.Item("lastmodifiedbyid"))) Then
            lastModifiedBy = StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(ruleRow.Item("lastmodifiedbyid")).FullNameActive
        End If

        sb.AppendLine("Scenario: " & ruleRow.Item("Name"))
        ' The deployed field goes through CBool, and an undeployed rule gets a marker line
        ' directly under its name.
        If Not CBool(ruleRow.Item("alvorixdbr101__deployed__c")) Then
            sb.AppendLine(" ***Not Deployed***")
        End If
        sb.AppendLine()
        sb.AppendLine("Created by:" & createdBy)
        sb.AppendLine("Created date: " & ruleRow.Item("createddate"))
        sb.AppendLine()
        sb.AppendLine("Last modified by:" & lastModifiedBy)
        sb.AppendLine("Last modified date: " & ruleRow.Item("lastmodifieddate"))
        sb.AppendLine()
        ' Both counts pass through util.DbVarAsInteger before they are turned into text.
        sb.AppendLine("Number of warnings: " & util.DbVarAsInteger(ruleRow.Item("alvorixdbr101__duplicate_warning_count__c")).ToString)
        sb.AppendLine("Number of potential duplicates: " & util.DbVarAsInteger(ruleRow.Item("alvorixdbr101__potential_duplicate_record_count__c")).ToString)

        TextBoxDupeBlocker.Text = sb.ToString

    End Sub

#Region "Scenario"

    ''' <summary>
    ''' Copies every screen into a new LM_LeadConvert and validates along the way. Each problem is
    ''' added to ErrorArray with a "Screen n:" prefix, and values are copied even when an error is
    ''' recorded, so the caller must check ErrorArray.Count before using the result.
    ''' </summary>
    Private Function GetScenario() As LM_LeadConvert

        Dim controlData As New LM_LeadConvert
        controlData.UseBulk = UseBulk

        '#1  Leads
        controlData.RecordSource = LeadsToCompare
        Dim sa As ArrayList
        ' Only the settings of the active lead source are stored; the other sources' fields keep
        ' their defaults.
        Select Case LeadsToCompare
            Case LeadRecordSource.byCampaign

                If IsNothing(selectCampaignComboLead.uIComboBoxUser.SelectedValue) Then
                    controlData.ErrorArray.Add("Screen 1: Campaign not selected")
                End If
                ' A status is required only when limiting by status is ticked.
                If uICheckBoxLimitByCampaignStatus.Checked = True AndAlso IsNothing(uIComboBoxLeadCampaignStatus.SelectedValue) Then
                    controlData.ErrorArray.Add("Screen 1: Campaign status not provided")
                End If

                controlData.LeadCampaign = selectCampaignComboLead.uIComboBoxUser.SelectedValue
                controlData.LeadCampaignLimitByStatus = uICheckBoxLimitByCampaignStatus.Checked
                controlData.LeadCampaignStatus = uIComboBoxLeadCampaignStatus.SelectedValue
            Case LeadRecordSource.whereCondition
                ' The row-count check applies only when the conditions option is chosen. The bulk
                ' check runs whenever bulk is on, because related fields are rejected for bulk
                ' download.
                If Me.UiRadioButtonLeadUseConditions.Checked AndAlso Me.whereCondLeads.wc_WhereDataSet.Tables("WhereCond").Rows.Count <= 0 Then
                    controlData.ErrorArray.Add("Screen 1: Condition usedfor Leads to compare with no criteria")
                End If
                If UseBulk And Not Me.whereCondLeads.wc_OkForBulk Then
                    controlData.ErrorArray.Add("Screen 1: Related fields in " & _
                                               " Lead condition not permitted for Bulk download")
                End If

                controlData.LeadWhereUseAll = uIRadioButtonLeadUseAll.Checked
                ' With "use all", no lead where-data or SOQL is stored.
                If Not controlData.LeadWhereUseAll Then
                    controlData.LeadWhereDataSet = Me.whereCondLeads.wc_WhereDataSet
                    controlData.LeadWhereExpertMode = Me.whereCondLeads.wc_ExpertMode
                    controlData.LastLeadSOQL = Me.whereCondLeads.wc_SOQL
                    ' Every lead query must exclude converted leads. An empty SOQL becomes
                    ' "(IsConverted = false)". Otherwise the clause is appended unless the text
                    ' already contains it, ignoring case; e.g. "Status = 'Open'" becomes "Status =
                    ' 'Open' AND (IsConverted = false)". The containment test needs the exact
                    ' spacing, so "IsConverted=false" still gets the clause appended.
                    If controlData.LastLeadSOQL.Length = 0 Then
                        controlData.LastLeadSOQL = "(IsConverted = false)"

                    Else
                        If Not controlData.LastLeadSOQL.ToLower.Contains("isconverted = false") Then
                            controlData.LastLeadSOQL = controlData.LastLeadSOQL & " AND (IsConverted = false)"
                        End If

                    End If
                End If

            Case LeadRecordSource.fromFile
                If dataFileLoader2008FromFile.CheckIfDataLoaded = False Then
                    controlData.ErrorArray.Add("Screen 1: Data file not loaded")
                End If

                controlData.InputDataFile = dataFileLoader2008FromFile.DataFileNameFull
                controlData.InputDataTable = dataFileLoader2008FromFile.DataImportTable

                ' The combo still showing its prompt text means no lead ID column was chosen.
                If UiComboBoxLeadIDField.Text.ToLower.StartsWith("select lead id field") Then
                    controlData.ErrorArray.Add("Screen 1: Lead field not provided")
                End If
                controlData.LeadIdField = UiComboBoxLeadIDField.Text
                controlData.MatchIdField = UiComboBoxMatchingField.Text

                ' The file's contents are checked only when no message has been added yet, i.e.
                ' the file is loaded and a lead field was picked. The checker's own messages are
                ' then added as they stand.
                Select Case controlData.ErrorArray.Count
                    Case 0
                        Dim cl As New CheckLoadIdFile
                        cl.dTable = dataFileLoader2008FromFile.DataImportDataSet.Tables(dataFileLoader2008FromFile.DataImportTable)
                        cl.LeadField = controlData.LeadIdField
                        cl.MatchField = controlData.MatchIdField
                        If Not cl.CheckData Then
                            controlData.ErrorArray.AddRange(cl.CheckErrorArray)
                        End If

                End Select

            ' Only the Id of the first checked rule is saved; its details are looked up again when
            ' the scenario is loaded.
            Case LeadRecordSource.fromDupeBlocker
                controlData.DupeBlockerScenarioId = checkListBoxDT_DupeBlocker.FirstCheckedItemValue
        End Select

        '#3  Select

        'check contacts
        If Me.UiRadioButtonAccountUseConditions.Checked AndAlso Me.WhereCondAccounts.wc_WhereDataSet.Tables("WhereCond").Rows.Count <= 0 Then
            controlData.ErrorArray.Add("Screen 1: Using a condition for Accounts to compare but have no criteria")

        End If

        ' The account and contact criteria checks apply only when that object's conditions option
        ' is selected.
        If Me.UiRadioButtonContactUseConditions.Checked AndAlso Me.WhereCondContacts.wc_WhereDataSet.Tables("WhereCond").Rows.Count <= 0 Then
            controlData.ErrorArray.Add("Screen 1: Using a condition for Contacts to compare but have no criteria")

        End If
        ' These bulk checks look at each condition control whether or not that object's conditions
        ' are in use.
        If UseBulk And Not Me.WhereCondContacts.wc_OkForBulk Then
            controlData.ErrorArray.Add("Screen 1: Using related fields in your Contact condition and " & _
                                       "that is not permitted for Bulk download")
        End If
        If UseBulk And Not Me.WhereCondAccounts.wc_OkForBulk Then
            controlData.ErrorArray.Add("Screen 1: Using related fields in your Account condition and " & _
                                       "that is not permitted for Bulk download")
        End If

        'contact
        controlData.ContactDoNotUse = UiRadioButtonContactDoNotUse.Checked

        controlData.ContactUseAll = UiRadioButtonContactUseAll.Checked

        controlData.ContactUseConditions = UiRadioButtonContactUseConditions.Checked

        ' Where-data, expert mode and SOQL are copied only when conditions are chosen for that
        ' object, and likewise for accounts below.
        If controlData.ContactUseConditions Then
            controlData.ContactWhereDataSet = Me.WhereCondContacts.wc_WhereDataSet
            controlData.ContactWhereExpertMode = Me.WhereCondContacts.wc_ExpertMode
            controlData.LastContactSOQL = Me.WhereCondContacts.wc_SOQL
        End If

        'account
        controlData.AccountDoNotUse = UiRadioButtonAccountDoNotUse.Checked
        controlData.AccountUseAll = UiRadioButtonAccountUseAll.Checked
        controlData.AccountUseConditions = UiRadioButtonAccountUseConditions.Checked

        If controlData.AccountUseConditions Then
            controlData.AccountWhereDataSet = Me.WhereCondAccounts.wc_WhereDataSet
            controlData.AccountWhereExpertMode = Me.WhereCondAccounts.wc_ExpertMode
            controlData.LastAccountSOQL = Me.WhereCondAccounts.wc_SOQL
        End If


        controlData.ShortDescription = TextBoxShortScenarioDescription.Text

        ' At least one lead display field is always required. Contact and account fields are
        ' required only when the compare flags that setPageOneGlobals last set are True.
        Select Case FieldSelectionLead.FieldSelectFieldCount
            Case 0
                controlData.ErrorArray.Add("Screen 2: Must select at least one Lead field to display on the " & _
                    "final output grid")
        End Select

        If CompareContacts Then
            Select Case fieldSelectionContacts.FieldSelectFieldCount
                Case 0
                    controlData.ErrorArray.Add("Screen 2: Must select at least one Contact field to display on the " & _
                        "final output grid")
            End Select
        End If

        If CompareAccounts Then
            Select Case fieldSelectionAccounts.FieldSelectFieldCount
                Case 0
                    controlData.ErrorArray.Add("Screen 2: Must select at least one Account field to display on the " & _
                        "final output grid")
            End Select
        End If

        ' All three field selections are stored, even for an object that is not being compared.
        controlData.LeadFieldsToShow = FieldSelectionLead.FieldSelectDataSet

        controlData.ContactFieldsToShow = fieldSelectionContacts.FieldSelectDataSet

        controlData.AccountFieldsToShow = fieldSelectionAccounts.FieldSelectDataSet

        ' The final-match control validates itself first, and its messages are copied with a
        ' "Screen 3: Final Match:" prefix.
        FinalMatch.CheckForValidData()
        For Each es As String In FinalMatch.FinalMatchErrorArrayList
            controlData.ErrorArray.Add("Screen 3: Final Match: " & es)
        Next

        ' For sources other than a file or a scenario rule, a final action of "do nothing" needs
        ' at least one single-match tab. The first tab page holds the final match, so a page count
        ' of 1 means there are no match groups.
        If Not (LeadsToCompare.Equals(LeadRecordSource.fromFile) Or LeadsToCompare.Equals(LeadRecordSource.fromDupeBlocker)) Then
            If FinalMatch.uIRadioButtonDoNothing.Checked = True Then
                If UiTabMatch.TabPages.Count = 1 Then
                    controlData.ErrorArray.Add("Screen 3: Final Match: Missing at least one matching condition")
                End If
            End If
        End If


        'check match
        controlData.ColourCodeMatches = _ColourCodeMatches
        controlData.ColourCodeUsers = _ColourCodeUsers
        controlData.finalMatch = FinalMatch.FinalMatchStore

        Dim sourceLevel As Integer

        If UiTabMatch.TabPages.Count > 1 Then
            ' One slot per tab after the first. Example: four tab pages give indices 0 to 2 for
            ' three single matches, filled in the order SingleMatches enumerates them, with
            ' sourceLevel as the running index.
            ReDim controlData.SingleMatches(0 To UiTabMatch.TabPages.Count - 2)
            sourceLevel = 0
            For Each sm As SingleMatch In SingleMatches
                'validate match
                sm.CheckForValidData()
                ' Each message is prefixed with the match's name and "Screen 3:", with no
                ' separator added between the name and the message.
                sa = sm.SingleMatchErrorArrayList
                If sa.Count > 0 Then
                    For Each es As String In sa
                        controlData.ErrorArray.Add("Screen 3: " & sm.MatchName & es)
                    Next
                End If

                controlData.SingleMatches(sourceLevel) = sm.SingleMatchStore
                sourceLevel += 1
            Next
        End If

        Return controlData

    End Function

    ''' <summary>
    ''' Clears the screens, finds and deserializes the file, checks its fields, then pushes every
    ''' value onto the controls. The result is always the scenario object with loadStatus set to the
    ''' step that stopped it, except in batch mode when the file check throws. repairFieldErrors
    ''' True lets a scenario with field errors load anyway and wipes those messages.
    ''' </summary>
    Private Function LoadScenario(ByVal scenFile As String,
                                  Optional ByVal repairFieldErrors As Boolean = False) As LM_LeadConvert


        Dim dst As DTdataStore = New DTdataStore
        Dim controlData As New LM_LeadConvert
        Dim existingObj As Object = Nothing

        'clear all tabs except the first one
        ClearScenario(, False)

        ' Missing file gives fileNotFound. If the check itself throws, batch mode logs the error,
        ' ends the application and returns Nothing, while interactive mode shows the error and
        ' carries on to deserialization.
        Try
            If System.IO.File.Exists(scenFile) Then
            Else
                controlData.ErrorArray.Add("Could not find the file: " & scenFile)
                controlData.loadStatus = LeadConvertScenarioLoadStatus.fileNotFound
                Return controlData
            End If
        Catch ex As Exception
            If BatchMode Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Load Scenario", "Lead", "Find File: " & ex.Message & vbNewLine & vbNewLine & ex.StackTrace)
                util.EndDemandTools()
                Return Nothing
            Else
                MsgBox("Find File: " & ex.Message & vbNewLine & vbNewLine & ex.StackTrace)

            End If


        End Try

        Try
            ' The extension is lower-cased before matching. Lead-to-contact and lead-to-account
            ' merge files are read as their own types and converted with ToLeadConversionScenario;
            ' the result comes back through existingObj. Any other extension matches no case and
            ' leaves the empty scenario to go on to the field check.
            Select Case System.IO.Path.GetExtension(scenFile).ToLower
                Case ".l2cxml"
                    Dim ctc As New Lead2ContactMerge
                    dst.DeSerializeFromFile(scenFile, existingObj, ctc.GetType)
                    ctc = existingObj
                    controlData = ctc.ToLeadConversionScenario
                Case ".l2axml"
                    Dim ctc As New Lead2AccountMerge
                    dst.DeSerializeFromFile(scenFile, existingObj, ctc.GetType)
                    ctc = existingObj
                    controlData = ctc.ToLeadConversionScenario
                Case ".lcxml"
                    dst.DeSerializeFromFile(scenFile, existingObj, controlData.GetType)
                    controlData = existingObj
            End Select

        Catch ex As Exception
            ' Any failure while reading or converting is reported as catchError before any control
            ' is changed.
            controlData.ErrorArray.Add("Could not serialize scenario file")
            controlData.loadStatus = LeadConvertScenarioLoadStatus.catchError
            Return controlData
        End Try


        Try 'to load up

            ' CheckLoadFields can set fieldError. Without repair, the method returns here, leaving
            ' the controls in their cleared state.
            controlData.CheckLoadFields()
            If controlData.loadStatus.Equals(LeadConvertScenarioLoadStatus.fieldError) And Not repairFieldErrors Then
                Return controlData
            End If
            If repairFieldErrors Then
                controlData.ErrorArray.Clear()
            End If
            ' All match tabs are removed before the lead, field and match settings are rebuilt.
            UiTabMatch.TabPages.Clear()

            'set the bulk
            If controlData.UseBulk Then
                ' Bulk is only ever switched on here, so a box that is already checked stays
                ' checked for a non-bulk scenario.
                Me.uICheckBoxUseBulk.Checked = True
            End If

            'set the leads
            StartupGlobals.DTGlobalDumpFile.WriteSingleLine("Lead records source: " & controlData.RecordSource.ToString)
            ' Each source also selects its tab on the leads tab control: 0 for conditions, 1 for
            ' campaign, 2 for file and 3 for scenario rule.
            Select Case controlData.RecordSource
                Case LeadRecordSource.byCampaign
                    selectCampaignComboLead.uIComboBoxUser.SelectedValue = controlData.LeadCampaign
                    Me.uICheckBoxLimitByCampaignStatus.Checked = controlData.LeadCampaignLimitByStatus
                    ' The campaign status is restored only when limiting by status was saved.
                    If controlData.LeadCampaignLimitByStatus Then
                        uIComboBoxLeadCampaignStatus.SelectedValue = controlData.LeadCampaignStatus
                    End If
                    Me.uITabSelectLeads.SelectedIndex = 1
                Case LeadRecordSource.whereCondition
                    If controlData.LeadWhereUseAll Then
                        Me.uIRadioButtonLeadUseAll.Checked = True
                    Else
                        Me.UiRadioButtonLeadUseConditions.Checked = True
                        Me.whereCondLeads.wc_WhereDataSet = controlData.LeadWhereDataSet
                        Me.whereCondLeads.wc_ExpertMode = controlData.LeadWhereExpertMode
                        Me.whereCondLeads.wc_LoadWhere(controlData.LeadWhereExpertMode)
                    End If
                    Me.uITabSelectLeads.SelectedIndex = 0
                Case LeadRecordSource.fromFile
                    ' In batch mode a missing data file ends the load with dataFileError.
                    ' Interactively the user is asked for a replacement, with the dialog filtered
                    ' to the old extension in the old folder; e.g. "C:\data\leads.csv" gives the
                    ' filter "CSV Files|*.csv". A cancelled dialog leaves a file name that fails
                    ' the second existence check.
                    If System.IO.File.Exists(controlData.InputDataFile) Then
                    Else
                        If BatchMode Then
                            controlData.ErrorArray.Add("Could not find file: " & controlData.InputDataFile)
                            controlData.loadStatus = LeadConvertScenarioLoadStatus.dataFileError
                            Return controlData
                        Else
                            MsgBox("The file: " & controlData.InputDataFile & " cannot be found." & _
                                  vbNewLine & vbNewLine & "Please select a file")
                            OpenFileDialogMissing.Filter = Path.GetExtension(controlData.InputDataFile).Trim("."c).ToUpper & " Files|*" & _
                                                  Path.GetExtension(controlData.InputDataFile)
                            OpenFileDialogMissing.InitialDirectory = Path.GetDirectoryName(controlData.InputDataFile)

                            OpenFileDialogMissing.ShowDialog()
                            controlData.InputDataFile = OpenFileDialogMissing.FileName
                            If System.IO.File.Exists(controlData.InputDataFile) Then
                            Else
                                controlData.ErrorArray.Add("Could not find file: " & controlData.InputDataFile)
                                controlData.loadStatus = LeadConvertScenarioLoadStatus.dataFileError
                                Return controlData
                            End If
                        End If
                    End If


                    ' DontLoadData is cleared so loadBatchData actually reads the rows. The import
                    ' is then checked the same way GetScenario checks it, and either failure gives
                    ' dataFileError.
                    dataFileLoader2008FromFile.DontLoadData = False
                    If dataFileLoader2008FromFile.loadBatchData(controlData.InputDataFile, controlData.InputDataTable) Then
                    Else
                        controlData.ErrorArray.Add("Could not load file: " & controlData.InputDataFile & " with table: " & controlData.InputDataTable)
                        controlData.loadStatus = LeadConvertScenarioLoadStatus.dataFileError
                        Return controlData
                    End If


                    Dim cl As New CheckLoadIdFile
                    cl.dTable = dataFileLoader2008FromFile.DataImportDataSet.Tables(dataFileLoader2008FromFile.DataImportTable)
                    cl.LeadField = controlData.LeadIdField
                    cl.MatchField = controlData.MatchIdField
                    If Not cl.CheckData Then
                        controlData.ErrorArray.AddRange(cl.CheckErrorArray)
                        controlData.loadStatus = LeadConvertScenarioLoadStatus.dataFileError
                        Return controlData
                    End If

                    ' The column combos are set only after the data has passed the check.
                    UiComboBoxLeadIDField.Text = controlData.LeadIdField
                    UiComboBoxMatchingField.Text = controlData.MatchIdField

                    Me.uITabSelectLeads.SelectedIndex = 2

                Case LeadRecordSource.fromDupeBlocker
                    ' The tab is selected before the rule is looked up. An Id that cannot be
                    ' checked in the list gives dupeBlockerScenarioMissing.
                    Me.uITabSelectLeads.SelectedIndex = 3
                    If DupeBlocker_SetDupeMgmntRuleId(controlData.DupeBlockerScenarioId) Then
                    Else
                        'could not find scenario
                        controlData.ErrorArray.Add("Could not locate DupeBlocker Scenario")
                        controlData.loadStatus = LeadConvertScenarioLoadStatus.dupeBlockerScenarioMissing
                        Return controlData
                    End If
                Case Else

            End Select

            'check contacts
            Me.UiRadioButtonContactDoNotUse.Checked = controlData.ContactDoNotUse
            Me.UiRadioButtonContactUseAll.Checked = controlData.ContactUseAll


            ' For contacts and for accounts below, the where-condition control is enabled only
            ' when conditions are used. Its data set and expert mode are assigned before
            ' wc_LoadWhere so the condition is rebuilt from the saved values.
            Me.UiRadioButtonContactUseConditions.Checked = controlData.ContactUseConditions
            If controlData.ContactUseConditions Then
                Me.WhereCondContacts.Enabled = True
                Me.WhereCondContacts.wc_WhereDataSet = controlData.ContactWhereDataSet
                Me.WhereCondContacts.wc_ExpertMode = controlData.ContactWhereExpertMode
                Me.WhereCondContacts.wc_LoadWhere(controlData.ContactWhereExpertMode)
            Else
                Me.WhereCondContacts.Enabled = False
            End If

            'check account
            UiRadioButtonAccountDoNotUse.Checked = controlData.AccountDoNotUse
            UiRadioButtonAccountUseAll.Checked = controlData.AccountUseAll

            UiRadioButtonAccountUseConditions.Checked = controlData.AccountUseConditions
            If controlData.AccountUseConditions Then
                Me.WhereCondAccounts.Enabled = True
                Me.WhereCondAccounts.wc_WhereDataSet = controlData.AccountWhereDataSet
                Me.WhereCondAccounts.wc_ExpertMode = controlData.AccountWhereExpertMode
                Me.WhereCondAccounts.wc_LoadWhere(controlData.AccountWhereExpertMode)
            Else
                Me.WhereCondAccounts.Enabled = False
            End If

            TextBoxShortScenarioDescription.Text = controlData.ShortDescription

            'Select
            Me.FieldSelectionLead.FieldObject = "Lead"
            ' Each field selector needs its object name before SetupControl, and setup must
            ' precede SetFieldSelectData. Contact and account selections are restored only when
            ' those objects are in use.
            Me.FieldSelectionLead.SetupControl()

            Me.fieldSelectionContacts.FieldObject = "Contact"
            Me.fieldSelectionContacts.SetupControl()

            Me.fieldSelectionAccounts.FieldObject = "Account"
            Me.fieldSelectionAccounts.SetupControl()

            Me.FieldSelectionLead.SetFieldSelectData(controlData.LeadFieldsToShow)
            If Not controlData.ContactDoNotUse Then
                Me.fieldSelectionContacts.SetFieldSelectData(controlData.ContactFieldsToShow)
            End If
            If Not controlData.AccountDoNotUse Then
                Me.fieldSelectionAccounts.SetFieldSelectData(controlData.AccountFieldsToShow)
            End If

            'check match
            Me.UiTabMatch.TabPages.Clear()

            ' The final match is loaded first so it takes the first tab. Each saved single match
            ' is then added as a group in stored order, which is the layout GetScenario relies on
            ' when it sizes its array.
            LoadFinalMatchCondition(controlData.finalMatch)

            If IsNothing(controlData.SingleMatches) Then
            Else
                For Each sm As LM_SingleMatch In controlData.SingleMatches
                    AddGroup(sm.MatchNumber, sm.sfdcObject, sm, False)
                Next
            End If

            ' The tab count minus the final-match page; e.g. a final match plus two groups gives
            ' 2.
            CurrentMatchTabCount = UiTabMatch.TabPages.Count - 1
            ReNumberTabs()

            'now show or hide membership information
            Me.uICheckBoxColourMatches.Checked = controlData.ColourCodeMatches
            Me.uICheckBoxColourUsers.Checked = controlData.ColourCodeUsers


            ' Resets the check-items menu and button to their "check all" state.
            UiContextMenuCheckMatches.Key = "commandcheckall"
            Me.UiButtonCheckItems.Text = "All"

            UiTabMatch.SelectedIndex = 0

            ' The file is remembered as the current scenario only after every control has been
            ' filled.
            CurrentScenarioFile = scenFile
            hst_snMain.ShowFormTxt()

        Catch ex As Exception
            'trap our result here.
            StartupGlobals.DTGlobalDumpFile.WriteSingleLine("End Error")
            ' Any failure while filling controls dumps the exception and the partly loaded
            ' scenario to the dump file and returns catchError. Controls already set keep their
            ' new values.
            StartupGlobals.DTGlobalDumpFile.WriteObjectData("Error Object", ex, 3)
            StartupGlobals.DTGlobalDumpFile.WriteObjectData("mstore", controlData, 3)
            StartupGlobals.DTGlobalDumpFile.WriteObjectData("Inner exception", ex.InnerException, 2)
            StartupGlobals.DTGlobalDumpFile.WriteObjectData("Stack trace", ex.StackTrace, 2)
            StartupGlobals.DTGlobalDumpFile.WriteObjectData("Source", ex.Source, 2)
            controlData.loadStatus = LeadConvertScenarioLoadStatus.catchError
            Return controlData
        End Try
        ' ok is reached only when every earlier step finished without an early return.
        controlData.loadStatus = LeadConvertScenarioLoadStatus.ok
        Return controlData

    End Function

#End Region

End Class

' Sets up and drives the single-table dedupe control: it loads the updateable Salesforce objects
' into the object picker once, then `SetMetaData` rebuilds every field list, where-condition,
' match and ownership control for the chosen object. It also decides which duplicate-source tabs
' appear. The file tab is always shown, and the two rule-based tabs are shown only when the org
' holds the needed objects and at least one rule with duplicates matches the chosen object. Rule
' data for those tabs is fetched once into datasets through a `SelectIntoDataSetX` helper that the
' caller polls until done, and later object changes only refilter the cached views. Score-based
' dedupe starts a background export and a timer whose ticks report progress, handle cancel or
' error, and hand the finished data to `FindDupes_ReceivedMainData`.
Imports salesforce
Imports salesforce.Sforce
Imports System.Text
Imports System.IO
Imports System.Threading

Partial Public Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

#Region "variables"
#End Region

    ''' <summary>
    ''' One-time setup of the control. `IsLoaded` is set only at the very end, so a second call
    ''' returns at once, while a call that hits an error still finishes and is never retried.
    ''' </summary>
    Public Sub FillDedupeObjects()
        If IsLoaded = True Then
            Exit Sub
        End If

        ' Turns on multi-check for the update, merge-field and merge-object lists; the rule lists
        ' keep their default single selection, which the ItemCheck handlers rely on through
        ' `FirstCheckedItemValue`.
        checkListBoxDT_UpdateFields.MultiCheck = True
        checkListBoxDT_MergeFields.MultiCheck = True
        checkListBoxDT_MergeObjects.MultiCheck = True

        checkListBoxDT_MergeFields.EnableRightClickEvent = True
        checkListBoxDT_MergeFields.EnableAddField = False
        checkListBoxDT_UpdateFields.EnableRightClickEvent = True
        checkListBoxDT_UpdateFields.EnableAddField = False

        ' The score panel is shown only when alpha products are enabled globally.
        UiGroupBoxScore.Visible = StartupGlobals.DTGlobalPrims.ShowAlphaProducts
        UiTabDuplicateSource.TabsStateStyles.SelectedFormatStyle.BackColor = Me.UiCommandManager1.GetDefaultColor(Janus.Windows.UI.CommandBars.CommandColors.Panel)


        Me.Refresh()
        Try
            Dim i As Integer = 0
            ' The array is sized for every object in the org, but only updateable ones are stored,
            ' so the slots after the last updateable object stay Nothing.
            ReDim _scenarioObjects(StartupGlobals.DTGlobalMetaData.SalesforceObjects.sobjects.Length - 1)
            For Each s As salesforce.Sforce.DescribeGlobalSObjectResult In StartupGlobals.DTGlobalMetaData.SalesforceObjects.sobjects

                If s.updateable = True Then
                    UiComboBoxDedupeObject.Items.Add(s.name)
                    _scenarioObjects(i) = s.name
                    i += 1
                End If
            Next
            ' Points the scenario browser at the global scenario folder before any object is
            ' chosen.
            ScenarioDirectory1.ol = StartupGlobals.DTGlobalFiles.baseDirScenario
            ' Disables the field selector and the Next button until `SetMetaData` accepts an
            ' object.
            ClearMetaData()

            ' Calling the handlers directly with Nothing arguments brings the dependent controls
            ' in line with the default checkbox and radio states, since setting a value in code
            ' may not have raised those events yet.
            UiCheckBoxUseSalesforceMerge.Checked = True
            UiCheckBoxFieldRules_CheckedChanged(Nothing, Nothing)
            RadioButtonUseConditionsBulk_CheckedChanged(Nothing, Nothing)
            RadioButtonUseConditionsCheckedChanged(Nothing, Nothing)
        Catch ex As Exception
            ' In batch mode no dialog can be answered, so the failure goes to the log file instead
            ' of a message box.
            If _mBatchProcess = True Then
                StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Single Table Dedupe", "Fill Dedupe Objects", "None", ex.Message)
            Else
                MsgBox("Error accessing data from salesforce", MsgBoxStyle.Critical, "DemandTools")
            End If

            If StartupGlobals.DTGlobalUserVars.ShowPrompts = True Then
            End If
        End Try
        ' Runs whether or not loading failed, so the wizard always opens on step 0.
        NextPrevAsync(0)
        IsLoaded = True

    End Sub

#Region "general properties"
    ''' <summary>
    ''' Plain wrapper over `_mScenarioDesc` with no validation.
    ''' </summary>
    Public Property ScenarioDesc() As String
        Get
            Return Me._mScenarioDesc
        End Get
        Set(ByVal Value As String)
            Me._mScenarioDesc = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain wrapper over `_mCurrentScenarioFile`; nothing here checks that the path exists.
    ''' </summary>
    Public Property CurrentScenarioFile() As String
        Get
            Return Me._mCurrentScenarioFile
        End Get
        Set(ByVal Value As String)
            Me._mCurrentScenarioFile = Value
        End Set
    End Property


    ''' <summary>
    ''' Hands the same ImageList to the duplicates grid and to `_gridImageList`, so both use one
    ''' shared set of images.
    ''' </summary>
    Public WriteOnly Property SfImageList() As System.Windows.Forms.ImageList
        Set(ByVal value As System.Windows.Forms.ImageList)
            GridEXDupes.ImageList = value
            Me._gridImageList = value
        End Set
    End Property

    ''' <summary>
    ''' Picks the user list that includes all users when the portal-users box is checked; that box
    ''' is only visible when the dedupe object is Contact.
    ''' </summary>
    Public ReadOnly Property StdUserMetaInformation() As DemandTools.DTGlobals.UserDataCollection
        Get
            If UiCheckBoxShowPortalUsers.Checked Then
                Return StartupGlobals.DTGlobalMetaData.UserMetaInforationAllUsers
            Else
                Return StartupGlobals.DTGlobalMetaData.UserMetaInforation
            End If
        End Get
    End Property

    ''' <summary>
    ''' True only when the global `UpdateWithInactiveOwner` option is on and the dedupe object is in
    ''' the fixed list or is a custom object. For example "Invoice__c" passes through the "__c"
    ''' suffix test, while "Task" returns False.
    ''' </summary>
    Public ReadOnly Property CanUpdateInactiveOwner As Boolean
        Get
            Dim systemCanUpdateObjects() = New String() {"Account", "Asset", "Case", "Contact", "Lead", "Note", "Opportunity", "Order", "PersonAccount", "ServiceContract", "SalesTeam"}
            If StartupGlobals.DTGlobalUserVars.UpdateWithInactiveOwner = True Then
                If util.InListArray(_dedupeObject, systemCanUpdateObjects, False) = True Then
                    Return True
                ElseIf _dedupeObject.ToLower.EndsWith("__c") = True Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Get

    End Property

    ''' <summary>
    ''' Builds a fixed set of field names for lead, contact, account and opportunity, keyed by
    ''' lowercase object name. Each read rebuilds the four lists and overwrites those keys in the
    ''' shared `_sfFieldsDictionary`, so other keys already in that dictionary survive, and callers
    ''' get the same dictionary instance every time.
    ''' </summary>
    Public ReadOnly Property sfFieldsDictionary As System.Collections.Generic.Dictionary(Of String, System.Collections.Generic.List(Of String))

        Get
            Dim leadFields As New List(Of String)
            Dim contactFields As New List(Of String)
            Dim accountFields As New List(Of String)
            Dim opportunityFields As New List(Of String)

            leadFields.Add("FirstName")
            leadFields.Add("LastName")
            leadFields.Add("Company")
            leadFields.Add("State")
            leadFields.Add("Country")
            leadFields.Add("LeadSource")
            leadFields.Add("OwnerId")
            leadFields.Add("Phone")
            leadFields.Add("PostalCode")
            leadFields.Add("Status")
            leadFields.Add("Street")
            leadFields.Add("City")
            leadFields.Add("Title")

            contactFields.Add("AccountId")
            contactFields.Add("Email")
            contactFields.Add("FirstName")
            contactFields.Add("LastName")
            contactFields.Add("LeadSource")
            contactFields.Add("OwnerId")
            contactFields.Add("Phone")
            contactFields.Add("Title")

            accountFields.Add("AnnualRevenue")
            accountFields.Add("BillingCity")
            accountFields.Add("BillingCountry")
            accountFields.Add("BillingPostalCode")
            accountFields.Add("BillingState")
            accountFields.Add("BillingStreet")
            accountFields.Add("Industry")
            accountFields.Add("Name")
            accountFields.Add("NumberOfEmployees")
            accountFields.Add("OwnerId")
            accountFields.Add("Phone")
            accountFields.Add("Type")

            opportunityFields.Add("AccountId")
            opportunityFields.Add("Amount")
            opportunityFields.Add("CloseDate")
            opportunityFields.Add("ForecastCategory")
            opportunityFields.Add("LeadSource")
            opportunityFields.Add("Name")
            opportunityFields.Add("NextStep")
            opportunityFields.Add("OwnerId")
            opportunityFields.Add("Probability")
            opportunityFields.Add("Type")

            ' Assigning by key replaces existing entries instead of throwing, which is why
            ' repeated reads of the property do not fail.
            _sfFieldsDictionary("lead") = leadFields
            _sfFieldsDictionary("contact") = contactFields
            _sfFieldsDictionary("account") = accountFields
            _sfFieldsDictionary("opportunity") = opportunityFields


            Return _sfFieldsDictionary
        End Get
    End Property

#End Region


#Region "Duplicate Blocker"




    ''' <summary>
    ''' Fetches the crmfusiondbr101 scenario records into a new dataset and binds them to the rule
    ''' list. The query keeps only scenarios whose potential duplicate count is above 1, and the
    ''' field array must name the same columns as the SELECT, since both are handed to the helper.
    ''' </summary>
    Private Sub DupeBlocker_GetDupelicateRuleDataSet()
        _dupeBlockerDuplicateRuleDataSet = New DataSet()
        Dim dupemgmntQueryFields() As String = {
        "id",
        "createdbyid",
        "createddate",
        "crmfusiondbr101__create_task__c",
        "crmfusiondbr101__duplicate_warning_count__c",
        "crmfusiondbr101__match_on_insert_action__c",
        "crmfusiondbr101__match_on_update_action__c",
        "crmfusiondbr101__max_blocks_shown__c",
        "crmfusiondbr101__potential_duplicate_record_count__c",
        "crmfusiondbr101__scenario_type__c",
        "crmfusiondbr101__deployed__c",
        "lastmodifiedbyid",
        "lastmodifieddate",
        "name",
        "ownerid",
        "systemmodstamp"}

        Dim mSelectIntoDataSetHelper As New DemandTools.sForceDT.SelectIntoDataSetX
        Dim dupemgmntQueryString As String = "select id,createdbyid,createddate,crmfusiondbr101__create_task__c,crmfusiondbr101__duplicate_warning_count__c,crmfusiondbr101__match_on_insert_action__c,crmfusiondbr101__match_on_update_action__c,crmfusiondbr101__max_blocks_shown__c,crmfusiondbr101__potential_duplicate_record_count__c,crmfusiondbr101__scenario_type__c,crmfusiondbr101__deployed__c,lastmodifiedbyid,lastmodifieddate,name,ownerid,systemmodstamp from crmfusiondbr101__scenario__c where CRMfusionDBR101__Potential_Duplicate_Record_Count__c > 1"
        ' Creates the "DupeBlocker" table in the new dataset with the query columns; this name
        ' must match `IDS_inTable` below.
        sfUtility.BuildDumpDataTable(_dupeBlockerDuplicateRuleDataSet, "DupeBlocker", dupemgmntQueryFields, "crmfusiondbr101__scenario__c")

        mSelectIntoDataSetHelper.IDS_InDataSet = _dupeBlockerDuplicateRuleDataSet
        mSelectIntoDataSetHelper.IDS_inTable = "DupeBlocker"
        mSelectIntoDataSetHelper.IDS_pullFields = dupemgmntQueryFields
        mSelectIntoDataSetHelper.IDS_SqlString = dupemgmntQueryString
        mSelectIntoDataSetHelper.SelectIntoDataSet()

        ' `SelectIntoDataSet` completes asynchronously; this loop blocks the calling thread in 100
        ' ms steps until the helper reports done.
        Do While mSelectIntoDataSetHelper.IDS_Done = False
            Thread.Sleep(100)
        Loop

        ' The list is bound to the table's default view, so the `RowFilter` set later in
        ' `DupeBlocker_CheckDupeManagement` directly changes which scenarios the list shows.
        _dupeBlockerDuplicateRuleDataView = _dupeBlockerDuplicateRuleDataSet.Tables("DupeBlocker").DefaultView
        checkListBoxDT_DupeBlocker.DataSource = _dupeBlockerDuplicateRuleDataView
        checkListBoxDT_DupeBlocker.DisplayMember = "Name"
        checkListBoxDT_DupeBlocker.ValueMember = "Id"
    End Sub

    ''' <summary>
    ''' Shows the crmfusiondbr101 tab and sets `_useDupeBlocker` to 1 only if the org has the
    ''' scenario target filter object and at least one cached scenario targets the current object.
    ''' Otherwise the flag is 0 and the tab is hidden. The scenario data is fetched only on first
    ''' use and is then only refiltered.
    ''' </summary>
    Private Sub DupeBlocker_CheckDupeManagement()
        If StartupGlobals.DTGlobalMetaData.SalesforceObjectDictionary("CRMfusionDBR101__Scenario_Target_Filter__c") = True Then
            If IsNothing(_dupeBlockerDuplicateRuleDataView) = True Then
                DupeBlocker_GetDupelicateRuleDataSet()
            End If

            ' The object name is inserted straight into the filter text, so the filter matches
            ' scenarios whose type equals the dedupe object name exactly as picked.
            _dupeBlockerDuplicateRuleDataView.RowFilter = "crmfusiondbr101__scenario_type__c = '" + _dedupeObject + "' AND crmfusiondbr101__potential_duplicate_record_count__c <> '0'"
            If _dupeBlockerDuplicateRuleDataView.Count > 0 Then
                _useDupeBlocker = 1
                Me.UiTabDuplicateSource.TabPages("dupeblocker").TabVisible = True
            Else
                _useDupeBlocker = 0
                Me.UiTabDuplicateSource.TabPages("dupeblocker").TabVisible = False
            End If

        Else
            _useDupeBlocker = 0
            Me.UiTabDuplicateSource.TabPages("dupeblocker").TabVisible = False
        End If
        ' Clears any rule details left over from a previous object.
        Me.TextBoxDupeBlocker.Text = ""
    End Sub

    ''' <summary>
    ''' Shows details for the first checked scenario. Its Id comes from the list's `ValueMember` and
    ''' is looked up in the cached table.
    ''' </summary>
    Private Sub CheckedListBoxdupeblocker_ItemCheck() Handles checkListBoxDT_DupeBlocker.ItemCheck
        Dim xdupeBlockerRuleId As String
        Dim xdupeBlockerRuleRow As DataRow
        xdupeBlockerRuleId = checkListBoxDT_DupeBlocker.FirstCheckedItemValue

        ' The lowercase table name still finds the "DupeBlocker" table, because DataSet table
        ' lookup ignores case when only one name matches.
        xdupeBlockerRuleRow = _dupeBlockerDuplicateRuleDataSet.Tables("dupeblocker").Select("Id = '" + xdupeBlockerRuleId + "'")(0)
        DupeBlocker_ShowDupeInfoTextForDupeBlocker(xdupeBlockerRuleRow)
    End Sub

    ''' <summary>
    ''' Checks the scenario whose Id matches `ruleId` and returns the list box's own result for
    ''' that.
    ''' </summary>
    Private Function DupeBlocker_SetDupeMgmntRuleId(ByVal ruleId As String) As Boolean
        Return checkListBoxDT_DupeBlocker.SetCheckedItemValue(ruleId)
    End Function

#Region "Dupblocker test"

    ''' <summary>
    ''' Builds the read-only summary text for one scenario row. Creator and modifier names stay
    ''' blank when their Ids are not in the active user metadata.
    ''' </summary>
    Private Sub DupeBlocker_ShowDupeInfoTextForDupeBlocker(ByVal ruleRow As DataRow)

        Dim dupeInfoTextBuilder As New System.Text.StringBuilder
        Dim xCreatedbyName As String = ""
        Dim xModifiedByName As String = ""

        If IsNothing(StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(ruleRow("createdbyid"))) = False Then
            xCreatedbyName = StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(ruleRow("createdbyid")).FullNameActive
        End If
        If IsNothing(StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(ruleRow("lastmodifiedbyid"))) = False Then
            xModifiedByName = StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(ruleRow("lastmodifiedbyid")).FullNameActive
        End If

        dupeInfoTextBuilder.AppendLine("Scenario: " & ruleRow("Name"))
        ' Scenarios not flagged as deployed get an extra marker line right under the name.
        If CBool(ruleRow("crmfusiondbr101__deployed__c")) = False Then
            dupeInfoTextBuilder.AppendLine(" ***Not Deployed***")
        End If

        dupeInfoTextBuilder.AppendLine()
        dupeInfoTextBuilder.AppendLine("Created by:" & xCreatedbyName)
        dupeInfoTextBuilder.AppendLine("Created date: " & ruleRow("createddate"))
        dupeInfoTextBuilder.AppendLine()
        dupeInfoTextBuilder.AppendLine("Last modified by:" & xModifiedByName)
        dupeInfoTextBuilder.AppendLine("Last modified date: " & ruleRow("lastmodifieddate"))
        dupeInfoTextBuilder.AppendLine()
        dupeInfoTextBuilder.AppendLine("Number of warnings: " & util.DbVarAsInteger(ruleRow("crmfusiondbr101__duplicate_warning_count__c")).ToString)
        dupeInfoTextBuilder.AppendLine("Number of potential duplicates: " & util.DbVarAsInteger(ruleRow("crmfusiondbr101__potential_duplicate_record_count__c")).ToString)

        Me.TextBoxDupeBlocker.Text = dupeInfoTextBuilder.ToString()
    End Sub


#End Region

    ''' <summary>
    ''' Same pattern as the other rule list, for standard duplicate rules: the first checked Id
    ''' selects the row in the "DuplicateRule" table, whose counts were filled in
    ''' `DupeManagement_GetDuplicateMgmntRecordCounts`.
    ''' </summary>
    Private Sub CheckedListBoxDuplicateRules_ItemCheck() Handles checkListBoxDT_DupeMgmnt.ItemCheck

        Dim xDuplicateRuleId As String
        Dim xDuplicateRuleRow As DataRow

        xDuplicateRuleId = checkListBoxDT_DupeMgmnt.FirstCheckedItemValue

        xDuplicateRuleRow = _dupeManagementDuplicateRuleDataSet.Tables("DuplicateRule").Select("Id = '" + xDuplicateRuleId + "'")(0)
        DupeManagement_ShowDupeInfoTextForDupeMgment(xDuplicateRuleRow)


    End Sub

    ''' <summary>
    ''' Checks the duplicate rule whose Id matches `ruleId` and passes back the list box's result.
    ''' </summary>
    Private Function DupeManagement_SetDupeMgmntRuleId(ByVal ruleId As String) As Boolean
        Return checkListBoxDT_DupeMgmnt.SetCheckedItemValue(ruleId)
    End Function


    ''' <summary>
    ''' Adds per-rule totals to the "DuplicateRule" table. It first creates a "Counts" table related
    ''' to it by rule Id, without constraints, then fills "Counts" with an aggregate query and
    ''' copies each rule's first child row into new `ruleCount` and `ruleSum` columns. Since it adds
    ''' a table and columns with fixed names, it can only run once per dataset.
    ''' </summary>
    Private Sub DupeManagement_GetDuplicateMgmntRecordCounts()
        Dim xChildRows() As DataRow

        Dim dupRuleCounts As System.Data.DataTable = _dupeManagementDuplicateRuleDataSet.Tables.Add("Counts")
        dupRuleCounts.Columns.Add("DuplicateRuleId", GetType(String))
        dupRuleCounts.Columns.Add("ruleCount", GetType(Integer))
        dupRuleCounts.Columns.Add("ruleSum", GetType(Double))

        Dim dupeRule As System.Data.DataTable = _dupeManagementDuplicateRuleDataSet.Tables("DuplicateRule")
        dupeRule.Columns.Add("ruleCount", GetType(Integer))
        dupeRule.Columns.Add("ruleSum", GetType(Double))
        ' The final False skips creating constraints, so count rows whose rule Id has no matching
        ' rule can load without violating a foreign key.
        _dupeManagementDuplicateRuleDataSet.Relations.Add("getCounts", dupeRule.Columns("Id"), dupRuleCounts.Columns("DuplicateRuleId"), False)


        Dim mSelectIntoDataSetHelper As New DemandTools.sForceDT.SelectIntoDataSetX
        Dim dupCountFields() As String = {"DuplicateRuleId", "ruleCount", "ruleSum"}
        ' Only record sets holding more than one record are counted. For example, a rule with
        ' three sets of 2, 2 and 5 records gets ruleCount 3 and ruleSum 9.
        Dim dupCountQueryString As String = "select duplicateruleid, count(name) ruleCount,  sum(recordcount) ruleSum from duplicaterecordset where RecordCount > 1 group by duplicateruleid"

        mSelectIntoDataSetHelper.IDS_InDataSet = _dupeManagementDuplicateRuleDataSet
        mSelectIntoDataSetHelper.IDS_inTable = "Counts"
        mSelectIntoDataSetHelper.IDS_pullFields = dupCountFields
        mSelectIntoDataSetHelper.IDS_SqlString = dupCountQueryString
        ' The aggregate rows have no Id of their own, so the helper is told not to fill one.
        mSelectIntoDataSetHelper.IDS_PopulateId = False
        mSelectIntoDataSetHelper.SelectIntoDataSet()

        Do While mSelectIntoDataSetHelper.IDS_Done = False
            Thread.Sleep(100)
        Loop

        For Each ruleRow As DataRow In dupeRule.Rows
            xChildRows = ruleRow.GetChildRows("getCounts")
            ' Rules with no counted sets get zeros instead of DBNull, so the "ruleCount > 0"
            ' filter and the summary text work for every row.
            If xChildRows.Count = 0 Then
                ruleRow("ruleCount") = 0
                ruleRow("ruleSum") = 0.0
            Else
                ruleRow("ruleCount") = xChildRows(0)("ruleCount")
                ruleRow("ruleSum") = xChildRows(0)("ruleSum")
            End If
        Next

        ' Marks the added values as unchanged so the table does not carry them as pending edits.
        _dupeManagementDuplicateRuleDataSet.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Builds the summary for one duplicate rule from its label, audit fields and the counts added
    ''' by the record-count step. Unknown user Ids leave the names blank.
    ''' </summary>
    Private Sub DupeManagement_ShowDupeInfoTextForDupeMgment(ByVal ruleRow As DataRow)

        Dim dupeInfoTextBuilder As New System.Text.StringBuilder
        Dim xCreatedbyName As String = ""
        Dim xModifiedByName As String = ""

        If IsNothing(StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(ruleRow("createdbyid"))) = False Then
            xCreatedbyName = StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(ruleRow("createdbyid")).FullNameActive
        End If
        If IsNothing(StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(ruleRow("lastmodifiedbyid"))) = False Then
            xModifiedByName = StartupGlobals.DTGlobalMetaData.UserMetaInforation.Item(ruleRow("lastmodifiedbyid")).FullNameActive
        End If

        dupeInfoTextBuilder.AppendLine("Rule: " & ruleRow("MasterLabel"))
        dupeInfoTextBuilder.AppendLine()
        dupeInfoTextBuilder.AppendLine("Created by:" & xCreatedbyName)
        dupeInfoTextBuilder.AppendLine("Created date: " & ruleRow("createddate"))
        dupeInfoTextBuilder.AppendLine()
        dupeInfoTextBuilder.AppendLine("Last modified by:" & xModifiedByName)
        dupeInfoTextBuilder.AppendLine("Last modified date: " & ruleRow("lastmodifieddate"))
        dupeInfoTextBuilder.AppendLine()

        dupeInfoTextBuilder.AppendLine("Number of duplicate sets: " & ruleRow("ruleCount"))
        dupeInfoTextBuilder.AppendLine("Number of records affected: " & ruleRow("ruleSum"))


        Me.TextBoxDupeMgmnt.Text = dupeInfoTextBuilder.ToString


    End Sub

    ''' <summary>
    ''' Loads all duplicate rules into a new dataset, waits for the fetch, then adds the per-rule
    ''' counts before binding. The counts must come first, because the view filter in
    ''' `DupeManagement_CheckDupeManagement` uses the `ruleCount` column.
    ''' </summary>
    Private Sub DupeManagement_GetDupelicateRuleDataSet()
        _dupeManagementDuplicateRuleDataSet = New DataSet()

        Dim dupemgmntQueryFields() As String = {"Id", "CreatedById", "LastModifiedById", "LastModifiedDate", "CreatedDate", "sObjectType", "MasterLabel"}

        Dim mSelectIntoDataSetHelper As New DemandTools.sForceDT.SelectIntoDataSetX
        Dim dupemgmntQueryString As String = "SELECT Id, CreatedById, LastModifiedById, LastModifiedDate, CreatedDate ,sObjectType, MasterLabel FROM DuplicateRule"
        ' The empty last argument differs from the scenario fetch, which passes its object name
        ' here.
        sfUtility.BuildDumpDataTable(_dupeManagementDuplicateRuleDataSet, "DuplicateRule", dupemgmntQueryFields, "")

        mSelectIntoDataSetHelper.IDS_InDataSet = _dupeManagementDuplicateRuleDataSet
        mSelectIntoDataSetHelper.IDS_inTable = "DuplicateRule"
        mSelectIntoDataSetHelper.IDS_pullFields = dupemgmntQueryFields
        mSelectIntoDataSetHelper.IDS_SqlString = dupemgmntQueryString
        mSelectIntoDataSetHelper.SelectIntoDataSet()

        ' Blocks until the asynchronous fetch is done, because the count step adds columns to this
        ' same table.
        Do While mSelectIntoDataSetHelper.IDS_Done = False
            Thread.Sleep(100)
        Loop

        DupeManagement_GetDuplicateMgmntRecordCounts()

        _dupeManagementDuplicateRuleDataView = _dupeManagementDuplicateRuleDataSet.Tables("DuplicateRule").DefaultView
        checkListBoxDT_DupeMgmnt.DisplayMember = "MasterLabel"
        checkListBoxDT_DupeMgmnt.ValueMember = "Id"

        checkListBoxDT_DupeMgmnt.DataSource = _dupeManagementDuplicateRuleDataView
    End Sub

    ''' <summary>
    ''' Shows the duplicate-management tab only when the org exposes both DuplicateRule and
    ''' DuplicateRecordSet, the dedupe object is Account, Contact or Lead, and at least one rule for
    ''' that object has sets with duplicates. `_useDuplicateManagement` mirrors the tab's visibility
    ''' as 1 or 0.
    ''' </summary>
    Private Sub DupeManagement_CheckDupeManagement()
        Dim xCasesObjects() As String = {"Account", "Contact", "Lead"}

        If StartupGlobals.DTGlobalMetaData.SalesforceObjectDictionary("DuplicateRule") = True _
      AndAlso StartupGlobals.DTGlobalMetaData.SalesforceObjectDictionary("DuplicateRecordSet") = True _
      AndAlso util.InListArray(_dedupeObject, xCasesObjects, False) = True Then

            ' The rules are fetched once per control; later object changes only reset the view
            ' filter.
            If IsNothing(_dupeManagementDuplicateRuleDataView) = True Then
                DupeManagement_GetDupelicateRuleDataSet()
            End If

            _dupeManagementDuplicateRuleDataView.RowFilter = "sObjectType = '" + _dedupeObject + "' AND ruleCount > 0"
            If _dupeManagementDuplicateRuleDataView.Count > 0 Then
                _useDuplicateManagement = 1
                Me.UiTabDuplicateSource.TabPages("dupemanagement").TabVisible = True
            Else
                _useDuplicateManagement = 0
                Me.UiTabDuplicateSource.TabPages("dupemanagement").TabVisible = False
            End If

        Else
            _useDuplicateManagement = 0
            Me.UiTabDuplicateSource.TabPages("dupemanagement").TabVisible = False
        End If
        Me.TextBoxDupeMgmnt.Text = ""
    End Sub


    ''' <summary>
    ''' Puts the control back in the no-object state; `SetMetaData` reverses this only after the
    ''' object passes its check.
    ''' </summary>
    Private Sub ClearMetaData()
        Me.fsShowFields.Enabled = False
        Me.fsShowFields.Clear()
        Me.ButtonNext.Enabled = False
    End Sub


    ''' <summary>
    ''' Rebuilds everything that depends on the selected object. It resets conditions and lists,
    ''' loads the object's metadata and child objects, and stops with the control cleared if the
    ''' object cannot be deduped. Otherwise it sets up the where-condition controls, field selector,
    ''' match conditions, field and master rules, child objects, ownership grid and source tabs, in
    ''' that order.
    ''' </summary>
    Private Sub SetMetaData()
        'make sure to check objects can be deduped
        Dim cancontinue As Boolean = True
        ' this sub add column to metadata representing the user selected fields
        _dedupeObject = UiComboBoxDedupeObject.Text
        ' Portal users only matter for Contact, so the option is hidden for other objects.
        UiCheckBoxShowPortalUsers.Visible = _dedupeObject.ToLower.Equals("contact")

        WhereCondObject.clearWhere()
        whereCondObject3.wc_ClearWhere()
        UiRadioButtonReassignToMaster.Checked = True
        UiCheckBoxReparentClone.Checked = True

        checkListBoxDT_MasterRules.ClearData()
        checkListBoxDT_UpdateFields.ClearData()
        checkListBoxDT_MergeFields.ClearData()
        checkListBoxDT_MergeObjects.ClearData()
        checkListBoxDT_FieldRules.ClearData()
        checkListBoxDT_MasterRules.ShowToolTips = True
        checkListBoxDT_UpdateFields.ShowToolTips = True
        checkListBoxDT_MergeFields.ShowToolTips = True
        checkListBoxDT_MergeObjects.ShowToolTips = True
        checkListBoxDT_FieldRules.ShowToolTips = True


        ''This is the first time __use columns are added to metadata table

        StartupGlobals.DTGlobalMetaData.l_getMetaData(_dedupeObject, _metaDataSet, _describeObjectResults, cancontinue, "|")
        ' Child objects are read from the describe results that `l_getMetaData` has just filled.
        _childObjectDataTable = StartupGlobals.DTGlobalMetaData.ChildTable(_dedupeObject, _describeObjectResults)


        ' `l_getMetaData` clears `cancontinue` when the object cannot be deduped; the picker is
        ' then emptied so no half-built setup is left for that object.
        If cancontinue = False Then
            _dedupeObject = ""
            UiComboBoxDedupeObject.Text = ""
            MsgBox("This object can not be deduped", MsgBoxStyle.Information, "Unable to edit object")
            ClearMetaData()
            Exit Sub
        End If

        Me.fsShowFields.Enabled = True
        Me.ButtonNext.Enabled = True

        whereCondObject3.wc_Object = _dedupeObject
        WhereCondObject3.SetupWhere()
        WhereCondBulk.wc_Object = _dedupeObject
        WhereCondBulk.SetupWhere()


        ' This where control works from the object's metadata table, so it must be set up after
        ' `l_getMetaData` has filled `_metaDataSet`.
        WhereCondObject.metaDataTable = _metaDataSet.Tables(_dedupeObject)
        WhereCondObject.fillMetaData()

        Me.fsShowFields.FieldObject = _dedupeObject
        Me.fsShowFields.SetupControl()
        ' Runs after the field selector is set up for the new object.
        AddUseColToDataset()

        MatchCond.SfdcObject = _dedupeObject
        MatchCond.SetupControl()

        SetupFieldPrefix()
        SetupLogField()

        SetupUpdateFieldsDataView()
        SetupMergeFieldsDataView()
        SetupMasterRuleViews("")
        SetupMasterFieldRuleViews("")

        SetupChildObjectDataView()

        ' By default every child object is selected for merging.
        checkListBoxDT_MergeObjects.CheckAll()

        ' The ownership dataset is rebuilt from the child objects of the new object before the
        ' grid is bound.
        _reassignOwnerDataSet = SetupOwnershipDataSet()
        InitializeOwnershipData(_childObjectDataTable)
        SetupOwnershipGrid()

        'if we are using the BeforeMerge Trigger do not display column
        If UiCheckBoxUseSalesforceMerge.Checked = True Then
            ' With Salesforce merge on, every ownership row is shown; otherwise only rows whose
            ' Show column is True stay visible.
            GridEXReassignOwners.RootTable.FilterCondition = Nothing
        Else
            Me.GridEXReassignOwners.RootTable.FilterCondition = New Janus.Windows.GridEX.GridEXFilterCondition(Me.GridEXReassignOwners.RootTable.Columns("Show"), Janus.Windows.GridEX.ConditionOperator.Equal, True)
        End If



        Me.UiTabDuplicateSource.TabPages("file").TabVisible = True

        ' Each check sets its own tab's visibility and its use flag for the new object.
        DupeBlocker_CheckDupeManagement()
        DupeManagement_CheckDupeManagement()


    End Sub
    ''For high volume duplicate management

    Public Sub FindDupes_GetScoreBasedProcess()

        ' Starts a score-based duplicate search in the background. Merge ids are recalculated
        ' before the mapping data is read, and the required score and bulk where clause are set
        ' before the export starts. The timer then polls the job.
        _getScoreBasedDupes = New PullDuplicateData
        MatchCond.ReCalcMergeId()


        _getScoreBasedDupes.MappingData = MatchCond.MappingDataSet
        _getScoreBasedDupes.SfdcObject = _dedupeObject
        _getScoreBasedDupes.RequiredScore = Me.integerUpDownScore.Value


        _getScoreBasedDupes.SoqlWhere = BuildWhereBulk(False)
        _getScoreBasedDupes.ExportDataToFile()
        Me.dupeTimerScoreBased.Start()


        ' Resets the merge counters and locks wizard navigation until the timer sees cancel, error
        ' or completion.
        _mergedObjectCount = 0
        _mergeCount = 0
        DisableNextPrev()
        StatusCtl.Stat_Status = "Processing " + _dedupeObject + " records"
        StatusCtl.Stat_ResetStatus()
        StatusCtl.Stat_StatusAndTimeOnly()
        StatusCtl.Stat_ShowStatus()


    End Sub

    ''' <summary>
    ''' Polls the score-based job about once per tick. It shows its status and elapsed time, and
    ''' handles cancel, error or completion, disabling the timer in each case so the job is acted on
    ''' only once.
    ''' </summary>
    Private Sub dupeTimerScoreBasedTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dupeTimerScoreBased.Tick
        Dim xRuntime As TimeSpan = DateTime.Now.Subtract(_getScoreBasedDupes.StartTime)

        StatusCtl.Stat_Status = _getScoreBasedDupes.Status
        ' Only the Hours part of the TimeSpan is used, so a run of 1 day 2 h 3 min 4 s shows
        ' "02:03:04".
        StatusCtl.Stat_totalTime = xRuntime.Hours.ToString("00") + ":" + xRuntime.Minutes.ToString("00") + ":" + xRuntime.Seconds.ToString("00")

        ' On cancel, the wizard goes back to step 0 and the cancel flag is cleared so the next run
        ' starts fresh.
        If StatusCtl.IsCancelled Then
            Me.dupeTimerScoreBased.Enabled = False
            EnableNextPrev()
            StatusCtl.Stat_HideStatus()
            CurrentStep = 0
            NextPrevAsync(0)
            StatusCtl.IsCancelled = False
            Exit Sub
        End If

        If _getScoreBasedDupes.Done = True Then
            dupeTimerScoreBased.Enabled = False
            If _getScoreBasedDupes.HasError = True Then
                ' In batch mode the error is logged, the log is flushed, and `End` stops the whole
                ' process at once.
                If _mBatchProcess = True Then

                    Dim xErrorEntryScoreBased As New DemandTools.DTGlobals.LogFileEntry

                    xErrorEntryScoreBased.Action = "Score Based Dedupe"
                    xErrorEntryScoreBased.DemandToolsComponent = "Single Table Dedupe"
                    xErrorEntryScoreBased.ErrorMessage = "Error: " & _getScoreBasedDupes.ErrorString


                    StartupGlobals.DTGlobalLogFile.WriteLog(xErrorEntryScoreBased)

                    StartupGlobals.DTGlobalLogFile.ForceWriteLog()
                    End
                Else
                    MsgBox("Error in process: " & _getScoreBasedDupes.ErrorString, MsgBoxStyle.Information, "Score based dedupe")
                    StatusCtl.Stat_HideStatus()
                    EnableNextPrev()
                    Exit Sub
                End If
            End If
            ' Reached only when the job finished without error; the merge steps continue from the
            ' pulled data.
            FindDupes_ReceivedMainData()
        End If
    End Sub


#End Region


End Class

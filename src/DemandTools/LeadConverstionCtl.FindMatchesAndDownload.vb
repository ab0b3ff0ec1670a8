' Finds leads that match existing contacts or accounts, then downloads the fields to display for
' the leads and their matches into one DataSet for the conversion grid. Lead keys come from an
' imported file, a DupeBlocker project, a saved lead condition or campaign membership. The first
' two skip the key download and go straight to display. Otherwise FindMatches starts the lead,
' contact and account key downloads, and tmrFindMatches polls them until all are done, then calls
' FindMatchesProcess. Download_GetDisplayData builds DisplayDataSet and starts the display
' downloads, which tmrRetrieveFields polls until RetrieveFieldsDone takes over. The stages share
' the getLeadData, getContactData, getAccountData and getDisplay* fields, DisplayDataSet, the
' current scenario and the three status panels.
Imports System.Linq
Imports CRMfusionDataLoader
Imports Janus.Windows.GridEX
Imports Janus.Windows.UI.Dock
Imports System.Text
Imports System.IO


Partial Public Class LeadConverstionCtl
	Inherits System.Windows.Forms.UserControl

	''' <summary>
	''' Switching to bulk access needs confirmation only when one of the three where conditions
	''' already has rows, because rebuilding them with SetupWhere discards those rows. Cancelling
	''' puts the checkbox back to unchecked and leaves the conditions unchanged.
	''' </summary>
	Private Sub uICheckBoxUseBulk_CheckedChanged(sender As Object, e As EventArgs) Handles uICheckBoxUseBulk.CheckedChanged
		If uICheckBoxUseBulk.Checked Then
			' The row counts of the three condition tables are summed, so a single row in any one
			' of them triggers the warning.
			If whereCondLeads.wc_WhereDataSet.Tables(0).Rows.Count + Me.WhereCondContacts.wc_WhereDataSet.Tables(0).Rows.Count + Me.WhereCondAccounts.wc_WhereDataSet.Tables(0).Rows.Count > 0 Then
				If MsgBox("One of the conditions contains data.  All of the conditions will be reset if you choose to use bulk data access.  Continue?", vbOKCancel, "Bulk data warning") = vbCancel Then
					Me.uICheckBoxUseBulk.Checked = False
					Exit Sub
				End If
			End If
			' In bulk mode related fields are hidden, and each condition is rebuilt without them.
			Me.whereCondLeads.wc_ShowRelatedFields = False
			Me.whereCondLeads.SetupWhere()
			Me.WhereCondContacts.wc_ShowRelatedFields = False
			Me.WhereCondContacts.SetupWhere()
			Me.WhereCondAccounts.wc_ShowRelatedFields = False
			Me.WhereCondAccounts.SetupWhere()
		Else
			' Turning bulk off only turns relationships back on and rebuilds each field tree.
			' Existing condition rows are not reset here.
			Me.whereCondLeads.wc_ShowRelatedFields = True
			Me.whereCondLeads.fieldTreeWhere.ShowRelationships = True
			Me.whereCondLeads.fieldTreeWhere.ft_BuildFieldTreeView()
			Me.WhereCondContacts.wc_ShowRelatedFields = True
			Me.WhereCondContacts.fieldTreeWhere.ShowRelationships = True
			Me.WhereCondContacts.fieldTreeWhere.ft_BuildFieldTreeView()
			Me.WhereCondAccounts.wc_ShowRelatedFields = True
			Me.WhereCondAccounts.fieldTreeWhere.ShowRelationships = True
			Me.WhereCondAccounts.fieldTreeWhere.ft_BuildFieldTreeView()
		End If
	End Sub
	
	''' <summary>
	''' Numbers the match tabs 1, 2, 3… in collection order and rewrites the "Match N: " prefix of
	''' each name to match. For example, "Match 3: Email" and "Match 7: Phone" become "Match 1:
	''' Email" and "Match 2: Phone". A name without that prefix keeps its text but still gets the
	''' new MatchNumber. When SingleMatches is Nothing, nothing happens.
	''' </summary>
	Sub ReNumberTabs()
		Dim tabCounter As Integer
		tabCounter = 1
		If IsNothing(Me.SingleMatches) = False Then
			For Each match As SingleMatch In SingleMatches
				match.MatchNumber = tabCounter
				' The pattern accepts one to three digits, so a prefix such as "Match 1000: " is
				' not matched and keeps its old number.
				match.MatchName = System.Text.RegularExpressions.Regex.Replace(match.MatchName, "Match [\d]{1,3}: ", "Match " & tabCounter.ToString & ": ")
				tabCounter = tabCounter + 1
			Next
		End If
	End Sub
	''' <summary>
	''' Builds a lead where clause from campaign membership. For example, campaign X filtered by
	''' status Sent gives "Id IN (SELECT LeadId FROM CampaignMember WHERE CampaignId = 'X' AND
	''' (LeadId != Null) AND Status = 'Sent') AND (IsConverted = False)". The LeadId test drops
	''' members that are not leads.
	''' </summary>
	Private Function LeadWhereCondFromCampaign(CampaignId As String, UseStatus As Boolean, LeadStatus As String) As String
		Dim sbFrom As New StringBuilder
		sbFrom.Append("Id IN (SELECT LeadId FROM CampaignMember WHERE CampaignId = '")
		sbFrom.Append(CampaignId)
		sbFrom.Append("' AND (LeadId != Null)")
		If UseStatus Then
			sbFrom.Append(" AND Status = '")
			sbFrom.Append(LeadStatus)
			sbFrom.Append("'")
		End If
		' The closing parenthesis ends the subquery, so the IsConverted test applies to Lead
		' rather than CampaignMember.
		sbFrom.Append(") AND (IsConverted = False)")
		Return sbFrom.ToString
	End Function
	
	#Region "Getting Matching Data, then display data when done"
	Private Sub FindMatches()
		' The storage fields are cleared first because the timer and isDownloadDone treat a
		' Nothing storage as "not used". A leftover object from an earlier run would otherwise be
		' polled or killed.
		getLeadData = Nothing
		getContactData = Nothing
		getAccountData = Nothing
		Screen4Contols = False
		' The grid is stripped of tables, layouts, bindings and structure so the new
		' DisplayDataSet can be bound from scratch.
		Me.gridEXLeadConvert.Tables.Clear()
		Me.gridEXLeadConvert.Layouts.Clear()
		Me.gridEXLeadConvert.DataBindings.Clear()
		Me.gridEXLeadConvert.ClearStructure()
		Me.conversionStatus1.Clear()
		
		' The check and export buttons go back to their "all" commands for the new result set.
		Me.UiButtonCheckItems.Text = "All"
		Me.UiButtonCheckItems.AssociatedUICommand = "commandcheckall"
		
		Me.UiButtonExportData.Text = "All Matches"
		Me.UiButtonExportData.AssociatedUICommand = "commandexportall"
		
		'Instantiate a selectInto class to get the senario lead data as defined in the lead convert process scenario
		_mCurrentScenario = GetScenario()
		getLeadData = New LM_SelectIntoObjectStorage
		getLeadData.InputObjectType = LeadConvertObjectType.Lead
		getLeadData.InScenario = Me._mCurrentScenario
		
		'Populate the storage object with lead data from a data file
		If _mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromFile) Then
			' File source: keys are read from the imported table, using the scenario's lead-id and
			' match-id columns. Nothing is downloaded, so the flow goes straight to the display
			' stage without starting tmrFindMatches.
			getLeadData.KeyStorage.LoadKeysFromDataTable(Me.dataFileLoader2008FromFile.DataImportDataSet.Tables(Me.dataFileLoader2008FromFile.DataImportTable),
															_mCurrentScenario.LeadIdField, _mCurrentScenario.MatchIdField)
			Download_GetDisplayData()
		ElseIf _mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromDupeBlocker) Then
			Dim DupeBlockerKeyType As String
			'Populate the storage object with lead data from the output of a DupeBlocker Project
			If Me.CompareContacts Then
				DupeBlockerKeyType = "Contact"
			Else
				DupeBlockerKeyType = "Account"
			End If
			getLeadData.KeyStorage.LoadFromDupeBlocker(_mCurrentScenario.DupeBlockerScenarioId, DupeBlockerKeyType)
			Download_GetDisplayData()
		Else
			'Populate the storage object with lead data from the Salesforce SOQL statement provided in the use scope objects
			Select Case _mCurrentScenario.RecordSource
				Case LeadRecordSource.whereCondition
					If _mCurrentScenario.LeadWhereUseAll = False Then
						' Converted leads are always excluded. Either the filter is appended to
						' the saved lead SOQL, or, when all leads are used, it becomes the whole
						' where clause.
						getLeadData.SqlString = Me._mCurrentScenario.LastLeadSOQL & " AND (IsConverted = false)"
					Else
						getLeadData.SqlString = " (IsConverted = false)"
					End If
			Case LeadRecordSource.byCampaign
                getLeadData.SqlString = LeadWhereCondFromCampaign(Me._mCurrentScenario.LeadCampaign, Me._mCurrentScenario.LeadCampaignLimitByStatus, Me._mCurrentScenario.LeadCampaignStatus)
            End Select
			statusNewUILeadMain.Stat_ResetStatus()
			statusNewUILeadMain.Stat_Status = "Downloading Lead data"

			statusNewUILeadMain.Stat_ShowStatus()
			' Starts the lead key download. Completion is detected later by tmrFindMatches polling
			' SelectDone, not here.
			getLeadData.SelectIntoDataSet()
			If _mCurrentScenario.AreContactsUsed Then

				getContactData = New LM_SelectIntoObjectStorage
				getContactData.InputObjectType = LeadConvertObjectType.Contact
				getContactData.InScenario = Me._mCurrentScenario
				If _mCurrentScenario.ContactUseConditions Then
					' Only contacts with an AccountId are downloaded. With conditions, that test
					' is ANDed onto the saved contact SOQL.
					getContactData.SqlString = Me._mCurrentScenario.LastContactSOQL & " AND AccountId != ''"
				Else
					getContactData.SqlString = "AccountId != ''"
				End If
				Me.StatusNewUIContacts.Stat_ResetStatus()
				Me.StatusNewUIContacts.Stat_Status = "Downloading Contact data"
				StatusNewUIContacts.Stat_ShowStatus()
				getContactData.SelectIntoDataSet()
			Else
				Me.StatusNewUIContacts.Stat_HideStatus()
			End If

			If _mCurrentScenario.AreAccountsUsed Then
				getAccountData = New LM_SelectIntoObjectStorage
				getAccountData.InputObjectType = LeadConvertObjectType.Account
				getAccountData.InScenario = Me._mCurrentScenario
				' Without account conditions SqlString is left unset, so the storage object's own
				' default applies.
				If _mCurrentScenario.AccountUseConditions Then getAccountData.SqlString = Me._mCurrentScenario.LastAccountSOQL
				StatusNewUIAccounts.Stat_ResetStatus()
				StatusNewUIAccounts.Stat_Status = "Downloading Account data"
				StatusNewUIAccounts.Stat_ShowStatus()
				getAccountData.SelectIntoDataSet()
			Else
				Me.StatusNewUIAccounts.Stat_HideStatus()
			End If
			' The timer starts only after every needed select has begun, so its first tick already
			' sees all the storage objects in use.
			Me.tmrFindMatches.Start()
		End If
	End Sub

	''' <summary>
	''' Called on each tick while the key downloads run. It copies max, current count and elapsed
	''' time into each panel whose storage exists. Elapsed time is shown as hh:mm:ss from the span's
	''' Hours component (0–23), so 1 h 5 m 9 s shows as "01:05:09" and whole days are not shown.
	''' </summary>
	Private Sub tmrFindMatches_Tick(sender As Object, e As EventArgs) Handles tmrFindMatches.Tick
		Dim tSpan As TimeSpan


		tSpan = DateTime.Now.Subtract(getLeadData.StartTime)
		statusNewUILeadMain.Stat_max = getLeadData.totalCount
		statusNewUILeadMain.Stat_currentValue = getLeadData.curCount
		statusNewUILeadMain.Stat_totalTime = tSpan.Hours.ToString("00") & ":" & tSpan.Minutes.ToString("00") & ":" & tSpan.Seconds.ToString("00")

		If Not IsNothing(Me.getContactData) Then
			tSpan = DateTime.Now.Subtract(getContactData.StartTime)
			StatusNewUIContacts.Stat_max = getContactData.totalCount
			StatusNewUIContacts.Stat_currentValue = getContactData.curCount
			StatusNewUIContacts.Stat_totalTime = tSpan.Hours.ToString("00") & ":" & tSpan.Minutes.ToString("00") & ":" & tSpan.Seconds.ToString("00")
		End If
		If Not IsNothing(Me.getAccountData) Then
			tSpan = DateTime.Now.Subtract(getAccountData.StartTime)
			StatusNewUIAccounts.Stat_max = getAccountData.totalCount
			StatusNewUIAccounts.Stat_currentValue = getAccountData.curCount
			StatusNewUIAccounts.Stat_totalTime = tSpan.Hours.ToString("00") & ":" & tSpan.Minutes.ToString("00") & ":" & tSpan.Seconds.ToString("00")
		End If
		' Cancelling any one panel cancels the whole run. The timer stops, every panel is hidden
		' and its flag is cleared (so the next run does not start cancelled), each started select
		' is killed, and the control returns to page 1.
		If statusNewUILeadMain.IsCancelled Or StatusNewUIContacts.IsCancelled Or StatusNewUIAccounts.IsCancelled Then
			tmrFindMatches.Enabled = False

			statusNewUILeadMain.Stat_HideStatus()
			StatusNewUIContacts.Stat_HideStatus()
			StatusNewUIAccounts.Stat_HideStatus()
			statusNewUILeadMain.IsCancelled = False
			StatusNewUIContacts.IsCancelled = False
			StatusNewUIAccounts.IsCancelled = False
			getLeadData.killSelect()
			If Not IsNothing(Me.getContactData) Then getContactData.killSelect()
			If Not IsNothing(Me.getAccountData) Then getAccountData.killSelect()
			CurrentPage = 1
			nextPrevAsync(0)
		Else
			If isDownloadDone() Then
				' The timer is disabled before FindMatchesProcess, which calls DoEvents. A
				' still-enabled timer could tick again during matching and start it a second time.
				tmrFindMatches.Enabled = False

				statusNewUILeadMain.Stat_HideStatus()
				StatusNewUIContacts.Stat_HideStatus()
				StatusNewUIAccounts.Stat_HideStatus()
				FindMatchesProcess()
			End If
		End If
	End Sub
	''' <summary>
	''' Shows a text-only "Finding Matches" status, pumping messages so it paints, then matches lead
	''' keys against whichever of the contact and account key sets the scenario uses. An unused side
	''' is passed as Nothing. If neither is used, no matching runs and the display stage starts
	''' directly.
	''' </summary>
	Private Sub FindMatchesProcess()
		Me.statusNewUILeadMain.Stat_ResetStatus()
		statusNewUILeadMain.Stat_Status = "Finding Matches"
		statusNewUILeadMain.Stat_StatusTextOnly()
		statusNewUILeadMain.Stat_ShowStatus()
		System.Windows.Forms.Application.DoEvents()
		If _mCurrentScenario.AreContactsUsed And _mCurrentScenario.AreAccountsUsed Then
			Me.getLeadData.FindMatchingObjects(getContactData.KeyStorage, getAccountData.KeyStorage)
		ElseIf _mCurrentScenario.AreContactsUsed Then
			Me.getLeadData.FindMatchingObjects(getContactData.KeyStorage, Nothing)
		ElseIf _mCurrentScenario.AreAccountsUsed Then
			Me.getLeadData.FindMatchingObjects(Nothing, getAccountData.KeyStorage)
		End If
		Download_GetDisplayData()
	End Sub
	
	''' <summary>
	''' Returns True once the lead select and each started contact or account select report
	''' SelectDone. A storage left as Nothing counts as done.
	''' </summary>
	Private Function isDownloadDone() As Boolean
		If getLeadData.SelectDone = False Then Return False
		If Not IsNothing(getContactData) Then
			If getContactData.SelectDone = False Then Return False
		End If
		If Not IsNothing(getAccountData) Then
			If getAccountData.SelectDone = False Then Return False
        End If
        Return True
	End Function

	''' <summary>
	''' Prepares DisplayDataSet and starts the display downloads for matched leads and their
	''' contacts and accounts. When there is nothing to show, it either ends a batch run with a log
	''' entry and optional task, or tells the user and returns to page 1.
	''' </summary>
	Private Sub Download_GetDisplayData()
		Dim Leadids() As String = Nothing, Contactids() As String = Nothing, Accountids() As String = Nothing
		Dim showleadfields() As String = Nothing, showtypes() As Integer = Nothing
		Dim Contactshowleadfields() As String = Nothing, Contactshowtypes() As Integer = Nothing
		Dim Accountshowleadfields() As String = Nothing, Accountshowtypes() As Integer = Nothing
		getDisplayLeads = Nothing
		getDisplayContacts = Nothing
		getDisplayAccounts = Nothing
		Me.statusNewUILeadMain.Stat_Status = "Accessing Matching Objects"
		DisplayDataSet = New DataSet
		
		'Establish output data set for ids and set fields for leads
		_mCurrentScenario.ObjectDisplayFields("lead", showleadfields, showtypes, True, False)
		' IsConverted is added when missing. ReDim Preserve grows the field and type arrays
		' together so names and type codes stay index-aligned. This relies on ObjectDisplayFields
		' having filled both arrays.
		If Not InListArray("IsConverted", showleadfields, False) Then
			ReDim Preserve showleadfields(UBound(showleadfields, 1) + 1)
			ReDim Preserve showtypes(UBound(showtypes, 1) + 1)
			showleadfields(UBound(showleadfields, 1)) = "IsConverted"
			showtypes(UBound(showtypes, 1)) = 2
		End If
		Me._mCurrentScenario.AppendLeadMatchAccountMatchingFields(showleadfields, showtypes)
		DisplayDataSet = BuildDumpDataSet("LeadConvert", "Lead", showleadfields, showtypes)
		'set list of ids to those that match
		If _mCurrentScenario.finalMatch.FinalMatchOptions.Equals(LeadConvertFinalMatchOptions.doNothing) Then
			Leadids = getLeadData.KeyStorage.KeyListOnlyMatches
		Else
			Leadids = getLeadData.KeyStorage.KeyList
		End If

		' No lead ids is handled the same for a Nothing array and an empty one.
		If IsNothing(Leadids) OrElse Leadids.Length.Equals(0) Then
			If Me.BatchMode Then
				'log the results
				If StartupGlobals.DTGlobalPrims.commandLineParse.ExportFile.Length > 0 Then
					StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Download Display Data", "Lead", "No matching leads found")
					If StartupGlobals.DTGlobalPrims.CreateBatchTasks Then
						MakeTask("Lead Conversion Batch Results - 0 Records Exported", "The input scenario: " & StartupGlobals.DTGlobalPrims.commandLineParse.ScenarioFile & " was run and there were no matches. Therefore no export file was not created", 1)
					End If
				ElseIf StartupGlobals.DTGlobalPrims.commandLineParse.Hanlonate Then
					StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Lead Convert", "Populate Account Ids", "Lead", "No leads are checked.  No leads updated")
					If StartupGlobals.DTGlobalPrims.CreateBatchTasks Then
						MakeTask("Lead Conversion Batch Results - 0 AccountID's Populated", "The input scenario: " & StartupGlobals.DTGlobalPrims.commandLineParse.ScenarioFile & " was run and no matches were found, therefore no AccountId's were populated.", 1)
					End If
				Else
					StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Download Display Data", "Lead", "No matching leads found")
					If StartupGlobals.DTGlobalPrims.CreateBatchTasks Then
						MakeTask("Lead Conversion Batch Results - 0 Records Converted", "The input scenario: " & StartupGlobals.DTGlobalPrims.commandLineParse.ScenarioFile & " was run and there were no matches. Therefore no Leads converted", 1)
					End If
				End If
				EndDemandTools(False)
			Else
				MsgBox("No Leads found")
				Me.CurrentPage = 1
				nextPrevAsync(0)
			End If
		Else
			'determine array of contact and account ids to retrieve the display data requested
			If _mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromFile) Or _mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromDupeBlocker) Or _mCurrentScenario.AreContactsUsed Then
				Contactids = getLeadData.KeyStorage.ObjectIDList("003")
			End If
			If _mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromFile) Or _mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromDupeBlocker) Or _mCurrentScenario.AreAccountsUsed Then
				Accountids = getLeadData.KeyStorage.ObjectIDList("001")
			End If

			' With no contact or account ids and no final-match action, nothing can be displayed,
			' so this reports "no matches" even though lead ids exist.
			If IsNothing(Contactids) And IsNothing(Accountids) And _mCurrentScenario.finalMatch.FinalMatchOptions.Equals(LeadConvertFinalMatchOptions.doNothing) Then
				If Me.BatchMode Then
					'log the results
					If StartupGlobals.DTGlobalPrims.commandLineParse.ExportFile.Length > 0 Then
						StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Download Display Data", "Lead", "No matching leads found")
						If StartupGlobals.DTGlobalPrims.CreateBatchTasks Then
							MakeTask("Lead Conversion Batch Results - 0 Records Exported", "The input scenario: " & StartupGlobals.DTGlobalPrims.commandLineParse.ScenarioFile & " was run and there were no matches. Therefore no export file was not created", 1)
						End If
					Else
						StartupGlobals.DTGlobalLogFile.QuickWriteLogEntry("Lead Conversion", "Download Display Data", "Lead", "No matching leads found")
						If StartupGlobals.DTGlobalPrims.CreateBatchTasks Then
							MakeTask("Lead Conversion Batch Results - 0 Records Converted", "The input scenario: " & StartupGlobals.DTGlobalPrims.commandLineParse.ScenarioFile & " was run and there were no matches. Therefore no Leads converted", 1)
						End If
					End If
					EndDemandTools(False)
				Else
					MsgBox("No Matches found")
					Me.CurrentPage = 1
					nextPrevAsync(0)
				End If
			Else
				'create data set that holds download data
				If _mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromFile) Or _mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromDupeBlocker) Or _mCurrentScenario.AreContactsUsed Then
					If Not IsNothing(Contactids) Then
						_mCurrentScenario.ObjectDisplayFields("contact", Contactshowleadfields, Contactshowtypes, True, True)
						BuildDumpDataTable(DisplayDataSet, "Contact", Contactshowleadfields, Contactshowtypes, True)
					End If
				End If
				If _mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromFile) Or _mCurrentScenario.RecordSource.Equals(LeadRecordSource.fromDupeBlocker) Or  _mCurrentScenario.AreAccountsUsed Then
					If Not IsNothing(Accountids) Then
						_mCurrentScenario.ObjectDisplayFields("account", Accountshowleadfields, Accountshowtypes, True, True)
						BuildDumpDataTable(DisplayDataSet, "Account", Accountshowleadfields, Accountshowtypes, True)
					End If
				End If
				' The working columns and relations are added before any row is downloaded, so
				' downloaded rows get their defaults and the Id primary key applies as rows
				' arrive.
				Download_AddExtraFieldsToDataSet()
				System.Windows.Forms.Application.DoEvents()
				statusNewUILeadMain.Stat_HideStatus()
				System.Windows.Forms.Application.DoEvents()
				' Each retriever fills its own table in the shared DisplayDataSet from an id list,
				' pulling the field list built above.
				getDisplayLeads = New sForceDT.RetreiveIntoDataSetX
				getDisplayLeads.IDS_AcceptDataSetChanges = False
				getDisplayLeads.IDS_InDataSet = DisplayDataSet
				getDisplayLeads.IDS_inTable = "Lead"
				getDisplayLeads.IDS_pullFields = showleadfields
				getDisplayLeads.IDS_IDlist = Leadids
				statusNewUILeadMain.Stat_ResetStatus()
				statusNewUILeadMain.Stat_Status = "Downloading Lead display fields"
				statusNewUILeadMain.Stat_ShowStatus()
				getDisplayLeads.SelectIntoDataSet()
				If tabExists(DisplayDataSet, "Contact") Then
					getDisplayContacts = New sForceDT.RetreiveIntoDataSetX
					getDisplayContacts.IDS_AcceptDataSetChanges = False
					getDisplayContacts.IDS_InDataSet = DisplayDataSet
					getDisplayContacts.IDS_inTable = "Contact"
					getDisplayContacts.IDS_pullFields = Contactshowleadfields
					getDisplayContacts.IDS_IDlist = Contactids
					StatusNewUIContacts.Stat_ResetStatus()
					StatusNewUIContacts.Stat_Status = "Downloading Contact display fields"
					StatusNewUIContacts.Stat_ShowStatus()
					getDisplayContacts.SelectIntoDataSet()
				End If
				If tabExists(DisplayDataSet, "Account") Then
					getDisplayAccounts = New sForceDT.RetreiveIntoDataSetX
					getDisplayAccounts.IDS_AcceptDataSetChanges = False
					getDisplayAccounts.IDS_InDataSet = DisplayDataSet
					getDisplayAccounts.IDS_inTable = "Account"
					getDisplayAccounts.IDS_pullFields = Accountshowleadfields
					getDisplayAccounts.IDS_IDlist = Accountids
					StatusNewUIAccounts.Stat_ResetStatus()
					StatusNewUIAccounts.Stat_Status = "Downloading Account display fields"
					StatusNewUIAccounts.Stat_ShowStatus()
					getDisplayAccounts.SelectIntoDataSet()
				End If
				' tmrRetrieveFields polls the display downloads and hands off when they finish.
				tmrRetrieveFields.Start()
			End If
		End If
	End Sub
	
	''' <summary>
	''' Adds bookkeeping columns to the Lead table and links leads to contacts and accounts through
	''' DupeKey. StepNumber defaults to 99, Use defaults to False, and the key columns default to an
	''' empty string. Id becomes the primary key, so the Lead table must already have an Id column,
	''' and a duplicate Id in later rows will fail.
	''' </summary>
	Private Sub Download_AddExtraFieldsToDataSet()
		'field to hold whether to export data or not
		'field to hold the step and status for the line so it can be put on a step class
		Dim DumpDataTable As DataTable, newColumn As DataColumn, PrimaryKeyColumns(0) As DataColumn
		DumpDataTable = DisplayDataSet.Tables("Lead")
		newColumn = New DataColumn("CRMfusion__Use", GetType(System.Boolean))
		newColumn.DefaultValue = False
		DumpDataTable.Columns.Add(newColumn)
		newColumn = New DataColumn("CRMfusion__StepNumber", GetType(System.Int32))
		newColumn.DefaultValue = 99
		DumpDataTable.Columns.Add(newColumn)
		newColumn = New DataColumn("CRMfusion__Step", GetType(System.String))
		DumpDataTable.Columns.Add(newColumn)
		newColumn = New DataColumn("CRMfusion__Status", GetType(System.String))
		DumpDataTable.Columns.Add(newColumn)
		'field to hold the key of the leads that match
		newColumn = New DataColumn("CRMfusion__MatchId", GetType(System.String))
		newColumn.DefaultValue = ""
		DumpDataTable.Columns.Add(newColumn)
		'field to hold the custom datasource key
		newColumn = New DataColumn("CRMfusion__DupeKey", GetType(System.String))
		newColumn.DefaultValue = ""
		DumpDataTable.Columns.Add(newColumn)
		'field to hold the custom datasource name
		newColumn = New DataColumn("CRMfusion__DupeName", GetType(System.String))
		newColumn.DefaultValue = ""
		DumpDataTable.Columns.Add(newColumn)
		'field to hold the key of the matching object
		newColumn = New DataColumn("CRMfusion__MatchedObject", GetType(System.String))
		newColumn.DefaultValue = ""
		DumpDataTable.Columns.Add(newColumn)
		'field to hold the account id that should be attached the contact 
		newColumn = New DataColumn("CRMfusion__FinalMatchAccountKey", GetType(System.String))
		newColumn.DefaultValue = ""
		DumpDataTable.Columns.Add(newColumn)
		PrimaryKeyColumns(0) = DumpDataTable.Columns("Id")
		DumpDataTable.PrimaryKey = PrimaryKeyColumns
		' AcceptChanges marks the schema and any rows as unchanged, so only edits made after this
		' point count as changes.
		DumpDataTable.AcceptChanges()

		' Each child table gets its own DupeKey column so the relations below can join on it.
		If tabExists(DisplayDataSet, "Contact") Then
			newColumn = New DataColumn("CRMfusion__DupeKey", GetType(System.String))
			newColumn.DefaultValue = ""
			DisplayDataSet.Tables("Contact").Columns.Add(newColumn)
		End If

		If tabExists(DisplayDataSet, "Account") Then
			newColumn = New DataColumn("CRMfusion__DupeKey", GetType(System.String))
			newColumn.DefaultValue = ""
			DisplayDataSet.Tables("Account").Columns.Add(newColumn)
		End If

		If tabExists(DisplayDataSet, "Account") Then
			' The last argument, False, creates no constraints, so lead DupeKeys need not be
			' unique and contact or account rows with no matching lead are still allowed.
			DisplayDataSet.Relations.Add("AccountRel", DisplayDataSet.Tables("Lead").Columns("CRMfusion__DupeKey"), DisplayDataSet.Tables("Account").Columns("CRMfusion__DupeKey"), False)
		End If

		If tabExists(DisplayDataSet, "Contact") Then
			DisplayDataSet.Relations.Add("ContactRel", DisplayDataSet.Tables("Lead").Columns("CRMfusion__DupeKey"), DisplayDataSet.Tables("Contact").Columns("CRMfusion__DupeKey"), False)
        End If
        DisplayDataSet.AcceptChanges()
	End Sub
	
	''' <summary>
	''' Mirrors tmrFindMatches_Tick for the display-field downloads: it updates the three panels the
	''' same way and handles cancel the same way. When every retrieval is done, it stops the timer
	''' before calling RetrieveFieldsDone so that method runs only once.
	''' </summary>
	Private Sub tmrRetrieveFields_Tick(sender As Object, e As EventArgs) Handles tmrRetrieveFields.Tick
		Dim tSpan As TimeSpan
		tSpan = DateTime.Now.Subtract(getDisplayLeads.IDS_startTime)
		statusNewUILeadMain.Stat_max = getDisplayLeads.IDS_totalCount
		statusNewUILeadMain.Stat_currentValue = getDisplayLeads.IDS_curCount
		statusNewUILeadMain.Stat_totalTime = tSpan.Hours.ToString("00") & ":" & tSpan.Minutes.ToString("00") & ":" & tSpan.Seconds.ToString("00")
		If Not IsNothing(Me.getDisplayContacts) Then
			tSpan = DateTime.Now.Subtract(getDisplayContacts.IDS_startTime)
			StatusNewUIContacts.Stat_max = getDisplayContacts.IDS_totalCount
			StatusNewUIContacts.Stat_currentValue = getDisplayContacts.IDS_curCount
			StatusNewUIContacts.Stat_totalTime = tSpan.Hours.ToString("00") & ":" & tSpan.Minutes.ToString("00") & ":" & tSpan.Seconds.ToString("00")
		End If
		If Not IsNothing(Me.getDisplayAccounts) Then
			tSpan = DateTime.Now.Subtract(getDisplayAccounts.IDS_startTime)
			StatusNewUIAccounts.Stat_max = getDisplayAccounts.IDS_totalCount
			StatusNewUIAccounts.Stat_currentValue = getDisplayAccounts.IDS_curCount
			StatusNewUIAccounts.Stat_totalTime = tSpan.Hours.ToString("00") & ":" & tSpan.Minutes.ToString("00") & ":" & tSpan.Seconds.ToString("00")
		End If
		If statusNewUILeadMain.IsCancelled Or StatusNewUIContacts.IsCancelled Or StatusNewUIAccounts.IsCancelled Then
			tmrRetrieveFields.Enabled = False

			statusNewUILeadMain.Stat_HideStatus()
			StatusNewUIContacts.Stat_HideStatus()
			StatusNewUIAccounts.Stat_HideStatus()
			statusNewUILeadMain.IsCancelled = False
			StatusNewUIContacts.IsCancelled = False
			StatusNewUIAccounts.IsCancelled = False
			getDisplayLeads.killSelect()
			If Not IsNothing(Me.getDisplayContacts) Then getDisplayContacts.killSelect()
			If Not IsNothing(Me.getDisplayAccounts) Then getDisplayAccounts.killSelect()
			CurrentPage = 1
			nextPrevAsync(0)
		Else
			If isRetreiveDone() Then
				tmrRetrieveFields.Enabled = False

				RetrieveFieldsDone()
			End If
		End If
	End Sub
	
	''' <summary>
	''' Returns True once the lead retrieval and each started contact or account retrieval report
	''' IDS_Done. A retriever left as Nothing counts as done.
	''' </summary>
	Private Function isRetreiveDone() As Boolean
		If getDisplayLeads.IDS_Done = False Then Return False
		If Not IsNothing(getDisplayContacts) Then
			If getDisplayContacts.IDS_Done = False Then Return False
		End If
		If Not IsNothing(getDisplayAccounts) Then
			If getDisplayAccounts.IDS_Done = False Then Return False
        End If
        Return True
    End Function
#End Region
End Class

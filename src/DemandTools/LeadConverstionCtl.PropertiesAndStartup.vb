' Drives a four-step lead-conversion wizard: the leads to convert are chosen, match conditions
' against contacts and accounts are set, and a match grid is shown for the final conversion.
' StartupControl runs once; it sets up the where-condition and field-selection controls, then
' loads status and stage lists from the org. LoadFinalMatchCondition copies those lists into the
' final-match page, so they must be loaded first. Scenarios are loaded either in batch, where
' failures are logged and the application ends, or interactively, where message boxes are shown.
' RunCurrentScenario checks screens one to three in order before it opens step four and calls
' FindMatches.
Partial Public Class LeadConverstionCtl
    Inherits UserControl

    Private WithEvents getLeadData As LM_SelectIntoObjectStorage
    Private WithEvents getContactData As LM_SelectIntoObjectStorage
    Private WithEvents getAccountData As LM_SelectIntoObjectStorage

#Region ": Properties "

    Public WriteOnly Property VisualStyleInfo As DTGlobals.VisualStyleInformation
        Set(value As DTGlobals.VisualStyleInformation)
            ' Only the first colour scheme of the manager is updated, and the global style values
            ' are cast to the grid library's own enum types.
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    ''' <summary>
    ''' Setting this turns all five step-four group boxes on or off together. Reading it returns
    ''' only the grid display box's state, so it reflects the others only while they are set through
    ''' this property.
    ''' </summary>
    Private Property Screen4Contols As Object
        Set(value As Object)
            uIGroupBoxGridDisplay.Enabled = CType(value, Boolean)
            Me.uIGroupBoxCheck.Enabled = CType(value, Boolean)
            Me.UiGroupBoxExport.Enabled = CType(value, Boolean)
            uIGroupBoxStatus.Enabled = CType(value, Boolean)
            Me.UiGroupBoxInformation.Enabled = CType(value, Boolean)
        End Set
        Get
            Return uIGroupBoxGridDisplay.Enabled
        End Get
    End Property

    Public ReadOnly Property InputFileObjectPrefix As String
        Get
            ' The value is held in a field that is set elsewhere in the class, and
            ' CheckAndModifyMatchesBasedOnLeadInput compares it against "001".
            Return _mInputFileObjectPrefix
        End Get
    End Property

    Public WriteOnly Property Hanlonate As Boolean
        Set(value As Boolean)
            _mHanlonate = value
        End Set
    End Property

    Public WriteOnly Property HanlonateField As String
        Set(value As String)
            _mHanlonateField = value
        End Set
    End Property

    Public WriteOnly Property EnableScreen4UiControl As Boolean
        Set(value As Boolean)
            Me.__uIGroupBoxStep4.Enabled = value
        End Set
    End Property

    Public WriteOnly Property ExportFileFormatted As Boolean
        Set(value As Boolean)
            _ExportFileFormatted = value
        End Set
    End Property

    Public WriteOnly Property ExportFileName As String
        Set(value As String)
            _ExportFileName = value
        End Set
    End Property

    Public Property RunMode As Boolean
        Get
            Return _RunMode
        End Get
        Set(value As Boolean)
            _RunMode = value
        End Set
    End Property

    Public Property BatchMode As Boolean
        Get
            Return _BatchMode
        End Get
        Set(value As Boolean)
            _BatchMode = value
            ' Batch mode implies run mode, so turning batch on also sets RunMode. Turning batch
            ' off leaves RunMode as it was.
            If _BatchMode = True Then _RunMode = True
        End Set
    End Property

    Public Property CurrentScenarioFile As String
        Get
            Return _mCurrentScenarioFile
        End Get
        Set(value As String)
            _mCurrentScenarioFile = value
        End Set
    End Property

    Public WriteOnly Property SfImageList As ImageList
        Set(value As ImageList)
            ' The same list is kept in _gridImageList as well as being given to the grid.
            Me.gridEXLeadConvert.ImageList = value
            _gridImageList = value
        End Set
    End Property

    Public Property LeadsToCompare As DemandTools.LeadRecordSource
        Get
            ' The mapping depends on tab order: tab 0 is the where condition, 1 is by campaign, 2
            ' is from file and 3 is from DupeBlocker. The setter uses the same mapping, so both
            ' must change together if tabs are reordered.
            Select Case uITabSelectLeads.SelectedIndex
                Case 0
                    Return LeadRecordSource.whereCondition
                Case 1
                    Return LeadRecordSource.byCampaign
                Case 2
                    Return LeadRecordSource.fromFile
                Case 3
                    Return LeadRecordSource.fromDupeBlocker
                Case Else
            End Select

        End Get
        Set(value As DemandTools.LeadRecordSource)
            ' A value outside the four listed sources leaves the selected tab unchanged.
            Select Case value
                Case LeadRecordSource.whereCondition
                    uITabSelectLeads.SelectedIndex = 0
                Case LeadRecordSource.byCampaign
                    uITabSelectLeads.SelectedIndex = 1
                Case LeadRecordSource.fromFile
                    uITabSelectLeads.SelectedIndex = 2
                Case LeadRecordSource.fromDupeBlocker
                    uITabSelectLeads.SelectedIndex = 3
            End Select
        End Set
    End Property

    Public Property UseBulk As Boolean
        Get
            ' No backing field is used: the checkbox itself holds the state, so the value is read
            ' live each time.
            Return uICheckBoxUseBulk.Checked
        End Get
        Set(value As Boolean)
            uICheckBoxUseBulk.Checked = value
        End Set
    End Property

    Public ReadOnly Property FinalMatch As LeadConvertionFinalMatch
        Get
            ' The final-match control is taken as the first control on the last tab page.
            ' LoadFinalMatchCondition inserts that page at index 0, so it is found here only while
            ' no other page has been placed after it.
            Return CType(Me.UiTabMatch.TabPages.Item(Me.UiTabMatch.TabPages.Count - 1).Controls.Item(0), DemandTools.LeadConvertionFinalMatch)
        End Get
    End Property

    Public ReadOnly Property SingleMatches As SingleMatch()
        Get
            If Me.UiTabMatch.TabPages.Count > 1 Then
                ' Every page except the last is treated as a single-match page. For example, with
                ' three pages this builds a two-element array from pages 0 and 1. With only the
                ' final page, Nothing is returned rather than an empty array.
                Dim singleTab(Me.UiTabMatch.TabPages.Count - 2) As SingleMatch
                For i As Integer = 0 To Me.UiTabMatch.TabPages.Count - 2
                    singleTab(i) = CType(Me.UiTabMatch.TabPages.Item(i).Controls.Item(0), SingleMatch)
                Next i
                Return singleTab
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property AccountMatchesUsed As Boolean
        Get
            ' Returns True as soon as any single-match page is an account match. With no
            ' single-match pages this is False.
            Dim singles As SingleMatch() = Me.SingleMatches
            If Not IsNothing(singles) Then
                For Each myMatch As SingleMatch In singles
                    If myMatch.MatchType.Equals(LeadConvertMatchType.accountMatch) Then
                        Return True
                    End If
                Next myMatch
            End If
            Return False
        End Get

    End Property

    Public ReadOnly Property ContactMatchesUsed As Boolean
        Get
            ' Works like AccountMatchesUsed, but looks for contact-match pages instead.
            Dim singles As SingleMatch() = Me.SingleMatches
            If Not IsNothing(singles) Then
                For Each myMatch As SingleMatch In singles
                    If myMatch.MatchType.Equals(LeadConvertMatchType.contactMatch) Then
                        Return True
                    End If
                Next myMatch
            End If
            Return False
        End Get

    End Property

    Public Property ShowHelpIcons As Boolean
        Get
            Return _mShowHelpIcons
        End Get
        Set(value As Boolean)
            Dim myControl As Control = Me
            ' When help icons are shown, the first tab of each of the three tab controls is offset
            ' by 27 instead of 3. The visibility change is then applied to the whole control tree
            ' through util.setHelpIconVisibility.
            If value = True Then
                Me.uITabSelectLeads.FirstTabOffset = 27
                Me.uITabContactAccountCompare.FirstTabOffset = 27
                Me.uITabDisplayFields.FirstTabOffset = 27
            Else
                Me.uITabSelectLeads.FirstTabOffset = 3
                Me.uITabContactAccountCompare.FirstTabOffset = 3
                Me.uITabDisplayFields.FirstTabOffset = 3
            End If
            _mShowHelpIcons = value
            util.setHelpIconVisibility(myControl, value)
        End Set
    End Property

    ''' <summary>
    ''' In file mode, the owner radio buttons are shown and the ownership options are then narrowed
    ''' by the file's match type. Contact matching hides the ownership tab, and account matching
    ''' hides contact ownership and relabels its group box. Any other match type keeps only the
    ''' common file settings. Non-file mode hides the radio buttons and restores the combined
    ''' contact/account label.
    ''' </summary>
    Private Sub resetLeadSettings(setToFile As Boolean, Optional fileMatchType As LeadConvertMatchType = LeadConvertMatchType.contactMatch)
        If setToFile Then
            FinalMatch.leadSettings1.ShowAccountOwnerRadioButtons = True
            FinalMatch.leadSettings1.ShowContactOwnerRadioButtons = True
            FinalMatch.leadSettings1.ShowAccountOwnerInContactOwnership = True
            Select Case fileMatchType
                Case LeadConvertMatchType.contactMatch
                    FinalMatch.leadSettings1.ShowOwnershipTab = False
                    FinalMatch.leadSettings1.UiRadioButtonContactOwner.Enabled = True
                Case LeadConvertMatchType.accountMatch
                    FinalMatch.leadSettings1.ShowContactOwnership = False
                    FinalMatch.leadSettings1.NewContactOwnerGroupBoxText = "New Contact Ownership"
            End Select
        Else
            FinalMatch.leadSettings1.ShowAccountOwnerRadioButtons = False
            FinalMatch.leadSettings1.ShowContactOwnerRadioButtons = False
            FinalMatch.leadSettings1.ShowAccountOwnerInContactOwnership = False
            FinalMatch.leadSettings1.NewContactOwnerGroupBoxText = "New Contact/Account Ownership"
        End If
    End Sub

    Private Sub DataFileLoader20081_FileAndTableProvide() Handles dataFileLoader2008FromFile.FileAndTableProvide
        ' When a new file and table are chosen, the current scenario is cleared and both ID combos
        ' are emptied. Their prompt text is restored, so no field from the previous file stays
        ' selected.
        ClearScenario(True, False)
        Me.UiComboBoxLeadIDField.Items.Clear()
        Me.UiComboBoxMatchingField.Items.Clear()
        Me.UiComboBoxLeadIDField.Text = "Select Lead ID Field"
        Me.UiComboBoxMatchingField.Text = "Select Matching ID Field"
    End Sub

    Private Sub dataFileLoader2008FromFile_DataLoaded() Handles dataFileLoader2008FromFile.DataLoaded
        ' The lead ID combo gets only the file's columns. The matching combo also gets the "Select
        ' Matching ID Field" prompt as its first item. That prompt text is what
        ' CheckAndModifyMatchesBasedOnLeadInput later reads as "no exact match field".
        Me.UiComboBoxLeadIDField.Items.Clear()
        For Each col As String In dataFileLoader2008FromFile.DataColumnsLoadOrNoLoad
            Me.UiComboBoxLeadIDField.Items.Add(col)
        Next
        Me.UiComboBoxMatchingField.Items.Clear()
        Me.UiComboBoxMatchingField.Items.Add("Select Matching ID Field")

        For Each col As String In dataFileLoader2008FromFile.DataColumnsLoadOrNoLoad
            Me.UiComboBoxMatchingField.Items.Add(col)
        Next
        ' A column named LeadId or MatchId is picked automatically when present. Otherwise the
        ' prompt text is left in the combo, so the user must choose a field.
        If util.InListArray("LeadId", dataFileLoader2008FromFile.DataColumnsLoadOrNoLoad, False) Then
            Me.UiComboBoxLeadIDField.Text = "LeadId"
        Else
            Me.UiComboBoxLeadIDField.Text = "Select Lead ID Field"
        End If
        If util.InListArray("MatchId", dataFileLoader2008FromFile.DataColumnsLoadOrNoLoad, False) Then
            Me.UiComboBoxMatchingField.Text = "MatchId"
        Else
            Me.UiComboBoxMatchingField.Text = "Select Matching ID Field"
        End If
    End Sub


#End Region

    Public Sub StartupControl()
        ' IsLoaded is only set at the very end, so a call that fails partway through leaves it
        ' False, and a later call runs the whole setup again.
        If IsLoaded Then
            Exit Sub
        End If

        Dim iterator As Integer
        Me.whereCondLeads.wc_Object = "Lead"
        ' Related-object fields are offered in the where conditions only when bulk mode is off.
        ' The same rule is applied to the final-match relationships in LoadFinalMatchCondition.
        Me.whereCondLeads.wc_ShowRelatedFields = Not Me.uICheckBoxUseBulk.Checked
        Me.whereCondLeads.SetupWhere()
        Me.WhereCondContacts.wc_Object = "Contact"
        Me.WhereCondContacts.wc_ShowRelatedFields = Not Me.uICheckBoxUseBulk.Checked
        Me.WhereCondContacts.SetupWhere()
        Me.WhereCondAccounts.wc_Object = "Account"
        Me.WhereCondAccounts.wc_ShowRelatedFields = Not Me.uICheckBoxUseBulk.Checked
        Me.WhereCondAccounts.SetupWhere()
        Me.uITabSelectLeads.TabsStateStyles.SelectedFormatStyle.BackColor = Me.UiCommandManager1.GetDefaultColor(Janus.Windows.UI.CommandBars.CommandColors.CommandBarTabPageBackground)
        Me.UiTabMatch.TabsStateStyles.SelectedFormatStyle.BackColor = Me.UiCommandManager1.GetDefaultColor(Janus.Windows.UI.CommandBars.CommandColors.CommandBarTabPageBackground)
        Me.uITabContactAccountCompare.TabsStateStyles.SelectedFormatStyle.BackColor = Me.UiCommandManager1.GetDefaultColor(Janus.Windows.UI.CommandBars.CommandColors.CommandBarTabPageBackground)
        Me.uITabDisplayFields.TabsStateStyles.SelectedFormatStyle.BackColor = Me.UiCommandManager1.GetDefaultColor(Janus.Windows.UI.CommandBars.CommandColors.CommandBarTabPageBackground)

        Me.FieldSelectionLead.FieldObject = "Lead"
        Me.FieldSelectionLead.SetupControl()
        Me.fieldSelectionContacts.FieldObject = "Contact"
        Me.fieldSelectionContacts.SetupControl()
        Me.fieldSelectionAccounts.FieldObject = "Account"
        Me.fieldSelectionAccounts.SetupControl()

        Dim campaignStatus() As String
        ' These lists must be filled before LoadFinalMatchCondition runs, because it hands them
        ' straight to the final-match settings control.
        _mAvailableLeadStatus = getLeadStatusCache()
        _mAvailableOppStages = getOpportunityStage()
        _mAvailableCampStatus = getCampStatus()
        _mAvailableTaskStatus = getTaskStatusCache()
        _mAvailableTaskPriority = getTaskPriorityCache()

        campaignStatus = Me._mAvailableCampStatus

        For iterator = 0 To campaignStatus.Length - 1
            Me.uIComboBoxLeadCampaignStatus.Items.Add(campaignStatus(iterator))
        Next
        ' Index 0 is selected straight away, which assumes the CampaignMember Status metadata
        ' yields at least one value.
        Me.uIComboBoxLeadCampaignStatus.SelectedIndex = 0
        Me.selectCampaignComboLead.LoadCampaigns(False)

        Me.DupeBlocker_CheckDupeManagement()

        Me.LoadFinalMatchCondition()

        ' These styles colour grid rows by match type: plum for contact, pale goldenrod for lead
        ' and light blue for account.
        Me.ContactMatchStyle = New Janus.Windows.GridEX.GridEXFormatStyle
        Me.ContactMatchStyle.BackColor = Color.Plum

        Me.LeadMatchStyle = New Janus.Windows.GridEX.GridEXFormatStyle
        Me.LeadMatchStyle.BackColor = Color.PaleGoldenrod

        Me.AccountMatchStyle = New Janus.Windows.GridEX.GridEXFormatStyle
        Me.AccountMatchStyle.BackColor = Color.LightBlue

        ' These colours mark user states in the grid: pink for inactive, pale green for active,
        ' lemon chiffon for group and thistle for unknown.
        Me._inactiveUserStyle.BackColor = Color.Pink
        Me._activeUserStyle.BackColor = Color.PaleGreen
        Me._groupUserStyle.BackColor = Color.LemonChiffon
        Me._unknownStyle.BackColor = Color.Thistle

        Me.nextPrevAsync(0)

        ' Contacts, accounts and leads all start on "use all". In
        ' CheckAndModifyMatchesBasedOnLeadInput this means account and contact matching are both
        ' added for where-condition and campaign sources.
        Me.UiRadioButtonAccountUseAll.Checked = True
        Me.UiRadioButtonContactUseAll.Checked = True
        Me.uIRadioButtonLeadUseAll.Checked = True

        ' The step-four controls start disabled.
        Me.Screen4Contols = False

        Me.IsLoaded = True


    End Sub

#Region "Meta Data"

    Private Function getTaskPriorityCache() As String()
        Dim s As New sForceDT
        Dim counter As Integer = 0
        ' Results are sorted with the default priority first, then by sort order, so the default
        ' label ends up at index 0.
        Dim taskPriorityData As salesforce.Sforce.sObject() = s.SOQLtoSObjectArray("Select Id, ishighpriority, isdefault, masterlabel from taskpriority order by isdefault desc ,sortorder")
        ' The array has one slot per record. The counter only advances on a masterlabel element,
        ' so any record without one would leave a Nothing at the end of the array.
        Dim taskArray(taskPriorityData.Length - 1) As String
        For Each taskPriority As salesforce.Sforce.sObject In taskPriorityData
            For Each myXML As Xml.XmlElement In taskPriority.Any
                If myXML.LocalName.ToLower = "masterlabel" Then
                    taskArray(counter) = myXML.InnerText
                    counter += 1
                End If
            Next
        Next
        Return taskArray
    End Function

    Private Function getTaskStatusCache() As String()
        Dim s As New sForceDT
        Dim counter As Integer = 0
        ' Uses the same scheme as getTaskPriorityCache: the default status comes first and there
        ' is one masterlabel per record.
        Dim taskStatusData As salesforce.Sforce.sObject() = s.SOQLtoSObjectArray("Select Id, isclosed, isdefault, masterlabel from taskstatus order by isdefault desc ,sortorder")
        Dim taskArray(taskStatusData.Length - 1) As String
        For Each taskStatus As salesforce.Sforce.sObject In taskStatusData
            For Each myXML As Xml.XmlElement In taskStatus.Any
                If myXML.LocalName.ToLower = "masterlabel" Then
                    taskArray(counter) = myXML.InnerText
                    counter += 1
                End If
            Next
        Next
        Return taskArray
    End Function

    Private Function getCampStatus() As String()
        Dim campStatus() As String = Nothing
        ' Reads the pipe-separated displayValue of the CampaignMember Status field from the cached
        ' metadata rather than querying the org. For example, "Sent|Responded" becomes {"Sent",
        ' "Responded"}. The Select call expects a Status row to exist.
        Dim preCamp As String() = Split(util.DbVarAsString(StartupGlobals.DTGlobalMetaData.MetaDataTable("CampaignMember").Select("field = 'Status'")(0)("displayValue")), "|")
        Dim counter As Integer = 0
        For Each myStatus As String In preCamp
            ' The array grows by one on each pass with ReDim Preserve, so it ends up the same
            ' length as the Split result.
            ReDim Preserve campStatus(counter)
            campStatus(counter) = myStatus
            counter += 1
        Next
        Return campStatus
    End Function

    Private Function getLeadStatusCache() As String()
        Dim t As New sForceDT
        Dim counterId As Integer = 0
        ' Only statuses that can be used for a converted lead are loaded, in the org's sort order.
        Dim leadStatusData As salesforce.Sforce.sObject() = t.SOQLtoSObjectArray("SELECT Id,masterlabel FROM LeadStatus WHERE isconverted = true ORDER BY SortOrder")
        Dim LeadStatusArray(leadStatusData.Length - 1) As String
        For Each leadStatus As salesforce.Sforce.sObject In leadStatusData

            For Each myXML As Xml.XmlElement In leadStatus.Any
                If myXML.LocalName.ToLower = "masterlabel" Then
                    LeadStatusArray(counterId) = myXML.InnerText
                    counterId += 1

                End If
            Next
        Next
        Return LeadStatusArray
    End Function

    Private Function getOpportunityStage() As Janus.Windows.EditControls.UIComboBoxItem()
        Dim opportunityStageArray() As Janus.Windows.EditControls.UIComboBoxItem
        Dim counterId As Integer = 0
        Dim u As New sForceDT
        Dim oppStageData As salesforce.Sforce.sObject() = u.SOQLtoSObjectArray("select id, masterlabel from opportunitystage where isactive = True order by sortorder")

        ' The array is sized one larger than the number of stages, to hold a leading "Default"
        ' item with no Value. For example, three active stages give four items: Default, then the
        ' three stages in sort order.
        ReDim opportunityStageArray(oppStageData.Length)
        Dim myXML As Xml.XmlElement
        Dim newItem As New Janus.Windows.EditControls.UIComboBoxItem
        newItem.Text = "Default"
        opportunityStageArray(counterId) = newItem
        counterId += 1
        For Each myO As salesforce.Sforce.sObject In oppStageData
            ' A new item is created for each stage so that entries do not share one instance. Its
            ' Text is the master label and its Value is the stage record Id.
            newItem = New Janus.Windows.EditControls.UIComboBoxItem
            For Each myXML In myO.Any
                If myXML.LocalName.ToLower = "masterlabel" Then
                    newItem.Text = myXML.InnerText
                End If
            Next
            newItem.Value = myO.Id
            opportunityStageArray(counterId) = newItem
            counterId += 1
        Next

        Return opportunityStageArray
    End Function

#End Region

    Private Sub LoadFinalMatchCondition(Optional finalMatchData As DTdataStore.LM_FinalMatch = Nothing)

        Dim newFinalMatchControl As New DemandTools.LeadConvertionFinalMatch
        ' The metadata lists built in StartupControl are passed in here, so those fields must
        ' already be filled when this runs.
        newFinalMatchControl.leadSettings1.SetOpportunityStage = Me._mAvailableOppStages
        newFinalMatchControl.leadSettings1.SetLeadStatus = Me._mAvailableLeadStatus
        ' Relationships are shown only when bulk mode is off.
        newFinalMatchControl.ShowRelationships = Not (UseBulk)
        newFinalMatchControl.leadSettings1.SetTaskStatus = Me._mAvailableTaskStatus
        newFinalMatchControl.leadSettings1.SetTaskPriority = Me._mAvailableTaskPriority
        newFinalMatchControl.leadSettings1.alvoRixCalControlExtraTask.SetValue = "Today"
        newFinalMatchControl.leadSettings1.MatchType = DemandTools.LeadConvertMatchType.finalMatch
        util.setHelpIconVisibility(newFinalMatchControl, StartupGlobals.DTGlobalPrims.ShowHelpIcons)
        util.setVisualStyleManager(StartupGlobals.DTGlobalPrims.VisualStyleInformationDT, newFinalMatchControl)

        Dim UiTabNewTab As New Janus.Windows.UI.Tab.UITabPage
        ' The page is keyed "final" and coloured gold. It is inserted at index 0 and selected.
        UiTabNewTab.Key = "final"

        UiTabNewTab.Text = "Final Match Step"
        UiTabNewTab.StateStyles.SelectedFormatStyle.BackColor = Color.Gold
        Me.UiTabMatch.TabPages.Insert(0, UiTabNewTab)
        UiTabNewTab.Controls.Add(newFinalMatchControl)
        newFinalMatchControl.Dock = DockStyle.Fill
        Me.UiTabMatch.SelectedTab = UiTabNewTab
        ' Startup runs only after the control has been docked on its page. Any saved final-match
        ' data is applied afterwards, so the control is initialised before the stored settings are
        ' pushed into it.
        newFinalMatchControl.LeadConvertionFinalMatchStartup()
        If Not IsNothing(finalMatchData) Then
            newFinalMatchControl.FinalMatchStore = finalMatchData
        End If

    End Sub

#Region "Batch and verbose load"

    Public Sub LoadBatchScenario(scenName As String)
        ' The scenario is loaded with False as the second argument. In batch mode each failed
        ' status is logged and the application ends with util.EndDemandTools(False). Only the ok
        ' status goes on to run the scenario.
        Dim res As DTdataStore.LM_LeadConvert = Me.LoadScenario(scenName, False)
        Select Case res.loadStatus
            Case LeadConvertScenarioLoadStatus.fileNotFound
                DTGlobalLogFile.QuickWriteLogEntry("Lead Convert", "Load Scenario", "Lead", "File not found")
                util.EndDemandTools(False)
                Return

            Case LeadConvertScenarioLoadStatus.catchError
                DTGlobalLogFile.QuickWriteLogEntry("Lead Convert", "Load Scenario", "Lead", "Error loading scenario")
                util.EndDemandTools(False)
                Return

            Case LeadConvertScenarioLoadStatus.fieldError
                DTGlobalLogFile.QuickWriteLogEntry("Lead Convert", "Load Scenario", "Lead", "The scenario has the following field errors: " & res.ErrorArrayAsString)
                util.EndDemandTools(False)
                Return

            Case LeadConvertScenarioLoadStatus.dataFileError
                DTGlobalLogFile.QuickWriteLogEntry("Lead Convert", "Load Scenario", "Lead", "Error loading external data: " & res.ErrorArrayAsString)
                util.EndDemandTools(False)
                Return

            Case LeadConvertScenarioLoadStatus.dupeBlockerScenarioMissing
                DTGlobalLogFile.QuickWriteLogEntry("Lead Convert", "Load Scenario", "Lead", "Error loading scenario: " & res.ErrorArrayAsString)
                util.EndDemandTools(False)
                Return

            Case LeadConvertScenarioLoadStatus.ok
                'The next step is to run the currently loaded scenario
                RunCurrentScenario()
                Return
        End Select
    End Sub

    Public Sub LoadBatchScenarioVerbose(scenName As String)
        ' The interactive path loads the same scenario, but reports problems in message boxes and
        ' leaves the application open.
        Dim res As DTdataStore.LM_LeadConvert = Me.LoadScenario(scenName, False)
        Select Case res.loadStatus
            Case LeadConvertScenarioLoadStatus.fileNotFound
                MsgBox(res.ErrorArray(0), MsgBoxStyle.Information, "File not found")
                Return

            Case LeadConvertScenarioLoadStatus.catchError
                MsgBox("Error loading scenario", MsgBoxStyle.Information, Nothing)
                Return

            Case LeadConvertScenarioLoadStatus.fieldError
                ' When the user accepts, the scenario is loaded again with True, in line with the
                ' prompt's offer to remove fields that no longer exist, and the wizard returns to
                ' page 1. If the user cancels, the Select ends and nothing more happens.
                If MsgBox("The scenario has the following field errors: " & vbCrLf & vbCrLf & _
                          res.ErrorArrayAsString & vbCrLf & vbCrLf & _
                          "Remove non existant fields and continue loading scenario?", MsgBoxStyle.OkCancel, Nothing) = MsgBoxResult.Ok Then
                    LoadScenario(scenName, True)
                    CurrentPage = 1
                    Me.nextPrevAsync(0)
                    Return
                End If
            Case LeadConvertScenarioLoadStatus.dataFileError
                MsgBox("Error loading external data: " & vbCrLf & vbCrLf & _
                          res.ErrorArrayAsString, MsgBoxStyle.Information, Nothing)
                Return
            Case LeadConvertScenarioLoadStatus.dupeBlockerScenarioMissing
                MsgBox("Error loading scenario: " & vbCrLf & vbCrLf & _
                          res.ErrorArrayAsString, MsgBoxStyle.Information, Nothing)
                Return
            Case LeadConvertScenarioLoadStatus.ok
                ' A successful interactive load does not run the scenario. It returns the wizard
                ' to page 1 so the user can step through it.
                CurrentPage = 1
                Me.nextPrevAsync(0)
        End Select

    End Sub

#End Region

    Private Sub RunCurrentScenario()
        Dim myErrorInfo As String = ""
        ' Page-one globals are set before any check runs. Screens 1, 2 and 3 are then checked in
        ' that order, all using the same myErrorInfo string, and the first failure stops the run.
        Me.setPageOneGlobals()
        If Me.Check_Screen1Data(myErrorInfo) = False Then
            ' In batch mode a failed check is logged and the application ends. Interactively, the
            ' error is only shown and the wizard stays where it is.
            If Me.BatchMode Then
                DTGlobalLogFile.QuickWriteLogEntry("LeadConversion", "Run Scenario screen 1", "Lead", myErrorInfo)
                util.EndDemandTools(False)
                Return
            Else
                MsgBox("Error running scenario: " & myErrorInfo)
                Return
            End If
        End If
        If Me.Check_Screen2Data(myErrorInfo) = False Then
            If Me.BatchMode Then
                DTGlobalLogFile.QuickWriteLogEntry("LeadConversion", "Run Scenario screen 2", "Lead", myErrorInfo)
                util.EndDemandTools(False)
                Return
            Else
                MsgBox("Error running scenario: " & myErrorInfo)
                Return
            End If
        End If
        If Me.Check_Screen3Data(myErrorInfo) = False Then
            If Me.BatchMode Then
                DTGlobalLogFile.QuickWriteLogEntry("LeadConversion", "Run Scenario screen 3", "Lead", myErrorInfo)
                util.EndDemandTools(False)
                Return
            Else
                MsgBox("Error running scenario: " & myErrorInfo)
                Return
            End If
        End If
        Me.UiButtonNext.Visible = True
        Me.UiButtonPrev.Visible = True
        Me.UiButtonPrev.Text = "<-- Step 3 - Matching conditions"
        Me.UiButtonNext.Text = "Convert Checked Leads"
        ' The grid's tables, layouts, bindings and structure are cleared, along with the
        ' conversion status. This lets FindMatches rebuild the step-four grid from nothing.
        Me.gridEXLeadConvert.Tables.Clear()
        Me.gridEXLeadConvert.Layouts.Clear()
        Me.gridEXLeadConvert.DataBindings.Clear()
        Me.gridEXLeadConvert.ClearStructure()
        Me.conversionStatus1.Clear()
        Me.setStepGroupBoxVisible(4)
        Me.CurrentPage = 4
        Me.FindMatches()

    End Sub

    Private Sub CheckAndModifyMatchesBasedOnLeadInput()
        Dim addContactToMatchCondition As Boolean = False
        Dim addAccountToMatchCondition As Boolean = False
        Dim hasExactMatchOption As Boolean = False
        ' Decides which match types the final-match step offers. Where-condition and campaign
        ' sources add account and contact matching when "use all" or "use conditions" is picked
        ' for each.
        Select Case Me.LeadsToCompare
            Case LeadRecordSource.whereCondition, LeadRecordSource.byCampaign
                If Me.UiRadioButtonAccountUseAll.Checked Or Me.UiRadioButtonAccountUseConditions.Checked Then
                    addAccountToMatchCondition = True
                End If
                If Me.UiRadioButtonContactUseAll.Checked Or Me.UiRadioButtonContactUseConditions.Checked Then
                    addContactToMatchCondition = True
                End If
            Case LeadRecordSource.fromFile
                ' For file input, a "001" object prefix means account matching and any other
                ' prefix means contact matching. An exact-match option exists only when a real
                ' matching field was chosen instead of a "Select ..." prompt.
                If Me.InputFileObjectPrefix.Equals("001") Then
                    addAccountToMatchCondition = True
                Else
                    addContactToMatchCondition = True
                End If
                If Me.UiComboBoxMatchingField.Text.ToLower.StartsWith("select ") Then
                    hasExactMatchOption = False
                Else
                    hasExactMatchOption = True
                End If
            Case LeadRecordSource.fromDupeBlocker
                ' For a DupeBlocker source, the scenario type of the first checked rule decides
                ' the match type. "lead to account" means account matching and anything else means
                ' contact matching. The lookup expects the checked rule to be present in the
                ' DupeBlocker table.
                If CStr(Me._dupeBlockerDuplicateRuleDataSet.Tables("DupeBlocker").Select("id = '" & Me.checkListBoxDT_DupeBlocker.FirstCheckedItemValue & "'")(0)("crmfusiondbr101__scenario_type__c")).ToLower.Equals("lead to account") Then
                    addAccountToMatchCondition = True
                Else
                    addContactToMatchCondition = True
                End If

        End Select

        Me.FinalMatch.HideAccountContactSettings(Me.LeadsToCompare, addContactToMatchCondition, addAccountToMatchCondition, hasExactMatchOption)
    End Sub

    Private Sub setStepGroupBoxVisible(stepNumber As Integer)
        ' Exactly one of the four step boxes is visible for a step number from 1 to 4. Any other
        ' number hides all four.
        Me.__uIGroupBoxStep1.Visible = stepNumber = 1
        Me.__uIGroupBoxStep2.Visible = stepNumber = 2
        Me.__uIGroupBoxStep3.Visible = stepNumber = 3
        Me.__uIGroupBoxStep4.Visible = stepNumber = 4
    End Sub

End Class

''' <summary>
''' Holds the lead-conversion options: a Janus explorer bar with opportunity, contact ownership,
''' inactive owner and task settings. The `oi` property reads the controls into a new
''' `DTdataStore.LM_LeadSettings` and writes a saved one back into them. Each group of radio buttons
''' is turned into a `LeadConvert*` enum value by its own property, and the read and write paths
''' both go through these properties. The `CheckedChanged` handlers keep the dependent group boxes
''' and user combos enabled or visible to match their checkbox or radio.
''' `LeadSettingsErrorArrayList` lists missing required inputs, and `alignHelpIcons` keeps the help
''' icons on the group headers whenever the bar's layout changes.
''' </summary>
Public Class LeadSettings
    ''' <summary>
    ''' Assigning the field directly does not run the `MatchType` setter, so the visibility flags
    ''' that setter applies stay as the designer left them until `MatchType` is assigned.
    ''' </summary>
    Private _mMatchType As LeadConvertMatchType = LeadConvertMatchType.accountMatch

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            ' Only the first colour scheme of `VisualStyleManagerMain` is updated.
            ' `SingleMatch_Load` gives that manager to every user-select combo, so they take on
            ' the style too.
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public Property MatchType() As LeadConvertMatchType
        Get
            Return _mMatchType
        End Get
        Set(ByVal value As LeadConvertMatchType)
            _mMatchType = value
            ' The match type decides whether the contact-ownership group and the contact-owner
            ' radio for opportunities are offered. For `finalMatch`,
            ' `ShowContactOwnerRadioButtons` is not touched, so it keeps whatever an earlier
            ' assignment left.
            Select Case value
                Case LeadConvertMatchType.accountMatch
                    Me.ShowContactOwnership = True
                    Me.ShowContactOwnerRadioButtons = False
                Case LeadConvertMatchType.contactMatch
                    Me.ShowContactOwnership = False
                    Me.ShowContactOwnerRadioButtons = True
                Case LeadConvertMatchType.finalMatch
                    Me.ShowContactOwnership = True
            End Select
        End Set
    End Property

    Public Property oi() As DTdataStore.LM_LeadSettings
        Get
            ' A new object is built on each read, so callers get a snapshot of the controls at
            ' that moment. Fields inside skipped blocks are not assigned here and keep whatever
            ' `LM_LeadSettings` starts with.
            Dim li As New DTdataStore.LM_LeadSettings
            li.LeadStatus = CbConvertedStatus.Text
            li.OverwriteLeadSource = uICheckBoxOverwriteLeadSource.Checked
            li.CreateOpportunity = uICheckBoxCreateOpportunity.Checked
            ' Opportunity details are copied only while the create-opportunity box is checked. The
            ' setter restores them under the same condition, so the two stay symmetric.
            If li.CreateOpportunity Then
                li.NewOppName = txtTextBoxOpportunityName.Text
                li.NewOppAppendCompanyName = uICheckBoxAppendCompanyName.Checked
                li.NewOppStage = uIComboBoxOppStage.Text
                li.NewOppOwner = Me.NewOpportunityOwner
                ' The custom owner id is read only for the custom choice. Any other choice leaves
                ' `NewOppGivenCustomOwnerId` unassigned.
                If Me.NewOpportunityOwner.Equals(LeadConvertOpportunityOwner.customOwner) Then
                    li.NewOppGivenCustomOwnerId = CStr(selectUserComboOppOwner.uIComboBoxUser.SelectedValue)
                End If

                ' At most one of the given date or the day count is captured, depending on the
                ' close-date mode. `defaultUsed` captures neither.
                li.NewOpCloseDate = Me.NewOpportunityCloseDate
                If Me.NewOpportunityCloseDate.Equals(LeadConvertOppCloseDate.dateProvided) Then
                    li.NewOppGivenCloseDate = Me.calendarComboOppDate.Value
                End If
                If Me.NewOpportunityCloseDate.Equals(LeadConvertOppCloseDate.daysFromNow) Then
                    li.NewOppGivenDaysFromNow = CInt(Me.numericEditBoxDaysFromNow.Value)
                End If
            End If
            li.NewContactOwner = Me.OwnerShipSettings
            If Me.OwnerShipSettings.Equals(LeadConvertNewContactOwnership.customOwner) Then
                li.NewContactGivenCustomOwnerId = CStr(Me.SelectUserComboContactOwner.uIComboBoxUser.SelectedValue)
            End If
            li.InactiveOwnership = Me.InactiveOwnerShipSettings
            If Me.InactiveOwnerShipSettings.Equals(LeadConvertInactiveOwner.customOwner) Then
                li.InactiveOwnershipGivenOwnwerId = CStr(Me.SelectUserComboInactiveOwner.uIComboBoxUser.SelectedValue)
            End If
            li.CreateCompletedTask = UiCheckBoxCreateTask.Checked
            li.CreateEmailForContactOwner = UiCheckBoxCreateEmail.Checked
            ' Both the completed task and the contact-owner email use the same owner, subject,
            ' description and link fields. Either box being checked is enough to capture them.
            If li.CreateCompletedTask Or li.CreateEmailForContactOwner Then
                li.CompletedTaskOwner = Me.CompletedTaskOwner

                If Me.CompletedTaskOwner.Equals(LeadConvertTaskOwner.customOwner) Then
                    li.CompletedTaskGivenOwnerId = CStr(Me.SelectUserComboTaskOwner.uIComboBoxUser.SelectedValue)
                End If
                li.CompletedTaskSubject = Me.editBoxTaskSubject.Text
                li.CompletedTaskDescription = Me.editBoxTaskDescription.Text
                ' Anything other than the account radio is recorded as an opportunity link,
                ' including the case where the link group is hidden because no opportunity is
                ' created.
                If UiRadioButtonCompletedTaskLinkAccount.Checked Then
                    li.CompletedTaskWhatIdLink = LeadConvertWhatIdObject.Account
                Else
                    li.CompletedTaskWhatIdLink = LeadConvertWhatIdObject.Opportunity
                End If
            End If
            li.CreateAdditionalTask = UiCheckBoxCreateExtraTask.Checked
            If li.CreateAdditionalTask Then
                li.AdditionalTaskOwner = Me.AdditionalTaskOwner

                If Me.AdditionalTaskOwner.Equals(LeadConvertTaskOwner.customOwner) Then
                    li.AdditionalTaskOwnerGivenOwnerId = CStr(Me.SelectUserComboAdditionalTaskOwner.uIComboBoxUser.SelectedValue)
                End If
                li.AdditionalTaskSubject = Me.EditBoxAdditionalTaskSubject.Text
                li.AdditionalTaskStatus = Me.UiComboBoxTaskStatus.Text
                li.AdditionalTaskPriority = Me.UiComboBoxTaskPriority.Text
                ' The due date comes from the calendar control's `SetValue` member. The setter
                ' writes back through the same member.
                li.AdditionalTaskDueDate = Me.alvoRixCalControlExtraTask.SetValue
                li.AdditionalTaskSetReminder = Me.UiCheckBoxSetReminder.Checked
                li.AdditionalTaskDescription = Me.EditBoxAdditionalTaskDescription.Text
                If uIRadioButtonAdditionalTaskLinkAccount.Checked Then
                    li.AdditionalTaskWhatIdLink = LeadConvertWhatIdObject.Account
                Else
                    li.AdditionalTaskWhatIdLink = LeadConvertWhatIdObject.Opportunity
                End If
            End If
            Return li
        End Get
        Set(ByVal value As DTdataStore.LM_LeadSettings)
            ' `Nothing` is ignored, and every control keeps its current value.
            If Not IsNothing(value) Then
                CbConvertedStatus.Text = value.LeadStatus
                uICheckBoxOverwriteLeadSource.Checked = value.OverwriteLeadSource
                ' Setting the checkbox fires `uICheckBoxCreateOpportunity_CheckedChanged` when it
                ' changes, which enables the opportunity group before its fields are filled.
                uICheckBoxCreateOpportunity.Checked = value.CreateOpportunity
                If value.CreateOpportunity Then
                    txtTextBoxOpportunityName.Text = value.NewOppName
                    uICheckBoxAppendCompanyName.Checked = value.NewOppAppendCompanyName
                    uIComboBoxOppStage.Text = value.NewOppStage
                    ' The owner radio is set before the custom id. When the radio changes to
                    ' custom, its handler enables the combo and calls `LoadUsers(False)`, so the
                    ' list is loaded before `SelectedValue` picks the saved id. The contact,
                    ' inactive and task owner blocks below follow the same order.
                    Me.NewOpportunityOwner = value.NewOppOwner
                    If value.NewOppOwner.Equals(LeadConvertOpportunityOwner.customOwner) Then
                        selectUserComboOppOwner.uIComboBoxUser.SelectedValue = value.NewOppGivenCustomOwnerId
                    End If
                    ' The close-date mode is restored first, and only the matching date or day
                    ' count is written. For example, `daysFromNow` with 30 checks the days radio
                    ' and puts 30 in the numeric box, and the calendar is left as it was.
                    Me.NewOpportunityCloseDate = value.NewOpCloseDate
                    If value.NewOpCloseDate.Equals(LeadConvertOppCloseDate.dateProvided) Then
                        Me.calendarComboOppDate.Value = value.NewOppGivenCloseDate
                    End If
                    If value.NewOpCloseDate.Equals(LeadConvertOppCloseDate.daysFromNow) Then
                        Me.numericEditBoxDaysFromNow.Value = value.NewOppGivenDaysFromNow
                    End If
                End If
                Me.OwnerShipSettings = value.NewContactOwner
                If value.NewContactOwner.Equals(LeadConvertNewContactOwnership.customOwner) Then
                    Me.SelectUserComboContactOwner.uIComboBoxUser.SelectedValue = value.NewContactGivenCustomOwnerId
                End If
                Me.InactiveOwnerShipSettings = value.InactiveOwnership
                If value.InactiveOwnership.Equals(LeadConvertInactiveOwner.customOwner) Then
                    Me.SelectUserComboInactiveOwner.uIComboBoxUser.SelectedValue = value.InactiveOwnershipGivenOwnwerId
                End If
                UiCheckBoxCreateTask.Checked = value.CreateCompletedTask
                UiCheckBoxCreateEmail.Checked = value.CreateEmailForContactOwner
                ' Task fields are restored when CreateCompletedTask or CreateEmailForContactOwner is set.
                If value.CreateCompletedTask Or value.CreateEmailForContactOwner Then
                    Me.CompletedTaskOwner = value.CompletedTaskOwner
                    If value.CompletedTaskOwner.Equals(LeadConvertTaskOwner.customOwner) Then
                        SelectUserComboTaskOwner.uIComboBoxUser.SelectedValue = value.CompletedTaskGivenOwnerId
                    End If
                    editBoxTaskSubject.Text = value.CompletedTaskSubject
                    editBoxTaskDescription.Text = value.CompletedTaskDescription
                    ' Any link value other than `Account` checks the opportunity radio, which
                    ' mirrors the getter's two-way choice.
                    If value.CompletedTaskWhatIdLink.Equals(LeadConvertWhatIdObject.Account) Then
                        Me.UiRadioButtonCompletedTaskLinkAccount.Checked = True
                    Else
                        Me.UiRadioButtonCompletedTaskLinkOpportunity.Checked = True
                    End If
                End If
                Me.UiCheckBoxCreateExtraTask.Checked = value.CreateAdditionalTask
                If value.CreateAdditionalTask Then
                    Me.AdditionalTaskOwner = value.AdditionalTaskOwner
                    If value.AdditionalTaskOwner.Equals(LeadConvertTaskOwner.customOwner) Then
                        Me.SelectUserComboAdditionalTaskOwner.uIComboBoxUser.SelectedValue = value.AdditionalTaskOwnerGivenOwnerId
                    End If
                    Me.EditBoxAdditionalTaskSubject.Text = value.AdditionalTaskSubject
                    Me.UiComboBoxTaskStatus.Text = value.AdditionalTaskStatus
                    Me.UiComboBoxTaskPriority.Text = value.AdditionalTaskPriority
                    Me.alvoRixCalControlExtraTask.SetValue = value.AdditionalTaskDueDate

                    Me.UiCheckBoxSetReminder.Checked = value.AdditionalTaskSetReminder
                    ' `CStr` turns the stored description into the string that the edit box's
                    ' `Text` expects.
                    Me.EditBoxAdditionalTaskDescription.Text = CStr(value.AdditionalTaskDescription)
                    If value.AdditionalTaskWhatIdLink.Equals(LeadConvertWhatIdObject.Account) Then
                        Me.uIRadioButtonAdditionalTaskLinkAccount.Checked = True
                    Else
                        Me.UiRadioButtonAdditionalTaskLinkOpportunity.Checked = True
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only two choices exist here: if the contact-owner radio is not checked, the result is
    ''' `customOwner`, even when neither radio is checked.
    ''' </summary>
    Public Property CompletedTaskOwner() As LeadConvertTaskOwner
        Get
            If UiRadioButtonTaskContactOwner.Checked Then
                Return LeadConvertTaskOwner.contactOwner
            Else
                Return LeadConvertTaskOwner.customOwner
            End If
        End Get
        Set(ByVal value As LeadConvertTaskOwner)
            ' Any value other than `contactOwner` checks the custom radio, so unknown values fall
            ' back to custom.
            If value.Equals(LeadConvertTaskOwner.contactOwner) Then
                UiRadioButtonTaskContactOwner.Checked = True
            Else
                UiRadioButtonTaskCustomOwner.Checked = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same two-way mapping as `CompletedTaskOwner`, applied to the additional task's radios.
    ''' </summary>
    Public Property AdditionalTaskOwner() As LeadConvertTaskOwner
        Get
            If UiRadioButtonAdditionalTaskContactOwner.Checked Then
                Return LeadConvertTaskOwner.contactOwner
            Else
                Return LeadConvertTaskOwner.customOwner
            End If
        End Get
        Set(ByVal value As LeadConvertTaskOwner)
            If value.Equals(LeadConvertTaskOwner.contactOwner) Then
                UiRadioButtonAdditionalTaskContactOwner.Checked = True
            Else
                UiRadioButtonAdditionalTaskCustomOwner.Checked = True
            End If
        End Set
    End Property

    Public Property InactiveOwnerShipSettings() As LeadConvertInactiveOwner
        Get
            ' Radios are tested in a fixed order, and the first checked one wins. When none is
            ' checked, the result falls back to `currentUser`, which is the same default the
            ' setter uses for unknown values.
            If UiRadioButtonInactiveOwnerAccount.Checked Then
                Return LeadConvertInactiveOwner.accountOwner
            ElseIf UiRadioButtonInactiveOwnerCurrent.Checked Then
                Return LeadConvertInactiveOwner.currentUser
            ElseIf UiRadioButtonInactiveOwnerCustom.Checked Then
                Return LeadConvertInactiveOwner.customOwner
            Else
                Return LeadConvertInactiveOwner.currentUser
            End If
        End Get
        Set(ByVal value As LeadConvertInactiveOwner)
            ' Checking one radio of the group is expected to clear the others. Unknown enum values
            ' select the current-user radio, matching the getter's fallback.
            Select Case value
                Case LeadConvertInactiveOwner.accountOwner
                    UiRadioButtonInactiveOwnerAccount.Checked = True
                Case LeadConvertInactiveOwner.currentUser
                    UiRadioButtonInactiveOwnerCurrent.Checked = True
                Case LeadConvertInactiveOwner.customOwner
                    UiRadioButtonInactiveOwnerCustom.Checked = True
                Case Else
                    UiRadioButtonInactiveOwnerCurrent.Checked = True
            End Select
        End Set
    End Property

    Public Property OwnerShipSettings() As LeadConvertNewContactOwnership
        Get
            ' The first checked radio wins. With none checked, the result is `leadOwner`.
            If UiRadioButtonNewContactLeadOwner.Checked Then
                Return LeadConvertNewContactOwnership.leadOwner
            ElseIf UiRadioButtonNewContactAccountOwner.Checked Then
                Return LeadConvertNewContactOwnership.accountOwner
            ElseIf UiRadioButtonNewContactCustomOwner.Checked Then
                Return LeadConvertNewContactOwnership.customOwner
            Else
                Return LeadConvertNewContactOwnership.leadOwner
            End If
        End Get
        Set(ByVal value As LeadConvertNewContactOwnership)
            ' Unknown values check the lead-owner radio, so a round trip through the getter yields
            ' `leadOwner`.
            Select Case value
                Case LeadConvertNewContactOwnership.leadOwner
                    UiRadioButtonNewContactLeadOwner.Checked = True
                Case LeadConvertNewContactOwnership.accountOwner
                    UiRadioButtonNewContactAccountOwner.Checked = True
                Case LeadConvertNewContactOwnership.customOwner
                    UiRadioButtonNewContactCustomOwner.Checked = True
                Case Else
                    Me.UiRadioButtonNewContactLeadOwner.Checked = True
            End Select
        End Set
    End Property

    Public Property NewOpportunityOwner() As LeadConvertOpportunityOwner
        Get
            ' Five radios are checked in order, and `leadOwner` is returned both for the
            ' lead-owner radio and when nothing is checked.
            If uIRadioButtonLeadOwner.Checked Then
                Return LeadConvertOpportunityOwner.leadOwner
            ElseIf UiRadioButtonContactOwner.Checked Then
                Return LeadConvertOpportunityOwner.contactOwner
            ElseIf UiRadioButtonAccountOwner.Checked Then
                Return LeadConvertOpportunityOwner.accountOwner
            ElseIf UiRadioButtonCurrentUser.Checked Then
                Return LeadConvertOpportunityOwner.currentUser
            ElseIf UiRadioButtonCustomOwner.Checked Then
                Return LeadConvertOpportunityOwner.customOwner
            Else
                Return LeadConvertOpportunityOwner.leadOwner
            End If
        End Get
        Set(ByVal value As LeadConvertOpportunityOwner)
            ' Unknown values check the lead-owner radio, consistent with the getter's fallback.
            Select Case value
                Case LeadConvertOpportunityOwner.leadOwner
                    uIRadioButtonLeadOwner.Checked = True
                Case LeadConvertOpportunityOwner.contactOwner
                    UiRadioButtonContactOwner.Checked = True
                Case LeadConvertOpportunityOwner.accountOwner
                    UiRadioButtonAccountOwner.Checked = True
                Case LeadConvertOpportunityOwner.currentUser
                    UiRadioButtonCurrentUser.Checked = True
                Case LeadConvertOpportunityOwner.customOwner
                    UiRadioButtonCustomOwner.Checked = True
                Case Else
                    uIRadioButtonLeadOwner.Checked = True
            End Select
        End Set
    End Property

    Public Property NewOpportunityCloseDate() As LeadConvertOppCloseDate
        Get
            ' With no radio checked, the result is `defaultUsed`. The `oi` getter then captures
            ' neither a date nor a day count.
            If UiRadioButtonOpportunityDefault.Checked Then
                Return LeadConvertOppCloseDate.defaultUsed
            ElseIf UiRadioButtonDate.Checked Then
                Return LeadConvertOppCloseDate.dateProvided
            ElseIf UiRadioButtonDaysFromNow.Checked Then
                Return LeadConvertOppCloseDate.daysFromNow
            Else
                Return LeadConvertOppCloseDate.defaultUsed
            End If
        End Get
        Set(ByVal value As LeadConvertOppCloseDate)
            ' Unknown values check the default radio, matching the getter's fallback.
            Select Case value
                Case LeadConvertOppCloseDate.defaultUsed
                    UiRadioButtonOpportunityDefault.Checked = True
                Case LeadConvertOppCloseDate.dateProvided
                    UiRadioButtonDate.Checked = True
                Case LeadConvertOppCloseDate.daysFromNow
                    UiRadioButtonDaysFromNow.Checked = True
                Case Else
                    UiRadioButtonOpportunityDefault.Checked = True
            End Select
        End Set
    End Property

    Public WriteOnly Property SetLeadStatus() As Object
        Set(ByVal value As Object)
            ' `value` is late-bound: it must be enumerable as strings and indexable. Items are
            ' appended to any already in the list, so a second assignment adds them again. At
            ' least one item is needed, because `value(0)` is read to select the first status.
            For Each s As String In value
                CbConvertedStatus.Items.Add(s)
            Next
            ' The first supplied status becomes both the shown text and the selected value.
            CbConvertedStatus.Text = value(0)
            CbConvertedStatus.SelectedValue = value(0)
        End Set
    End Property

    Public WriteOnly Property SetTaskPriority() As Object
        Set(ByVal value As Object)
            ' Same pattern as `SetLeadStatus`: append each string, then select the first supplied
            ' one.
            For Each s As String In value
                UiComboBoxTaskPriority.Items.Add(s)
            Next
            UiComboBoxTaskPriority.Text = value(0)
            UiComboBoxTaskPriority.SelectedValue = value(0)
        End Set
    End Property

    Public WriteOnly Property SetTaskStatus() As Object
        Set(ByVal value As Object)
            ' Same pattern as `SetLeadStatus`, for the additional task's status list.
            For Each s As String In value
                UiComboBoxTaskStatus.Items.Add(s)
            Next
            UiComboBoxTaskStatus.Text = value(0)
            UiComboBoxTaskStatus.SelectedValue = value(0)

        End Set
    End Property

    Public WriteOnly Property SetOpportunityStage() As Object
        Set(ByVal value As Object)
            ' Stages arrive as Janus combo items, and each is copied with its text and value.
            ' Index 0 is then selected, which is the first item in the whole list if items were
            ' already present.
            For Each s As Janus.Windows.EditControls.UIComboBoxItem In value
                uIComboBoxOppStage.Items.Add(s.Text, s.Value)
            Next
            uIComboBoxOppStage.SelectedIndex = 0
        End Set
    End Property

    Public WriteOnly Property ShowOwnershipTab() As Boolean
        Set(ByVal value As Boolean)
            ' The ownership group is found by its key `"ownershipsettings"` rather than by
            ' position.
            explorerBarSingleMatch.Groups("ownershipsettings").Visible = value
        End Set
    End Property

    Public WriteOnly Property ShowContactOwnership() As Boolean
        Set(ByVal value As Boolean)
            ' The spacer panel is shown and hidden with the contact-ownership group, so the layout
            ' keeps the group's spacing only while the group is visible.
            uIGContactOwnership.Visible = value
            pnlPanelSpacer.Visible = value
        End Set
    End Property

    Public WriteOnly Property ShowAccountOwnerInContactOwnership() As Boolean
        Set(ByVal value As Boolean)
            ' Disabling the account-owner choice for new contacts leaves its `Checked` state as it
            ' is, so `OwnerShipSettings` can still report `accountOwner`.
            UiRadioButtonNewContactAccountOwner.Enabled = value
        End Set
    End Property

    Public Property NewContactOwnerGroupBoxText() As String
        Get
            Return uIGContactOwnership.Text
        End Get
        Set(ByVal value As String)
            uIGContactOwnership.Text = value
        End Set
    End Property

    Public WriteOnly Property ShowAccountOwnerRadioButtons() As Boolean
        Set(ByVal value As Boolean)
            ' One flag controls the account-owner choice in both the opportunity owner group and
            ' the inactive owner group.
            UiRadioButtonAccountOwner.Enabled = value
            UiRadioButtonInactiveOwnerAccount.Enabled = value
        End Set
    End Property

    Public WriteOnly Property ShowContactOwnerRadioButtons() As Boolean
        Set(ByVal value As Boolean)
            UiRadioButtonContactOwner.Enabled = value
        End Set
    End Property

    Public ReadOnly Property LeadSettingsErrorArrayList() As ArrayList
        Get
            ' An empty list means every checked option has its required input. Each message is
            ' added independently, so several can come back together.
            Dim returnList As New ArrayList
            If Me.uICheckBoxCreateOpportunity.Checked Then
                ' A blank opportunity name is accepted when the company name is to be appended.
                ' For example, an empty name with append unchecked produces the first message.
                If Me.txtTextBoxOpportunityName.Text.Length.Equals(0) AndAlso Not (Me.uICheckBoxAppendCompanyName.Checked) Then
                    returnList.Add("You must provide an Opportunity name")
                End If
                If Me.UiRadioButtonCustomOwner.Checked Then
                    ' An empty `SelectedOwnerId` means no user was picked in the custom-owner
                    ' combo.
                    If Me.selectUserComboOppOwner.SelectedOwnerId.Length.Equals(0) Then
                        returnList.Add("You must select an Opportunity owner name")
                    End If
                End If
            End If
            If Me.UiRadioButtonNewContactCustomOwner.Checked Then
                If Me.SelectUserComboContactOwner.SelectedOwnerId.Length.Equals(0) Then
                    returnList.Add("You must select a custom Contact owner")
                End If
            End If
            If Me.UiRadioButtonInactiveOwnerCustom.Checked Then
                If Me.SelectUserComboInactiveOwner.SelectedOwnerId.Length.Equals(0) Then
                    returnList.Add("You must select a custom Inactive owner")
                End If
            End If
            ' Only the create-task checkbox gates the completed-task checks. With just the email
            ' box checked, no owner, subject or description is required here, although `oi` still
            ' captures them.
            If Me.UiCheckBoxCreateTask.Checked Then
                If Me.UiRadioButtonTaskCustomOwner.Checked Then
                    If Me.SelectUserComboTaskOwner.SelectedOwnerId.Length.Equals(0) Then
                        returnList.Add("You must select a completed Task owner")
                    End If
                End If
            End If
            If Me.UiCheckBoxCreateTask.Checked Then
                If Me.editBoxTaskSubject.Text.Length.Equals(0) Then
                    returnList.Add("You must provide a Task subject")
                End If
                If Me.editBoxTaskDescription.Text.Length.Equals(0) Then
                    returnList.Add("You must provide a Task description")
                End If
            End If
            ' Additional-task checks run only when that task is enabled. Owner, subject and
            ' description are each checked separately.
            If Me.UiCheckBoxCreateExtraTask.Checked Then
                If Me.UiRadioButtonAdditionalTaskCustomOwner.Checked Then
                    If Me.SelectUserComboAdditionalTaskOwner.SelectedOwnerId.Length.Equals(0) Then
                        returnList.Add("You must select an additional Task custom owner")
                    End If
                End If
                If Me.EditBoxAdditionalTaskSubject.Text.Length.Equals(0) Then
                    returnList.Add("You must provide an additional Task subject")
                End If
                If Me.EditBoxAdditionalTaskDescription.Text.Length.Equals(0) Then
                    returnList.Add("You must provide an additional Task description")
                End If
            End If
            Return returnList
        End Get
    End Property


    Private Sub alignHelpIcons()
        ' Does nothing unless help icons are turned on globally, so the icons stay where the
        ' designer placed them otherwise.
        If StartupGlobals.DTGlobalPrims.ShowHelpIcons Then
            Dim pointLinks As Point
            Dim nHeight As Integer = -8
            ' Refreshing first brings `HeaderBounds` up to date with the bar's current layout
            ' before the positions are read.
            Me.explorerBarSingleMatch.Refresh()
            pointLinks = Me.explorerBarSingleMatch.Groups(0).HeaderBounds.Location
            ' Trimming before adding three leading spaces keeps the padding at exactly three on
            ' every call. This method runs on each resize, collapse, expand and mouse-up, so
            ' without the trim the spaces would pile up. The padding makes room for the icon drawn
            ' over the start of the header.
            Me.explorerBarSingleMatch.Groups(0).Text = "   " & Me.explorerBarSingleMatch.Groups(0).Text.Trim
            ' Moves the icon 8 pixels left and up from the header's top-left corner. For example,
            ' a header at (10, 40) places the icon at (2, 32).
            pointLinks.Offset(nHeight, nHeight)
            Me.HelpIcon7.Location = pointLinks
            ' Brings the icon in front of the explorer bar so the header does not hide it.
            Me.HelpIcon7.BringToFront()

            ' Group 0 pairs with `HelpIcon7`, and groups 1 to 3 pair with `HelpIcon1` to
            ' `HelpIcon3`. The bar must have at least four groups.
            pointLinks = Me.explorerBarSingleMatch.Groups(1).HeaderBounds.Location
            Me.explorerBarSingleMatch.Groups(1).Text = "   " & Me.explorerBarSingleMatch.Groups(1).Text.Trim
            pointLinks.Offset(nHeight, nHeight)
            Me.HelpIcon1.Location = pointLinks
            Me.HelpIcon1.BringToFront()

            pointLinks = Me.explorerBarSingleMatch.Groups(2).HeaderBounds.Location
            Me.explorerBarSingleMatch.Groups(2).Text = "   " & Me.explorerBarSingleMatch.Groups(2).Text.Trim
            pointLinks.Offset(nHeight, nHeight)
            Me.HelpIcon2.Location = pointLinks
            Me.HelpIcon2.BringToFront()

            pointLinks = Me.explorerBarSingleMatch.Groups(3).HeaderBounds.Location
            Me.explorerBarSingleMatch.Groups(3).Text = "   " & Me.explorerBarSingleMatch.Groups(3).Text.Trim
            pointLinks.Offset(nHeight, nHeight)
            Me.HelpIcon3.Location = pointLinks
            Me.HelpIcon3.BringToFront()
        End If
    End Sub

    Private Sub UiRadioButtonCustomOwner_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiRadioButtonCustomOwner.CheckedChanged
        ' `LoadUsers(False)` runs on both checking and unchecking. The combo is enabled only while
        ' custom owner is selected.
        selectUserComboOppOwner.Enabled = UiRadioButtonCustomOwner.Checked
        selectUserComboOppOwner.LoadUsers(False)
    End Sub

    Private Sub UiRadioButtonNewContactCustomOwner_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiRadioButtonNewContactCustomOwner.CheckedChanged
        ' Same enable-and-load step for the custom contact owner combo.
        SelectUserComboContactOwner.Enabled = UiRadioButtonNewContactCustomOwner.Checked
        SelectUserComboContactOwner.LoadUsers(False)
    End Sub

    Private Sub UiRadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiRadioButtonInactiveOwnerCustom.CheckedChanged
        ' Same enable-and-load step for the custom inactive owner combo.
        SelectUserComboInactiveOwner.Enabled = UiRadioButtonInactiveOwnerCustom.Checked
        SelectUserComboInactiveOwner.LoadUsers(False)
    End Sub

    Private Sub LeadSettings_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        ' When the control's enabled state changes, the task checkbox handlers run again so the
        ' task group boxes follow their checkboxes.
        Me.UiCheckBoxCreateTask_CheckedChanged(Nothing, Nothing)
        Me.UiCheckBoxCreateExtraTask_CheckedChanged(Nothing, Nothing)
    End Sub


    Private Sub SingleMatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every user-select combo shares this control's style manager, so styles set through
        ' `VisualStyleInfo` reach them too.
        selectUserComboOppOwner.VisualStyleManager = Me.VisualStyleManagerMain
        SelectUserComboContactOwner.VisualStyleManager = Me.VisualStyleManagerMain
        SelectUserComboInactiveOwner.VisualStyleManager = Me.VisualStyleManagerMain
        SelectUserComboTaskOwner.VisualStyleManager = Me.VisualStyleManagerMain
        SelectUserComboAdditionalTaskOwner.VisualStyleManager = Me.VisualStyleManagerMain
        ' The checkbox handlers are called directly so the dependent group boxes match the initial
        ' checkbox states even if no `CheckedChanged` has fired. They ignore their arguments, so
        ' `Nothing` is passed.
        UiCheckBoxCreateTask_CheckedChanged(Nothing, Nothing)
        UiCheckBoxCreateExtraTask_CheckedChanged(Nothing, Nothing)
        uICheckBoxCreateOpportunity_CheckedChanged(Nothing, Nothing)
        ' Help icons are placed last, after the layout has been set by the calls above.
        alignHelpIcons()
    End Sub

    Private Sub uICheckBoxCreateOpportunity_CheckedChanged(sender As Object, e As EventArgs) Handles uICheckBoxCreateOpportunity.CheckedChanged
        ' The opportunity group is disabled rather than hidden, while both task link groups are
        ' hidden, because without an opportunity only the account link can be chosen meaningfully.
        uIGroupBoxOpportunity.Enabled = uICheckBoxCreateOpportunity.Checked
        uIGroupBoxAdditionalTaskWhatId.Visible = uICheckBoxCreateOpportunity.Checked
        UiGroupBoxCompletedTaskWhatId.Visible = uICheckBoxCreateOpportunity.Checked
    End Sub

    Private Sub UiCheckBoxCreateTask_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxCreateTask.CheckedChanged
        ' The completed-task owner, info and link groups follow this checkbox. The email checkbox
        ' has no effect on them.
        uIGroupBoxTaskOwner.Enabled = UiCheckBoxCreateTask.Checked
        uIGroupBoxTaskInfo.Enabled = UiCheckBoxCreateTask.Checked
        UiGroupBoxCompletedTaskWhatId.Enabled = UiCheckBoxCreateTask.Checked
    End Sub

    Private Sub UiCheckBoxCreateExtraTask_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxCreateExtraTask.CheckedChanged
        ' The additional-task owner, settings and link groups are enabled only while the extra
        ' task is requested.
        UiGroupBoxExtraTaskOwner.Enabled = UiCheckBoxCreateExtraTask.Checked
        UiGroupBoxExtraTaskSettings.Enabled = UiCheckBoxCreateExtraTask.Checked
        uIGroupBoxAdditionalTaskWhatId.Enabled = UiCheckBoxCreateExtraTask.Checked
    End Sub

    Private Sub UiRadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiRadioButtonAdditionalTaskCustomOwner.CheckedChanged
        ' Same enable-and-load step for the additional task's custom owner combo.
        SelectUserComboAdditionalTaskOwner.Enabled = UiRadioButtonAdditionalTaskCustomOwner.Checked
        SelectUserComboAdditionalTaskOwner.LoadUsers(False)
    End Sub

    Private Sub UiRadioButtonTaskCustomOwner_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiRadioButtonTaskCustomOwner.CheckedChanged
        ' Same enable-and-load step for the completed task's custom owner combo.
        SelectUserComboTaskOwner.Enabled = UiRadioButtonTaskCustomOwner.Checked
        SelectUserComboTaskOwner.LoadUsers(False)
    End Sub

    Private Sub uIGroupBoxTaskSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Scrolls the bar so that group index 3 is in view.
        explorerBarSingleMatch.EnsureVisible(explorerBarSingleMatch.Groups(3))
    End Sub

    Private Sub explorerBarSingleMatch_GroupCollapsed(sender As Object, e As Janus.Windows.ExplorerBar.GroupEventArgs) Handles explorerBarSingleMatch.GroupCollapsed
        ' Collapsing a group moves the headers below it, so the help icons are placed again.
        alignHelpIcons()
    End Sub

    Private Sub explorerBarSingleMatch_GroupExpanded(sender As Object, e As Janus.Windows.ExplorerBar.GroupEventArgs) Handles explorerBarSingleMatch.GroupExpanded
        ' Expanding a group moves the headers below it, so the help icons are placed again.
        alignHelpIcons()
    End Sub

    Private Sub explorerBarSingleMatch_MouseUp(sender As Object, e As MouseEventArgs) Handles explorerBarSingleMatch.MouseUp
        ' A mouse-up can change the bar's layout, so the help icons are placed again.
        alignHelpIcons()
    End Sub

    Private Sub explorerBarSingleMatch_RegionChanged(sender As Object, e As EventArgs) Handles explorerBarSingleMatch.RegionChanged
        ' A region change can move the headers, so the help icons are placed again.
        alignHelpIcons()
    End Sub

    Private Sub explorerBarSingleMatch_Resize(sender As Object, e As EventArgs) Handles explorerBarSingleMatch.Resize
        ' Resizing the bar can move the headers, so the help icons are placed again.
        alignHelpIcons()
    End Sub
End Class

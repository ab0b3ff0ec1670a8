''' <summary>
''' A settings panel for the final stage of lead conversion that turns its radio buttons, limit
''' checkbox, embedded matching-conditions control and lead-settings control into an LM_FinalMatch
''' object, and back again. A caller first runs LeadConvertionFinalMatchStartup to configure the
''' embedded controls, then HideAccountContactSettings to fit the panel to the lead source, and then
''' reads or assigns FinalMatchStore. CheckForValidData collects errors from this panel and its
''' child controls into FinalMatchErrorArrayList and returns True only when it finds none. Two event
''' handlers keep the child controls' enabled state in step with the chosen option and the limit
''' checkbox.
''' </summary>
Public Class LeadConvertionFinalMatch

#Region "Properties"

    ''' <summary>
    ''' Holds the messages from the most recent CheckForValidData call; that call clears it first,
    ''' so it never carries errors over from an earlier run.
    ''' </summary>
    Public FinalMatchErrorArrayList As New ArrayList()

    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            ' Only the first color scheme of the style manager is updated, and the enum values are
            ' converted to the Janus types by their underlying numbers.
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public Property FinalMatchStore() As DTdataStore.LM_FinalMatch
        Get
            ' Each read builds a new object from the current control state, so edits to the
            ' returned object do not reach the form unless it is assigned back through the setter.
            Dim oReturn As New DTdataStore.LM_FinalMatch()

            ' Anything other than Do Nothing being checked reads as newContactAccount, including
            ' the case where neither radio is checked, as after the fromDupeBlocker setup.
            If Me.uIRadioButtonDoNothing.Checked Then
                oReturn.FinalMatchOptions = LeadConvertFinalMatchOptions.doNothing
            Else
                oReturn.FinalMatchOptions = LeadConvertFinalMatchOptions.newContactAccount
            End If

            oReturn.LimitNewAccountsByField = Me.UiCheckBoxLimitDuplicateAccounts.Checked
            oReturn.LimitNewAccountsMappingDataSet = Me.matchingConditionsFinalMatch.MappingDataSet

            oReturn.LeadSettingsData = Me.leadSettings1.oi

            ' Oldest is the fallback, so if no default-selection radio is checked the result is
            ' OldestRecord.
            If Me.UiRadioButtonLastModified.Checked Then
                oReturn.DefaultObjectSelection = LeadConvertDefaultObjectSelection.LastModifiedRecord
            ElseIf Me.UiRadioButtonNewestRecord.Checked Then
                oReturn.DefaultObjectSelection = LeadConvertDefaultObjectSelection.NewestRecord
            Else
                oReturn.DefaultObjectSelection = LeadConvertDefaultObjectSelection.OldestRecord
            End If

            oReturn.ActiveOwner = Me.uICheckBoxSelectActiveOwner.Checked

            Return oReturn
        End Get
        Set(ByVal Value As DTdataStore.LM_FinalMatch)
            ' A value matching neither case leaves both radio buttons as they were.
            Select Case Value.FinalMatchOptions
                Case LeadConvertFinalMatchOptions.doNothing
                    Me.uIRadioButtonDoNothing.Checked = True
                Case LeadConvertFinalMatchOptions.newContactAccount
                    Me.UiRadioButtonConvertLead.Checked = True
            End Select

            Select Case Value.DefaultObjectSelection
                Case LeadConvertDefaultObjectSelection.LastModifiedRecord
                    Me.UiRadioButtonLastModified.Checked = True
                Case LeadConvertDefaultObjectSelection.NewestRecord
                    Me.UiRadioButtonNewestRecord.Checked = True
                Case LeadConvertDefaultObjectSelection.OldestRecord
                    Me.uIRadioButtonSelectOldest.Checked = True
            End Select
            Me.uICheckBoxSelectActiveOwner.Checked = Value.ActiveOwner

            Me.UiCheckBoxLimitDuplicateAccounts.Checked = Value.LimitNewAccountsByField
            Me.matchingConditionsFinalMatch.MappingDataSet = Value.LimitNewAccountsMappingDataSet

            Me.leadSettings1.oi = Value.LeadSettingsData
        End Set
    End Property

    Public WriteOnly Property ShowRelationships() As Boolean
        Set(ByVal value As Boolean)
            Me.matchingConditionsFinalMatch.ShowRelationships = value
        End Set
    End Property
#End Region

    Public Sub HideAccountContactSettings(ByVal LeadsToCompare As LeadRecordSource, Optional ByVal UseContacts As Boolean = False, Optional ByVal UseAccounts As Boolean = False, Optional ByVal FileMatchIdGiven As Boolean = False)
        Me.leadSettings1.ShowOwnershipTab = True

        ' These three owner-choice options are shown only for file sources; every other source
        ' hides them.
        Me.leadSettings1.ShowAccountOwnerRadioButtons = (LeadsToCompare = LeadRecordSource.fromFile)
        Me.leadSettings1.ShowContactOwnerRadioButtons = (LeadsToCompare = LeadRecordSource.fromFile)
        Me.leadSettings1.ShowAccountOwnerInContactOwnership = (LeadsToCompare = LeadRecordSource.fromFile)
        ' Sources not listed here leave the layout unchanged apart from the ownership flags set
        ' above.
        Select Case LeadsToCompare
            Case LeadRecordSource.byCampaign, LeadRecordSource.whereCondition
                Me.uIGroupBoxTop.Height = 242
                Me.uIGroupBoxDefaultSelection.Visible = False
                Me.leadSettings1.ShowContactOwnership = True
                Me.UiGroupBoxAccountSettings.Visible = True
                ' Do Nothing is offered only when leads are compared against contacts or accounts;
                ' otherwise it is unchecked and Convert is forced on.
                If UseContacts Or UseAccounts Then
                    Me.uIRadioButtonDoNothing.Enabled = True
                    Me.UiRadioButtonConvertLead.Enabled = True
                Else
                    Me.uIRadioButtonDoNothing.Checked = False
                    Me.uIRadioButtonDoNothing.Enabled = False
                    Me.UiRadioButtonConvertLead.Enabled = True
                    Me.UiRadioButtonConvertLead.Checked = True
                End If
            Case LeadRecordSource.fromFile
                Me.uIGroupBoxDefaultSelection.Visible = False
                Me.leadSettings1.ShowContactOwnership = True
                Me.UiGroupBoxAccountSettings.Visible = True
                ' With a match Id supplied, the option group shrinks and both options are locked
                ' without changing which one is checked. Contact ownership is hidden when contacts
                ' are used, and is otherwise relabelled for contacts only.
                If FileMatchIdGiven Then
                    Me.uIGroupBoxTop.Height = 50
                    Me.uIRadioButtonDoNothing.Enabled = False
                    Me.UiRadioButtonConvertLead.Enabled = False
                    If UseContacts Then
                        Me.leadSettings1.ShowContactOwnership = False
                    Else
                        Me.leadSettings1.NewContactOwnerGroupBoxText = "New Contact Ownership"
                    End If
                Else
                    Me.uIGroupBoxTop.Height = 242
                    Me.uIRadioButtonDoNothing.Checked = False
                    Me.uIRadioButtonDoNothing.Enabled = False
                    Me.UiRadioButtonConvertLead.Enabled = True
                    Me.UiRadioButtonConvertLead.Checked = True
                End If
                Me.leadSettings1.Enabled = True

            Case LeadRecordSource.fromDupeBlocker
                ' Both options end up unchecked and disabled, so FinalMatchStore will report
                ' newContactAccount. Account settings appear only when accounts are used.
                Me.uIGroupBoxTop.Height = 50
                Me.uIGroupBoxDefaultSelection.Visible = True
                Me.uIRadioButtonDoNothing.Checked = False
                Me.uIRadioButtonDoNothing.Enabled = False
                Me.UiRadioButtonConvertLead.Enabled = False
                Me.UiRadioButtonConvertLead.Checked = False
                If UseAccounts Then
                    Me.leadSettings1.NewContactOwnerGroupBoxText = "New Contact Ownership"
                    Me.UiGroupBoxAccountSettings.Visible = True
                    Me.leadSettings1.ShowContactOwnership = True
                Else
                    Me.UiGroupBoxAccountSettings.Visible = False
                    Me.leadSettings1.ShowContactOwnership = False
                End If
                Me.leadSettings1.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' For file matching this locks Do Nothing and selects Convert. Otherwise it hides both options
    ''' and the account settings, shrinks the top group and still selects Convert.
    ''' </summary>
    Public Sub HideAccountContactSettingsOLD(ByVal isFileMatch As Boolean)
        If isFileMatch Then
            Me.uIRadioButtonDoNothing.Enabled = False
            Me.leadSettings1.Enabled = True
            Me.UiRadioButtonConvertLead.Checked = True
            Exit Sub
        End If
        Me.uIRadioButtonDoNothing.Visible = False
        Me.UiRadioButtonConvertLead.Visible = False
        Me.UiGroupBoxAccountSettings.Visible = False
        Me.uIGroupBoxTop.Height = 50
        Me.leadSettings1.Enabled = True
        Me.UiRadioButtonConvertLead.Checked = True
    End Sub

    Public Function CheckForValidData() As Boolean
        ' When Do Nothing is checked, no checks run and the function returns True.
        Me.FinalMatchErrorArrayList.Clear()
        'Lead Final Match settings
        If Not Me.uIRadioButtonDoNothing.Checked Then
            If Me.UiCheckBoxLimitDuplicateAccounts.Checked Then
                ' This relies on the table named "Mapping", the same name set as
                ' MatchDataTableName in LeadConvertionFinalMatchStartup.
                If Me.matchingConditionsFinalMatch.MappingDataSet.Tables("Mapping").Rows.Count.Equals(0) Then
                    Me.FinalMatchErrorArrayList.Add("No Account limiting conditions are provided")
                End If
            End If

            'don't need this if there is nothing to convert
            If Me.UiCheckBoxLimitDuplicateAccounts.Checked Then
                ' Matching-condition errors count only while the limit checkbox is ticked;
                ' lead-settings errors count whenever conversion is chosen.
                Me.FinalMatchErrorArrayList.AddRange(Me.matchingConditionsFinalMatch.MatchingConditionsErrorArrayList)
            End If
            Me.FinalMatchErrorArrayList.AddRange(Me.leadSettings1.LeadSettingsErrorArrayList)
        End If
        Return Me.FinalMatchErrorArrayList.Count.Equals(0)
    End Function

    ''' <summary>
    ''' This handles both radios because changing one raises events on both. It reads only Convert's
    ''' state, so either event gives the same result: matching conditions are enabled only when
    ''' Convert is chosen and the limit box is ticked.
    ''' </summary>
    Private Sub UiRadioButtonConvertLead_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uIRadioButtonDoNothing.CheckedChanged, UiRadioButtonConvertLead.CheckedChanged
        Me.UiGroupBoxAccountSettings.Enabled = Me.UiRadioButtonConvertLead.Checked
        Me.matchingConditionsFinalMatch.Enabled = Me.UiCheckBoxLimitDuplicateAccounts.Checked And Me.UiRadioButtonConvertLead.Checked
        Me.leadSettings1.Enabled = Me.UiRadioButtonConvertLead.Checked
    End Sub

    Private Sub UiCheckBoxLimitDuplicateAccounts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxLimitDuplicateAccounts.CheckedChanged
        ' This gates on the checkbox's own Enabled flag rather than on the Convert radio.
        Me.matchingConditionsFinalMatch.Enabled = Me.UiCheckBoxLimitDuplicateAccounts.Checked And Me.UiCheckBoxLimitDuplicateAccounts.Enabled
        If Not Me.UiCheckBoxLimitDuplicateAccounts.Checked Then
            ' Unticking discards every entered condition, and ticking the box again does not
            ' restore them.
            Me.matchingConditionsFinalMatch.MappingDataSet.Tables(0).Clear()
        End If
    End Sub

    Public Sub LeadConvertionFinalMatchStartup()

        ' Owner-choice options start hidden; HideAccountContactSettings shows them again only for
        ' file sources.
        Me.leadSettings1.ShowAccountOwnerRadioButtons = False
        Me.leadSettings1.ShowContactOwnerRadioButtons = False
        Me.leadSettings1.ShowAccountOwnerInContactOwnership = False
        Me.leadSettings1.NewContactOwnerGroupBoxText = "New Contact/Account Ownership"

        Me.matchingConditionsFinalMatch.ShowMatchBlank = False
        Me.matchingConditionsFinalMatch.SfdcObject = "Lead"
        Me.matchingConditionsFinalMatch.ShowFromObjectField = False
        Me.matchingConditionsFinalMatch.MatchDataTableName = "Mapping"
        Me.matchingConditionsFinalMatch.MatchFieldName = "LeadField"
        Me.matchingConditionsFinalMatch.MatchFieldNameCaption = "Lead Field"

        ' SetupControl runs after the properties above are assigned, so the control is built for
        ' Lead fields in a "Mapping" table keyed by LeadField.
        Me.matchingConditionsFinalMatch.SetupControl()

        Me.uIGroupBoxLeadSettings.Refresh()
    End Sub

End Class

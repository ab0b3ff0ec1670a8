''' <summary>
''' A user control for one lead-conversion matching step, either a Contact match or an Account
''' match, hosted as the first control of a Janus tab page. The match type decides the captions,
''' label colour and object names pushed into matchingConditionsSingleMatch and leadSettings1, and
''' SetupControl then rebuilds the conditions control. SingleMatchStore turns the control's state
''' into an LM_SingleMatch and back, and this is how steps are saved, loaded and cloned. The move,
''' delete and clone buttons change the parent tab collection in place and then call
''' hst_snMain.leadConverstionCtl1 to renumber tabs or add a group. CheckForValidData gathers errors
''' from both child controls into SingleMatchErrorArrayList, which the clone handler then reads.
''' </summary>
Public Class SingleMatch
    Public Event NameChanged()
    Public Event TabMoved()
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            ' Only the first colour scheme of VisualStyleManagerMain is changed, so any other
            ' schemes keep their styles.
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public Property MatchNumber() As Int32
        Get
            Return _mMatchNumber
        End Get
        Set(ByVal value As Int32)
            _mMatchNumber = value
        End Set
    End Property
    Public Property MatchType() As LeadConvertMatchType
        Get
            Return _mMatchType
        End Get
        Set(ByVal value As LeadConvertMatchType)
            ' The Lead-side settings are set before the type-specific ones, and SetupControl comes
            ' last, so the conditions control is rebuilt with its whole configuration in place.
            matchingConditionsSingleMatch.ShowMatchBlank = True
            matchingConditionsSingleMatch.FromObject = "Lead"
            matchingConditionsSingleMatch.ShowFromObjectField = True
            matchingConditionsSingleMatch.FromObjectFieldCaption = "Lead Field"
            matchingConditionsSingleMatch.FromObjectField = "LeadField"
            matchingConditionsSingleMatch.MatchDataTableName = "Mapping"
            _mMatchType = value
            leadSettings1.MatchType = value
            ' Only contactMatch and accountMatch change the captions; any other value keeps the
            ' previous captions but still reaches SetupControl.
            Select Case value
                Case LeadConvertMatchType.contactMatch
                    uIGroupBoxMatchingCondition.Text = "Contact Matching Conditions"
                    matchingConditionsSingleMatch.SfdcObject = "Contact"
                    matchingConditionsSingleMatch.MatchFieldName = "ContactField"
                    matchingConditionsSingleMatch.MatchFieldNameCaption = "Contact Field"
                    ' Only the contact branch sets this flag, and the account branch does not
                    ' reset it.
                    leadSettings1.ShowContactOwnerRadioButtons = True
                    lblLabelObjectName.Text = "Contact Match"
                    lblLabelObjectName.ForeColor = Color.Purple
                Case LeadConvertMatchType.accountMatch
                    uIGroupBoxMatchingCondition.Text = "Account Matching Conditions"
                    matchingConditionsSingleMatch.SfdcObject = "Account"
                    matchingConditionsSingleMatch.MatchFieldName = "AccountField"
                    matchingConditionsSingleMatch.MatchFieldNameCaption = "Account Field"
                    lblLabelObjectName.Text = "Account Match"
                    lblLabelObjectName.ForeColor = Color.Blue

            End Select
            matchingConditionsSingleMatch.SetupControl()
        End Set
    End Property
    Dim _mMatchType As LeadConvertMatchType

    Property MatchName() As String
        Get
            Return txtTextBoxName.Text
        End Get
        Set(ByVal value As String)
            txtTextBoxName.Text = value
        End Set
    End Property
    WriteOnly Property ShowRelationships() As Boolean
        Set(ByVal value As Boolean)
            matchingConditionsSingleMatch.ShowRelationships = value
        End Set
    End Property
    Dim _mValueSelectorOppUsed As Boolean = False
    ''' <summary>
    ''' Each read builds a new LM_SingleMatch, and the mapping is taken with DataSet.Copy, so later
    ''' edits in the grid do not change a store that was already returned.
    ''' </summary>
    Property SingleMatchStore() As DTdataStore.LM_SingleMatch
        Get
            Dim sm As New DTdataStore.LM_SingleMatch
            sm.sfdcObject = _mMatchType
            sm.MatchName = MatchName
            sm.MatchNumber = MatchNumber
            sm.MappingDataSet = matchingConditionsSingleMatch.MappingDataSet.Copy
            ' The radio buttons are checked in order. If neither Last Modified nor Newest is
            ' checked, OldestRecord is stored, even when no button is checked.
            If UiRadioButtonLastModified.Checked Then
                sm.DefaultObjectSelection = LeadConvertDefaultObjectSelection.LastModifiedRecord
            ElseIf UiRadioButtonNewestRecord.Checked Then
                sm.DefaultObjectSelection = LeadConvertDefaultObjectSelection.NewestRecord
            Else
                sm.DefaultObjectSelection = LeadConvertDefaultObjectSelection.OldestRecord
            End If
            sm.ActiveOwner = uICheckBoxSelectActiveOwner.Checked
            sm.LeadSettingsData = leadSettings1.oi

            Return sm
        End Get
        Set(ByVal value As DTdataStore.LM_SingleMatch)

            ' This writes the backing field and not MatchType, so leadSettings1.MatchType and
            ' ShowContactOwnerRadioButtons are not set on this path.
            _mMatchType = value.sfdcObject


            ' Setting MatchName raises the text box's TextChanged, and its prefix rule uses
            ' MatchNumber before the next line updates it. On a new control MatchNumber is still
            ' 0, so no prefix is added here.
            MatchName = value.MatchName
            MatchNumber = value.MatchNumber

            matchingConditionsSingleMatch.ShowMatchBlank = True
            matchingConditionsSingleMatch.FromObject = "Lead"
            matchingConditionsSingleMatch.ShowFromObjectField = True
            matchingConditionsSingleMatch.FromObjectFieldCaption = "Lead Field"
            matchingConditionsSingleMatch.FromObjectField = "LeadField"
            matchingConditionsSingleMatch.MatchDataTableName = "Mapping"

            Select Case value.DefaultObjectSelection
                Case LeadConvertDefaultObjectSelection.LastModifiedRecord
                    UiRadioButtonLastModified.Checked = True
                Case LeadConvertDefaultObjectSelection.NewestRecord
                    UiRadioButtonNewestRecord.Checked = True
                Case LeadConvertDefaultObjectSelection.OldestRecord
                    uIRadioButtonSelectOldest.Checked = True
            End Select
            uICheckBoxSelectActiveOwner.Checked = value.ActiveOwner
            Select Case value.sfdcObject
                Case LeadConvertMatchType.contactMatch
                    uIGroupBoxMatchingCondition.Text = "Contact Matching Conditions"
                    matchingConditionsSingleMatch.SfdcObject = "Contact"
                    matchingConditionsSingleMatch.MatchFieldName = "ContactField"
                    matchingConditionsSingleMatch.MatchFieldNameCaption = "Contact Field"
                    leadSettings1.ShowContactOwnership = False
                    lblLabelObjectName.Text = "Contact Match"
                    lblLabelObjectName.ForeColor = Color.Purple
                Case LeadConvertMatchType.accountMatch
                    uIGroupBoxMatchingCondition.Text = "Account Matching Conditions"
                    matchingConditionsSingleMatch.SfdcObject = "Account"
                    matchingConditionsSingleMatch.MatchFieldName = "AccountField"
                    matchingConditionsSingleMatch.MatchFieldNameCaption = "Account Field"
                    lblLabelObjectName.Text = "Account Match"
                    lblLabelObjectName.ForeColor = Color.Blue

            End Select
            matchingConditionsSingleMatch.SetupControl()
            ' The mapping is loaded only after SetupControl has set up the conditions control for
            ' the chosen object.
            matchingConditionsSingleMatch.MappingDataSet = value.MappingDataSet

            ' Lead settings are restored last, after the match type and conditions.
            leadSettings1.oi = value.LeadSettingsData
        End Set
    End Property
    Dim _mMatchNumber As Int32
    ''' <summary>
    ''' This list is cleared and refilled by each CheckForValidData call, and the clone handler
    ''' reads it to build its error message.
    ''' </summary>
    Public SingleMatchErrorArrayList As New ArrayList


    ''' <summary>
    ''' Adds a message when the Mapping table has no rows, then appends the current error lists of
    ''' both child controls. Returns True only when the combined list is empty.
    ''' </summary>
    Public Function CheckForValidData() As Boolean
        SingleMatchErrorArrayList.Clear()
        If matchingConditionsSingleMatch.MappingDataSet.Tables("Mapping").Rows.Count.Equals(0) Then
            SingleMatchErrorArrayList.Add("No mapping conditions are provided")
        End If
        SingleMatchErrorArrayList.AddRange(matchingConditionsSingleMatch.MatchingConditionsErrorArrayList)

        SingleMatchErrorArrayList.AddRange(leadSettings1.LeadSettingsErrorArrayList)

        Return SingleMatchErrorArrayList.Count.Equals(0)
    End Function

    Private Sub UiButtonMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonMoveUp.Click
        ' This assumes Parent is a UITabPage; otherwise CType throws InvalidCastException. The
        ' page is selected again after the move so it stays in view.
        Dim tabPage As Janus.Windows.UI.Tab.UITabPage = CType(Parent, Janus.Windows.UI.Tab.UITabPage)
        Dim tabControl As Janus.Windows.UI.Tab.UITab = tabPage.TabControl
        moveTab(tabControl, tabPage.Index, -1)
        tabControl.SelectedTab = tabPage
    End Sub

    Private Sub UiButtonMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonMoveDown.Click
        Dim tabPage As Janus.Windows.UI.Tab.UITabPage = CType(Parent, Janus.Windows.UI.Tab.UITabPage)
        Dim tabControl As Janus.Windows.UI.Tab.UITab = tabPage.TabControl
        moveTab(tabControl, tabPage.Index, 1)
        tabControl.SelectedTab = tabPage
    End Sub

    ''' <summary>
    ''' The target is TabIndex + Amount. The bound check excludes the last index, so with 4 pages
    ''' the only valid targets are 0 to 2: moving index 2 down gives 3, which is rejected. The page
    ''' at the target must also have the same MatchType, so a step can only trade places with a
    ''' neighbour of its own type.
    ''' </summary>
    Public Sub moveTab(ByRef TabObj As Janus.Windows.UI.Tab.UITab, ByVal TabIndex As Int32, Optional ByVal Amount As Int32 = 1)
        'Find the correct tab page
        Dim NewTabPosition As Int32 = TabIndex + Amount
        If NewTabPosition < 0 Or NewTabPosition >= TabObj.TabPages.Count - 1 Then
            MsgBox("Invalid tab location")
            Exit Sub
        End If
        Dim ThisTab As Janus.Windows.UI.Tab.UITabPage
        If Not MatchType.Equals(FindMatchType(TabObj, NewTabPosition)) Then
            MsgBox("Invalid tab location.  Contact matches must always preceed Account matches")
            Exit Sub
        End If
        ' Removing the page and then inserting it at the target works for a move of one in either
        ' direction. With pages A B C D, moving B down removes it to give A C D, and inserting at
        ' 2 gives A C B D.
        ThisTab = TabObj.TabPages(TabIndex)
        'Remove the selected tab from the collection
        TabObj.TabPages.RemoveAt(TabIndex)
        'Insert the selected tab at the new location
        TabObj.TabPages.Insert(NewTabPosition, ThisTab)

        'Notify parent that the tab was moved
        hst_snMain.leadConverstionCtl1.ReNumberTabs()
        ' TabMoved is raised only after the parent has renumbered the tabs.
        RaiseEvent TabMoved()

    End Sub

    Private Function FindMatchType(ByRef TabObj As Janus.Windows.UI.Tab.UITab, ByVal checkIdx As Int32) As LeadConvertMatchType

        ' This assumes the page's first control is a SingleMatch; otherwise the cast throws.
        Return CType(TabObj.TabPages(checkIdx).Controls(0), SingleMatch).MatchType
    End Function

    Private Sub EditBoxName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTextBoxName.TextChanged
        ' This keeps the "Match N: " prefix. With MatchNumber 3, typing "Foo" becomes "Match 3:
        ' Foo", and a trailing space deleted from "Match 3: " is put back. Setting Text here
        ' raises TextChanged again, but the new text already has the prefix, so it stops after one
        ' more pass.
        If MatchNumber > 0 Then
            If Not txtTextBoxName.Text.StartsWith("Match " & MatchNumber.ToString & ": ") Then
                If txtTextBoxName.Text.Equals("Match " & MatchNumber.ToString & ":") Then
                    txtTextBoxName.Text = "Match " & MatchNumber.ToString & ": "

                Else
                    txtTextBoxName.Text = "Match " & MatchNumber.ToString & ": " & txtTextBoxName.Text

                End If
                ' The caret moves to the end so typing continues after the added prefix.
                txtTextBoxName.Select(txtTextBoxName.Text.Length, 0)
            End If
        End If
        Try
            ' The tab caption follows the name. When Parent is not a tab page or is Nothing, the
            ' exception is swallowed.
            CType(Parent, Janus.Windows.UI.Tab.UITabPage).Text = MatchName
        Catch ex As Exception
            'might be using a clone
        End Try

    End Sub

    Private Sub UiButtonDeleteTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonDeleteTab.Click
        Dim tabPage As Janus.Windows.UI.Tab.UITabPage = CType(Parent, Janus.Windows.UI.Tab.UITabPage)
        Dim tabControl As Janus.Windows.UI.Tab.UITab = tabPage.TabControl
        ' The tab count is taken from the current user control through StartupGlobals, while
        ' renumbering goes through hst_snMain.leadConverstionCtl1.
        Dim currentMatch As LeadConverstionCtl = CType(StartupGlobals.DTGlobalPrims.CurrentUserControl, LeadConverstionCtl)

        ' The page is removed straight away, with no prompt for confirmation.
        tabControl.TabPages.RemoveAt(tabPage.Index)
        'Renumber all other tabs
        hst_snMain.leadConverstionCtl1.ReNumberTabs()
        currentMatch.CurrentMatchTabCount -= 1
    End Sub

    Private Sub UiButtonCloneTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonCloneTab.Click
        Dim tabPage As Janus.Windows.UI.Tab.UITabPage = CType(Parent, Janus.Windows.UI.Tab.UITabPage)
        Dim tabControl As Janus.Windows.UI.Tab.UITab = tabPage.TabControl

        ' The snapshot is taken before validation, and the clone uses this copy, not the live
        ' grid.
        Dim newMatch As DTdataStore.LM_SingleMatch = SingleMatchStore
        If Not CheckForValidData() Then
            Dim ErrMsg As String = "Unable to clone step" & vbCrLf & vbCrLf & "Error(s): " & vbCrLf & vbCrLf
            ' All collected errors are joined one per line into a single message box.
            For Each strMsg As String In SingleMatchErrorArrayList
                ErrMsg = ErrMsg & strMsg & vbCrLf
            Next

            MsgBox(ErrMsg)
            Exit Sub
        End If
        ' This check looks at the first table of the copied mapping set, while CheckForValidData
        ' checks the table named Mapping.
        If newMatch.MappingDataSet.Tables(0).Rows.Count = 0 Then
            MsgBox("Unable to clone step" & vbCrLf & vbCrLf & "Error on matching step [" & newMatch.MatchName & "] You must have at least one condition")
            Exit Sub
        End If
        hst_snMain.leadConverstionCtl1.CurrentMatchTabCount += 1
        ' The count is increased first, so the new group gets the next number. The clone starts
        ' from the copied store, and its name is then set to mark which match it came from.
        hst_snMain.leadConverstionCtl1.AddGroup(hst_snMain.leadConverstionCtl1.CurrentMatchTabCount, newMatch.sfdcObject, newMatch, True).MatchName = " [Match " & newMatch.MatchNumber & " Clone]"
    End Sub

    Private Sub lblLabelMatchNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    Private Sub HelpIcon2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpIcon2.Load

    End Sub
End Class

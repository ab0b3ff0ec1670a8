' Resets, saves and loads lead-conversion scenarios, validates the settings on each of the three
' screens, and manages the tab pages that hold the Contact and Account matching steps. Saving and
' loading go through a DTdataStore.LM_LeadConvert, built by GetScenario or returned by
' LoadScenario. Check_ScenarioChange compares the XML of the live settings with the stored
' scenario. Each matching step is a SingleMatch on its own tab page, and the last page is never
' read as a step, so every loop over tab pages here stops one page short of the end. AddGroup
' keeps new Contact steps ahead of Account steps and copies settings from the nearest earlier step
' of the same type, while the radio handlers enable or clear the where-condition controls and can
' remove a whole type of step.
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text
Imports Janus.Windows.GridEX

Partial Public Class LeadConverstionCtl
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Returns every screen to its empty state. keepFileSelectionData leaves the loaded data file
    ''' and its two field combos alone, and keepDupeBlockerSelectionData leaves the DupeBlocker
    ''' checks and text alone. The lead source is reset to whereCondition only when neither flag is
    ''' set, so a caller that keeps either selection also keeps its current source.
    ''' </summary>
    Private Sub ClearScenario(Optional ByVal keepFileSelectionData As Boolean = False, Optional ByVal keepDupeBlockerSelectionData As Boolean = False)
        Dim sw As New Text.StringBuilder
        Dim stw As New Stopwatch
        stw.Start()
        selectCampaignComboLead.uIComboBoxUser.SelectedValue = ""
        Me.uICheckBoxLimitByCampaignStatus.Checked = False
        Me.uIComboBoxLeadCampaignStatus.SelectedValue = ""
        Me.whereCondLeads.wc_ResetWhere()
        ' When this changes the radio state, it fires uIRadioButtonLeadUseAll_CheckedChanged,
        ' which disables the lead condition control and clears its criteria.
        Me.uIRadioButtonLeadUseAll.Checked = True
        sw.AppendLine(stw.ElapsedMilliseconds & ",Setting values")
        If Not keepFileSelectionData Then
            Me.dataFileLoader2008FromFile.Clear()
            ' These placeholder texts are what Check_Screen1Data and Check_FromFileData detect, by
            ' their lowercase "select " prefix, as meaning no field has been chosen.
            UiComboBoxLeadIDField.Text = "Select Lead Id Field"
            UiComboBoxMatchingField.Text = "Select Matching Id Field"
            sw.AppendLine(stw.ElapsedMilliseconds & ",Keeping files select data")
        End If
        If Not keepDupeBlockerSelectionData Then
            Me.checkListBoxDT_DupeBlocker.ClearChecks()
            Me.TextBoxDupeBlocker.Text = ""
            sw.AppendLine(stw.ElapsedMilliseconds & ",Keeping db selection data")
        End If
        Me.WhereCondContacts.wc_ResetWhere()
        Me.WhereCondAccounts.wc_ResetWhere()
        ' Use All is restored for Contacts and Accounts after their conditions are reset, so their
        ' handlers leave both condition controls disabled.
        Me.UiRadioButtonContactUseAll.Checked = True
        UiRadioButtonAccountUseAll.Checked = True

        sw.AppendLine(stw.ElapsedMilliseconds & ",resetting where conditions")

        Me.TextBoxShortScenarioDescription.Text = ""
        If Not keepFileSelectionData And Not keepDupeBlockerSelectionData Then
            LeadsToCompare = LeadRecordSource.whereCondition
            sw.AppendLine(stw.ElapsedMilliseconds & ",setting leads to compare")
        End If

        ' Each field selection is emptied, then bound again to its object name and set up, so each
        ' list is rebuilt for its object after the clear.
        FieldSelectionLead.Clear()
        fieldSelectionAccounts.Clear()
        fieldSelectionContacts.Clear()

        sw.AppendLine(stw.ElapsedMilliseconds & ",clearing field selections")

        FieldSelectionLead.FieldObject = "Lead"
        FieldSelectionLead.SetupControl()
        fieldSelectionContacts.FieldObject = "Contact"
        fieldSelectionContacts.SetupControl()
        fieldSelectionAccounts.FieldObject = "Account"
        fieldSelectionAccounts.SetupControl()


        sw.AppendLine(stw.ElapsedMilliseconds & ",Setting up field selections")

        ' Removing every match tab and zeroing the counter means the next added step is numbered
        ' 1, because both add buttons increment CurrentMatchTabCount before calling AddGroup.
        Me.UiTabMatch.TabPages.Clear()
        CurrentMatchTabCount = 0

        ' This is called with Nothing after the tabs are cleared, so the final match condition is
        ' loaded without any stored scenario data.
        LoadFinalMatchCondition(Nothing)
        sw.AppendLine(stw.ElapsedMilliseconds & ",Load final condition")

        ' The result grid loses its tables, layouts, bindings and structure, so no columns from
        ' the previous scenario remain.
        Me.gridEXLeadConvert.Tables.Clear()
        Me.gridEXLeadConvert.Layouts.Clear()
        Me.gridEXLeadConvert.DataBindings.Clear()
        Me.gridEXLeadConvert.ClearStructure()
        sw.AppendLine(stw.ElapsedMilliseconds & ",Clearing screen 3")
        ' The check button is put back into its Check All state, with the menu key matching the
        ' button text.
        UiContextMenuCheckMatches.Key = "commandcheckall"
        Me.UiButtonCheckItems.Text = "Check All"

        ' The scenario file name is forgotten before the page is set back to 1 and nextPrevAsync
        ' is called with 0, the same sequence the load button uses.
        Me.CurrentScenarioFile = ""
        hst_snMain.ShowFormTxt()

        CurrentPage = 1
        nextPrevAsync(0)
        sw.AppendLine(stw.ElapsedMilliseconds & ",Done")
        stw.Stop()
    End Sub

    ''' <summary>
    ''' Builds the scenario from the screens with GetScenario and refuses to save when it reports
    ''' errors, listing each message from ErrorArray. The save dialog starts beside the command-line
    ''' scenario file in LoadOnly mode and in the lead reassign scenario folder otherwise. The file
    ''' is written only when the dialog returns OK, and a False from SerializeToFile shows a
    ''' message.
    ''' </summary>
    Private Sub SaveScenario()
        Dim dts As New DTdataStore
        Dim lp As DTdataStore.LM_LeadConvert = Me.GetScenario
        If lp.HasErrors Then
            Dim sb As New Text.StringBuilder
            For Each es As String In lp.ErrorArray
                sb.AppendLine(es)
            Next
            MsgBox("Cannot save scenario due to errors: " & vbCrLf & vbCrLf & sb.ToString)
            Return
        End If
        ' In LoadOnly mode the suggested name comes from the CurrentScenarioFile property;
        ' otherwise it comes from the _mCurrentScenarioFile field.
        If DTGlobalPrims.commandLineParse.LoadOnly Then
            SaveFileScenario.InitialDirectory = System.IO.Path.GetDirectoryName(DTGlobalPrims.commandLineParse.ScenarioFile)
            SaveFileScenario.FileName = System.IO.Path.GetFileNameWithoutExtension(CurrentScenarioFile)
        Else
            SaveFileScenario.InitialDirectory = DTGlobalFiles.baseDirLeadReassignScenario(False)
            SaveFileScenario.FileName = IO.Path.GetFileNameWithoutExtension(_mCurrentScenarioFile)
        End If
        If SaveFileScenario.ShowDialog = DialogResult.OK Then

            If Not dts.SerializeToFile(lp, SaveFileScenario.FileName, lp.GetType()) Then
                MsgBox("Could not save scenarios", vbInformation, "Error saving scenario")
            End If

        End If
    End Sub


    ''' <summary>
    ''' Serves both the Load and Run buttons and tells them apart, after loading, by the sender's
    ''' lowercased Name. LoadScenario is first called with False, and any status other than ok or
    ''' fieldError shows a message and stops. On fieldError the user may accept removing the missing
    ''' fields; the file is then loaded again with True and the first page is shown. This path
    ''' returns before RunCurrentScenario, even when the Run button was pressed.
    ''' </summary>
    Private Sub UiButtonLoadScenario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        UiButtonLoadScenario.Click, UiButtonRunScenario.Click
        Try
            Dim tb As Janus.Windows.EditControls.UIButton = CType(sender, Janus.Windows.EditControls.UIButton)
            OpenFileScenario.InitialDirectory = DTGlobalFiles.baseDirLeadReassignScenario(False)
            ' Clearing the name means the dialog opens without a preselected file each time.
            OpenFileScenario.FileName = ""
            If OpenFileScenario.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim lp As DTdataStore.LM_LeadConvert = LoadScenario(OpenFileScenario.FileName, False)

                Select Case lp.loadStatus

                    Case Is = LeadConvertScenarioLoadStatus.fileNotFound
                        MsgBox(lp.ErrorArray(0), MsgBoxStyle.Information, "File not found")
                        Exit Sub
                    Case Is = LeadConvertScenarioLoadStatus.catchError
                        MsgBox("Error loading scenario", MsgBoxStyle.Information)
                        Exit Sub
                    Case Is = LeadConvertScenarioLoadStatus.fieldError
                        If MsgBox("The scenario has the following field errors: " & vbCrLf & vbCrLf & lp.ErrorArrayAsString & vbCrLf & vbCrLf _
                                    & "Remove non existant fields and continue loading scenario?", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
                            Exit Sub
                        Else
                            Me.LoadScenario(OpenFileScenario.FileName, True)
                            CurrentPage = 1
                            nextPrevAsync(0)
                            Exit Sub
                        End If
                    Case Is = LeadConvertScenarioLoadStatus.dataFileError
                        MsgBox("Error loading external data: " & vbCrLf & vbCrLf & lp.ErrorArrayAsString, MsgBoxStyle.Information)
                        Exit Sub
                    Case Is = LeadConvertScenarioLoadStatus.dupeBlockerScenarioMissing
                        MsgBox("Error loading scenario: " & vbCrLf & vbCrLf & lp.ErrorArrayAsString, MsgBoxStyle.Information)
                        Exit Sub
                    ' ok falls through to the button check below; any status not listed here
                    ' returns without a message.
                    Case Is = LeadConvertScenarioLoadStatus.ok
                    Case Else
                        Exit Sub
                End Select
                If tb.Name.ToLower.Equals("uibuttonloadscenario") Then
                    CurrentPage = 1
                    nextPrevAsync(0)
                Else
                    Me.RunCurrentScenario()
                End If
            End If
        Catch ex As Exception
            ' Any exception is shown to the user with its message and stack trace instead of being
            ' passed up.
            MsgBox("Load click: " & ex.Message & vbCrLf & vbCrLf & ex.StackTrace)
        End Try
    End Sub


    Private Sub UiButtonSaveScenario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        UiButtonSaveScenario.Click
        SaveScenario()
    End Sub

    Private Sub UiButtonClearScenario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        UiButtonClearScenario.Click
        ClearScenario(False, False)
    End Sub

    ''' <summary>
    ''' Validates the lead source screen, writes the first problem found into errorString and
    ''' returns False at once; errorString is empty whenever True is returned. Each lead source has
    ''' its own rule. Unless leads come from a file, the Account and Contact conditions are also
    ''' checked for empty criteria and, under UseBulk, for related fields.
    ''' </summary>
    Private Function Check_Screen1Data(ByRef errorString As String) As Boolean
        errorString = ""
        Select Case LeadsToCompare
            Case Is = LeadRecordSource.byCampaign
                ' A campaign source needs a selected value, and only Nothing is rejected here.
                If IsNothing(selectCampaignComboLead.uIComboBoxUser.SelectedValue) Then
                    errorString = "You must select a campaign"
                    Return False
                End If
            Case Is = LeadRecordSource.whereCondition
                ' A condition with no rows in its WhereCond table would leave nothing to filter
                ' on.
                If (UiRadioButtonLeadUseConditions.Checked) AndAlso whereCondLeads.wc_WhereDataSet.Tables("WhereCond").Rows.Count <= 0 Then
                    errorString = "You are using a condition for Leads to compare but have no criteria"
                    Return False
                ElseIf UseBulk And Not Me.whereCondLeads.wc_OkForBulk Then
                    errorString = "You are using related fields in your Lead condition and that is not permitted for Bulk download"
                    Return False
                End If
            Case Is = LeadRecordSource.fromFile
                With Me.dataFileLoader2008FromFile
                    ' A zero-length DataImportTable name means no table is chosen in the loader,
                    ' and it is tested before CheckIfDataLoaded.
                    If .DataImportTable.Length <= 0 Then
                        errorString = "Data source not loaded"
                        Return False
                    End If
                    If Not .CheckIfDataLoaded Then
                        errorString = "Data source not loaded"
                        Return False
                    End If
                    ' The combo still showing its placeholder, such as "Select Lead Id Field" from
                    ' ClearScenario, counts as no field chosen.
                    If Me.UiComboBoxLeadIDField.Text.ToLower.StartsWith("select ") Then
                        errorString = "No Lead field selected for input data source"
                        Return False
                    End If
                    Dim strError As String = ""
                    If Not Check_FromFileData(strError) Then
                        errorString = strError
                        Return False
                    End If
                End With
            Case Is = LeadRecordSource.fromDupeBlocker
                ' Both no checked item and a checked item with an empty value count as no
                ' DupeBlocker scenario.
                If Me.checkListBoxDT_DupeBlocker.ItemsChecked = False Then
                    errorString = "No DupeBlocker Sceanrio selected"
                    Return False
                ElseIf Me.checkListBoxDT_DupeBlocker.FirstCheckedItemValue.ToString.Length.Equals(0) Then
                    errorString = "No DupeBlocker Scenario selected"
                    Return False
                End If
        End Select
        ' A file source is exempt from the Account and Contact condition checks below.
        If Not LeadsToCompare.Equals(LeadRecordSource.FromFile) Then
            If (UiRadioButtonAccountUseConditions.Checked) AndAlso WhereCondAccounts.wc_WhereDataSet.Tables("WhereCond").Rows.Count <= 0 Then
                errorString = "You are using a condition for Accounts to compare but have no criteria"
                Return False
            ElseIf (UiRadioButtonContactUseConditions.Checked) AndAlso WhereCondContacts.wc_WhereDataSet.Tables("WhereCond").Rows.Count <= 0 Then
                errorString = "You are using a condition for Contacts to compare but have no criteria"
                Return False
            ElseIf UseBulk And Not Me.WhereCondContacts.wc_OkForBulk Then
                errorString = "You are using related fields in your Contact condition and that is not permitted for Bulk download"
                Return False
            ElseIf UseBulk And Not Me.WhereCondAccounts.wc_OkForBulk Then
                errorString = "You are using related fields in your Account condition and that is not permitted for Bulk download"
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Checks the loaded file's rows. Every value in the chosen lead column must start with 00Q, in
    ''' any case, and must be 15 or 18 characters long. If a matching field is chosen, the first
    ''' row's value fixes one object prefix for the whole file: that three-character prefix must be
    ''' one of the two accepted values, and every row must start with it and have a valid length.
    ''' The first failure sets errorString and returns False.
    ''' </summary>
    Private Function Check_FromFileData(ByRef errorString As String) As Boolean


        Dim LeadFileField As String = Me.UiComboBoxLeadIDField.Text

        For Each inputFileRow As DataRow In Me.dataFileLoader2008FromFile.DataImportDataSet.Tables(Me.dataFileLoader2008FromFile.DataImportTable).Rows
            ' ToLower makes the 00Q test case-insensitive. For example, a 15-character value
            ' starting 00Q passes both tests, while a 16-character one passes this test and fails
            ' the length test.
            If Not inputFileRow.Item(LeadFileField).ToString.ToLower.StartsWith("00q") Then
                errorString = "This file contains Object Id's that are not Leads.  Lead Id's all start with [00Q] and are 15 or 18 characters long"
                Return False
            ElseIf Not (inputFileRow.Item(LeadFileField).ToString.Length.Equals(15) Or inputFileRow.Item(LeadFileField).ToString.Length.Equals(18)) Then
                errorString = "This file contains invalid Object Id's.  Salesforce Object Id's should be 15 or 18 characters long"
                Return False
            End If
        Next
        ' The matching field is optional: a placeholder in the matching combo ends the check
        ' successfully once the lead column has passed.
        If UiComboBoxMatchingField.Text.ToLower.StartsWith("select ") Then
            Return True
        End If
        Dim ContactField As String = UiComboBoxMatchingField.Text
        ' Only the first row is read here; its prefix becomes the reference for the loops below.
        Dim FieldFirstRecordValue As String = util.DbVarAsString(Me.dataFileLoader2008FromFile.DataImportDataSet.Tables(Me.dataFileLoader2008FromFile.DataImportTable).Rows(0).Item(ContactField))
        If Not (FieldFirstRecordValue.Length.Equals(15) Or FieldFirstRecordValue.Length.Equals(18)) Then
            errorString = "Invalid Match ID - Must be 15 or 18 characters in length"
            Return False
        End If
        FieldFirstRecordValue = FieldFirstRecordValue.Substring(0, 3)
        ' The prefix is stored before the accepted-value test that follows.
        _mInputFileObjectPrefix = FieldFirstRecordValue
        If Not FieldFirstRecordValue.Equals("001") And Not FieldFirstRecordValue.Equals("003") Then
            errorString = "This file does not contain all Contact or all Account Id's"
            Return False
        End If
        For Each inputFileRow As DataRow In Me.dataFileLoader2008FromFile.DataImportDataSet.Tables(Me.dataFileLoader2008FromFile.DataImportTable).Rows
            ' Unlike the lead test, this prefix comparison is case-sensitive. For example, a first
            ' row starting 003 rejects any later row starting 001.
            If Not inputFileRow.Item(ContactField).ToString.StartsWith(FieldFirstRecordValue) Then
                errorString = "This file contains both Contact and Account Id's.  You can only load a file with one type of matching object"
                Return False
            End If
        Next
        ' The length rule is checked for every row of the matching column, not only the first.
        For Each inputFileRow As DataRow In Me.dataFileLoader2008FromFile.DataImportDataSet.Tables(Me.dataFileLoader2008FromFile.DataImportTable).Rows
            If Not (inputFileRow.Item(ContactField).ToString.Length.Equals(15) Or inputFileRow.Item(ContactField).ToString.Length.Equals(18)) Then
                errorString = "This file contains invalid Object Id's.  Salesforce Object Id's should be 15 or 18 characters long"
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Requires at least one output field for Leads, and for Contacts and Accounts only when that
    ''' object is being compared; the first empty list sets errorString.
    ''' </summary>
    Private Function Check_Screen2Data(ByRef errorString As String) As Boolean
        If Me.FieldSelectionLead.FieldSelectFieldCount.Equals(0) Then
            errorString = "You must select at least one Lead field to display on the final output grid"
            Return False
        End If
        If Me.CompareContacts Then
            If Me.fieldSelectionContacts.FieldSelectFieldCount.Equals(0) Then
                errorString = "You must select at least one Contact field to display on the final output grid"
                Return False
            End If
        End If
        If Me.CompareAccounts Then
            If Me.fieldSelectionAccounts.FieldSelectFieldCount.Equals(0) Then
                errorString = "You must select at least one Account field to display on the final output grid"
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Serializes both the live settings from GetScenario and the stored _mCurrentScenario to XML
    ''' strings and compares them character for character. Returns True when they match or when no
    ''' scenario is stored, and False when any serialized value differs.
    ''' </summary>
    Private Function Check_ScenarioChange() As Boolean
        If IsNothing(_mCurrentScenario) Then Return True
        Dim sw As New StringWriter
        Dim xs As New XmlSerializer(GetType(DTdataStore.LM_LeadConvert))
        Dim sw1 As New StringWriter
        Dim xs1 As New XmlSerializer(GetType(DTdataStore.LM_LeadConvert))
        xs.Serialize(sw, GetScenario)
        xs1.Serialize(sw1, _mCurrentScenario)
        If sw.ToString.Equals(sw1.ToString) Then Return True
        Return False

    End Function
    ''' <summary>
    ''' Validates the matching screen. Messages are appended to errorString, so any text the caller
    ''' passed in stays in front of them. Final match errors are reported first. Then, when step
    ''' tabs exist, each SingleMatch is checked, and the first one with errors stops the check after
    ''' all of its messages are added. File and DupeBlocker sources do not need matching steps, but
    ''' every source needs either a compared object or a final match action other than doing
    ''' nothing.
    ''' </summary>
    Public Function Check_Screen3Data(ByRef errorString As String) As Boolean

        ' CheckForValidData fills FinalMatchErrorArrayList, which is read right after; the step
        ' loop below follows the same pattern.
        FinalMatch.CheckForValidData()
        Dim ae As ArrayList = FinalMatch.FinalMatchErrorArrayList
        If ae.Count > 0 Then
            For Each s As String In ae
                errorString = errorString & "Final Match error: " & s & vbCrLf
            Next
            Return False

        ElseIf Not (LeadsToCompare.Equals(LeadRecordSource.FromFile) Or LeadsToCompare.Equals(LeadRecordSource.fromDupeBlocker)) AndAlso Me.FinalMatch.uIRadioButtonDoNothing.Checked AndAlso Me.UiTabMatch.TabPages.Count = 1 Then
            ' A single tab page means no matching steps exist. That is an error only for a source
            ' other than a file or DupeBlocker, and only when the final match does nothing.
            errorString = "Missing at least one matching condition"
            Return False
        End If
        ' More than one page means at least one step tab exists besides the last page.
        If Me.UiTabMatch.TabPages.Count > 1 Then
            For Each smb As SingleMatch In SingleMatches
                smb.CheckForValidData()
                ae = smb.SingleMatchErrorArrayList
                If ae.Count > 0 Then
                    For Each s As String In ae
                        errorString = errorString & smb.MatchName & " -- " & s & vbCrLf
                    Next
                    Return False
                End If
            Next
        End If
        ' And and AndAlso share one precedence level and are evaluated left to right, so every
        ' part of this test must hold for the error.
        If Not LeadsToCompare.Equals(LeadRecordSource.FromFile) And Not LeadsToCompare.Equals(LeadRecordSource.fromDupeBlocker) AndAlso Me.CompareContacts And Not Me.ContactMatchesUsed Then
            errorString = "You are comparing Contacts but have no Contact matching steps"
            Return False
        ElseIf Not LeadsToCompare.Equals(LeadRecordSource.FromFile) And Not LeadsToCompare.Equals(LeadRecordSource.fromDupeBlocker) AndAlso Me.CompareAccounts And Not Me.AccountMatchesUsed Then
            errorString = "You are comparing Accounts but have no Account matching steps"
            Return False
        ElseIf Not Me.CompareAccounts And Not Me.CompareContacts And Me.FinalMatch.uIRadioButtonDoNothing.Checked Then
            errorString = "You are not comparing to Accounts or Contacts and have selected to do nothing in the Final Match"
            Return False
        End If
        Return True
    End Function

    Private Sub UiButtonAddContactMatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        UiButtonAddContactMatch.Click
        ' The counter is incremented first, so the new step's number and its tab key both use the
        ' new value.
        Me.CurrentMatchTabCount += +1
        Me.AddGroup(Me.CurrentMatchTabCount, LeadConvertMatchType.contactMatch, Nothing, False)
    End Sub

    Private Sub UiButtonAddAccountMatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        UiButtonAddAccountMatch.Click
        Me.CurrentMatchTabCount += +1
        Me.AddGroup(Me.CurrentMatchTabCount, LeadConvertMatchType.accountMatch, Nothing, False)
    End Sub


    ''' <summary>
    ''' Creates a SingleMatch step on a new tab page and returns it. A new or cloned Contact step
    ''' goes right after the last Contact tab, and a new Contact step goes first when no Contact tab
    ''' exists; in both cases the tabs are renumbered. Every other step goes just before the last
    ''' page. For example, with pages [Contact 1, Account 2, last], a new Contact step lands at
    ''' index 1 and a new Account step at index 2.
    ''' </summary>
    Public Function AddGroup(ByVal gNumber As Integer, ByVal matchType As LeadConvertMatchType, Optional ByVal MatchingStep As DTdataStore.LM_SingleMatch = Nothing,
                           Optional ByVal isClone As Boolean = False) As SingleMatch
        Dim reNumber As Boolean = False
        Dim previousMatch As SingleMatch = Nothing
        ' Settings are inherited only for steps built from scratch; a step given a MatchingStep
        ' gets it through SingleMatchStore instead.
        If IsNothing(MatchingStep) Then
            previousMatch = previousMatchStep(matchType)
        End If
        Dim newTab As New Janus.Windows.UI.Tab.UITabPage
        ' The tab key is built from the step number, for example match3 for gNumber 3.
        newTab.Key = "match" & gNumber
        newTab.StateStyles.SelectedFormatStyle.BackColor = Color.Gold


        If matchType.Equals(LeadConvertMatchType.contactMatch) AndAlso (isClone Or IsNothing(MatchingStep)) AndAlso LastContactStep() >= 0 Then
            Me.UiTabMatch.TabPages.Insert(LastContactStep() + 1, newTab)
            reNumber = True
        ElseIf matchType.Equals(LeadConvertMatchType.contactMatch) AndAlso IsNothing(MatchingStep) AndAlso LastContactStep() < 0 Then

            Me.UiTabMatch.TabPages.Insert(0, newTab)
            reNumber = True
        Else
            Me.UiTabMatch.TabPages.Insert(Me.UiTabMatch.TabPages.Count - 1, newTab)
        End If
        Dim newMatch As New SingleMatch
        newMatch.MatchType = matchType
        ' Every step gets the same opportunity stage, lead status, task status and task priority
        ' choices held by this control, and its extra task date starts at Today.
        newMatch.leadSettings1.SetOpportunityStage = _mAvailableOppStages
        newMatch.leadSettings1.SetLeadStatus = _mAvailableLeadStatus
        newMatch.leadSettings1.SetTaskStatus = _mAvailableTaskStatus
        newMatch.leadSettings1.SetTaskPriority = _mAvailableTaskPriority
        newMatch.leadSettings1.alvoRixCalControlExtraTask.SetValue = "Today"
        util.setVisualStyleManager(DTGlobalPrims.VisualStyleInformationDT, newMatch)
        util.setHelpIconVisibility(newMatch, DTGlobalPrims.ShowHelpIcons)
        If Not IsNothing(MatchingStep) Then
            newMatch.SingleMatchStore = MatchingStep
        ElseIf matchType.Equals(LeadConvertMatchType.contactMatch) Then
            ' New steps are named from their number and type, such as "Match 2: Contact Match",
            ' and the tab text below is copied from MatchName.
            newMatch.MatchName = "Match " & gNumber.ToString & ": Contact Match"
        Else
            newMatch.MatchName = "Match " & gNumber.ToString & ": Account Match"
        End If

        newMatch.MatchNumber = gNumber
        ' Relationship options are shown only when UseBulk is off.
        newMatch.ShowRelationships = Not UseBulk
        ' Copies the oi value, the active-owner check and the three record-pick radios from the
        ' nearest earlier step of the same type, so a new step starts with the same choices.
        If Not IsNothing(previousMatch) Then
            newMatch.leadSettings1.oi = previousMatch.leadSettings1.oi
            newMatch.uICheckBoxSelectActiveOwner.Checked = previousMatch.uICheckBoxSelectActiveOwner.Checked
            newMatch.UiRadioButtonLastModified.Checked = previousMatch.UiRadioButtonLastModified.Checked
            newMatch.UiRadioButtonNewestRecord.Checked = previousMatch.UiRadioButtonNewestRecord.Checked
            newMatch.uIRadioButtonSelectOldest.Checked = previousMatch.uIRadioButtonSelectOldest.Checked
        End If

        newMatch.Dock = DockStyle.Fill
        newTab.Controls.Add(newMatch)
        newTab.Text = newMatch.MatchName
        Me.UiTabMatch.SelectedTab = newTab
        ' Renumbering runs only after the tab is in place and selected, and only for the Contact
        ' inserts that can shift later tabs.
        If reNumber Then ReNumberTabs()
        AddGroup = newMatch
    End Function

    ''' <summary>
    ''' Returns the index of the last Contact step tab, or -1 if there is none. The scan stops at
    ''' Count - 2, so the last page is never cast to SingleMatch.
    ''' </summary>
    Private Function LastContactStep() As Integer
        Dim lastContactTabNum As Integer = -1
        For tb As Integer = 0 To Me.UiTabMatch.TabPages.Count - 2
            Dim sm As SingleMatch = CType(Me.UiTabMatch.TabPages(tb).Controls(0), SingleMatch)
            If sm.MatchType.Equals(LeadConvertMatchType.contactMatch) Then
                lastContactTabNum = tb
            End If
        Next
        Return lastContactTabNum
    End Function

    ''' <summary>
    ''' Scans step tabs from the end, skipping the last page, and returns the closest SingleMatch of
    ''' the given type. Returns Nothing when there are fewer than two pages or no step matches.
    ''' </summary>
    Private Function previousMatchStep(ByVal MatchType As LeadConvertMatchType) As SingleMatch
        If Me.UiTabMatch.TabPages.Count < 2 Then
            Return Nothing
        End If
        For tb As Integer = Me.UiTabMatch.TabPages.Count - 2 To 0 Step -1
            Dim sm As SingleMatch = CType(Me.UiTabMatch.TabPages(tb).Controls(0), SingleMatch)
            If sm.MatchType.Equals(MatchType) Then
                Return CType(Me.UiTabMatch.TabPages(tb).Controls(0), SingleMatch)
            End If
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Both list buttons open global list editors, passing the shared visual style information.
    ''' </summary>
    Private Sub UiButtonReplaceListEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        UiButtonReplaceListEdit.Click
        DTGlobalFentaLio.EditReplaceList(DTGlobalPrims.VisualStyleInformationDT)
    End Sub

    Private Sub UiButtonNickNameList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        UiButtonNickNameList.Click
        DTGlobalFentaLio.EditNameReplaceList(DTGlobalPrims.VisualStyleInformationDT)
    End Sub

    ''' <summary>
    ''' Handles both lead radios. The condition control is enabled only for Use Conditions, and
    ''' choosing Use All clears any criteria already entered.
    ''' </summary>
    Private Sub uIRadioButtonLeadUseAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        UiRadioButtonLeadUseConditions.CheckedChanged, uIRadioButtonLeadUseAll.CheckedChanged
        Me.whereCondLeads.Enabled = Me.UiRadioButtonLeadUseConditions.Checked
        If uIRadioButtonLeadUseAll.Checked Then
            Me.whereCondLeads.wc_ClearWhereData()
        End If
    End Sub

    ''' <summary>
    ''' Clears the contact criteria when Use All is chosen, then enables the condition control only
    ''' for Use Conditions.
    ''' </summary>
    Private Sub UiRadioButtonContactUseAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        UiRadioButtonContactUseAll.CheckedChanged
        If UiRadioButtonContactUseAll.Checked Then
            Me.WhereCondContacts.wc_ClearWhereData()
        End If
        Me.WhereCondContacts.Enabled = Me.UiRadioButtonContactUseConditions.Checked
    End Sub

    ''' <summary>
    ''' Turning Contacts off while Contact steps exist asks before deleting them. On Yes, the
    ''' Contact tabs are removed and the counter and tab numbers are reset. On No, the previous
    ''' radio is restored from WhereCondContacts.Enabled, which the other handlers keep equal to Use
    ''' Conditions being checked.
    ''' </summary>
    Private Sub UiRadioButtonContactDoNotUse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        UiRadioButtonContactDoNotUse.CheckedChanged
        If UiRadioButtonContactDoNotUse.Checked Then
            Dim oldCheckContactState As Boolean = WhereCondContacts.Enabled
            Dim oldUseAllContact As Boolean = Not oldCheckContactState
            ' The loop runs backwards so each RemoveAt leaves the indices still to be visited
            ' unchanged.
            If Me.ContactMatchesUsed Then
                If MsgBox("This will remove all Contact matching steps.  Continue?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    For tb As Integer = Me.UiTabMatch.TabPages.Count - 2 To 0 Step -1
                        Dim sm As SingleMatch = CType(Me.UiTabMatch.TabPages(tb).Controls(0), SingleMatch)
                        If sm.MatchType.Equals(LeadConvertMatchType.contactMatch) Then
                            Me.UiTabMatch.TabPages.RemoveAt(tb)
                        End If
                    Next
                    ' Count - 1 excludes the last page. For example, 4 pages left after removal
                    ' give a counter of 3, so the next added step is numbered 4.
                    Me.CurrentMatchTabCount = Me.UiTabMatch.TabPages.Count - 1
                    ReNumberTabs()
                    Me.WhereCondContacts.wc_ClearWhereData()
                Else
                    ' Re-checking the old radio fires its own CheckedChanged handler, which sets
                    ' the condition control again.
                    Me.UiRadioButtonContactUseAll.Checked = oldUseAllContact
                    Me.UiRadioButtonContactUseConditions.Checked = oldCheckContactState
                End If
            End If
        End If
        ' This runs on every change, so Do Not Use leaves the condition control disabled.
        Me.WhereCondContacts.Enabled = Me.UiRadioButtonContactUseConditions.Checked
    End Sub

    ''' <summary>
    ''' Same rule as for Contacts: Use All clears the account criteria, and only Use Conditions
    ''' enables the control.
    ''' </summary>
    Private Sub UiRadioButtonAccountUseAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        UiRadioButtonAccountUseAll.CheckedChanged
        If UiRadioButtonAccountUseAll.Checked Then
            Me.WhereCondAccounts.wc_ClearWhereData()
        End If
        Me.WhereCondAccounts.Enabled = Me.UiRadioButtonAccountUseConditions.Checked
    End Sub

    ''' <summary>
    ''' Same flow as the Contact handler, applied to Account steps and the Account condition
    ''' control.
    ''' </summary>
    Private Sub UiRadioButtonAccounttDoNotUse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        UiRadioButtonAccountDoNotUse.CheckedChanged
        If UiRadioButtonAccountDoNotUse.Checked Then
            Dim oldCheckAccountState As Boolean = Me.WhereCondAccounts.Enabled
            Dim oldUseAllAccount As Boolean = Not oldCheckAccountState
            If AccountMatchesUsed Then
                If MsgBox("This will remove all Account matching steps.  Continue?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    For tb As Integer = Me.UiTabMatch.TabPages.Count - 2 To 0 Step -1
                        Dim sm As SingleMatch = CType(Me.UiTabMatch.TabPages(tb).Controls(0), SingleMatch)
                        If sm.MatchType.Equals(LeadConvertMatchType.accountMatch) Then
                            Me.UiTabMatch.TabPages.RemoveAt(tb)
                        End If
                    Next
                    Me.CurrentMatchTabCount = Me.UiTabMatch.TabPages.Count - 1
                    ReNumberTabs()
                    Me.WhereCondAccounts.wc_ClearWhereData()
                Else
                    Me.UiRadioButtonAccountUseAll.Checked = oldUseAllAccount
                    Me.UiRadioButtonAccountUseConditions.Checked = oldCheckAccountState
                End If

            End If
        End If
        Me.WhereCondAccounts.Enabled = Me.UiRadioButtonAccountUseConditions.Checked
    End Sub


    ''' <summary>
    ''' Next and Previous pass +1 and -1 to nextPrevAsync, while clearing and loading a scenario
    ''' pass 0 after setting CurrentPage to 1.
    ''' </summary>
    Private Sub UiButtonNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        UiButtonNext.Click
        nextPrevAsync(1)
    End Sub

    Private Sub UiButtonPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        UiButtonPrev.Click
        nextPrevAsync(-1)
    End Sub

End Class

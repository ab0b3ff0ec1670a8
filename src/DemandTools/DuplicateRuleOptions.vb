' Shows a modal dialog that lets the user choose how to handle a rule, and reports the choice
' through RuleOption, which the caller reads after the form closes. Each action button sets
' RuleOption to one value and closes the form. Saving first asks for a name and confirms before
' replacing an existing rule file. The caller fills in the path and the optional scenario and file
' rule sets before showing the dialog. At load, those sets decide whether the differences button
' appears, and that button opens side-by-side comparison forms.
Imports Janus.Windows.GridEX
Imports Janus.Windows.TaskDialog
Imports DemandTools.DuplicateRuleOptions
Imports System.IO
Imports DemandTools._dtCommon
Public Class DuplicateRuleOptions

    ''' <summary>
    ''' Stays NoInformation when the form closes without a button setting it, such as through the
    ''' title bar.
    ''' </summary>
    Public RuleOption As DTConstants.DuplicateRuleOptionValues = DTConstants.DuplicateRuleOptionValues.NoInformation
    ''' <summary>
    ''' Joined directly with the rule name and extension, so it must end with its own separator;
    ''' "Rules\" and "Leads" give "Rules\Leads.mrXML".
    ''' </summary>
    Public DefaultRulePath As String
    Public RuleExtension As String = ".mrXML"
    Public NewRuleName As String = ""
    Public RulesStoredInScenario As DTdataStore.MasterRules = Nothing
    Public RulesOnFile As DTdataStore.MasterRules = Nothing
    Public FieldRulesStoredInScenario As DTdataStore.MasterFieldRules = Nothing
    Public FieldRulesOnFile As DTdataStore.MasterFieldRules = Nothing

    Public WriteOnly Property VisualStyleInfo As DTGlobals.VisualStyleInformation
        Set(ByVal value As DTGlobals.VisualStyleInformation)
            VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    Public Property WarningTableText As String
        Get
            Return LabelWarning.Text
        End Get
        Set(ByVal value As String)
            LabelWarning.Text = value
            ' The match ignores case, so "Duplicate Field Rule" selects icon 183 and any other
            ' text selects 184.
            If value.ToLower.Contains("field rule") Then
                Me.HelpIcon7.IconIndex = 183
            Else
                Me.HelpIcon7.IconIndex = 184
            End If
        End Set
    End Property


    Public Property FormTitle As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    Private Sub UiButtonSaveRule_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonSaveRule.Click
        ' Cancel and a blank entry both return an empty string, which shows a message and keeps
        ' the dialog open.
        NewRuleName = InputBox("New Rule Name", "New Rule", "", (Me.Location.X + 10), (Me.Location.Y + 20))
        If NewRuleName.Length = 0 Then
            MsgBox("You must provide a rule name")
        Else
            If File.Exists(DefaultRulePath & NewRuleName & RuleExtension) Then
                ' Answering No leaves RuleOption unchanged and the form open, so another name can
                ' be tried.
                If MsgBox("That rule exists.  Overwrite?", MsgBoxStyle.YesNo, "Rule exists") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            Me.RuleOption = DTConstants.DuplicateRuleOptionValues.Save
            Me.Close()
        End If

    End Sub

    Private Sub UiButtonOverWrite_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonOverWrite.Click
        Me.RuleOption = DTConstants.DuplicateRuleOptionValues.Overwrite
        Me.Close()
    End Sub

    Private Sub UiButtonIgnore_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonIgnore.Click
        Me.RuleOption = DTConstants.DuplicateRuleOptionValues.Ignore
        Me.Close()
    End Sub

    Private Sub DuplicateRuleOptions_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        util.setHelpIconVisibility(Me, DTGlobalPrims.ShowHelpIcons)
        ' AndAlso binds tighter than Or, so the button appears when either the record rule pair or
        ' the field rule pair is fully present.
        If Not IsNothing(RulesStoredInScenario) AndAlso Not IsNothing(RulesOnFile) Or
            Not IsNothing(FieldRulesStoredInScenario) AndAlso Not IsNothing(FieldRulesOnFile) Then
            UiButtonRuleDifferences.Visible = True
        End If
    End Sub

    Private Sub UiButtonRuleDifferences_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonRuleDifferences.Click
        ' Each comparison opens on its own condition, so both can appear one after the other.
        If Not IsNothing(RulesOnFile) Then
            Dim frmShow As New ShowExistingRules
            util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, frmShow, frmShow.officeFormAdornerDT)
            frmShow.LeftText = "Rule loaded in scenario" & vbCrLf & vbCrLf & RulesStoredInScenario.ScenarioDescription
            frmShow.RightText = "Rule stored locally" & vbCrLf & vbCrLf & RulesOnFile.ScenarioDescription
            frmShow.ShowDialog()
        End If
        If Not IsNothing(FieldRulesOnFile) Then
            Dim frmShow As New ShowExistingFieldRules
            util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, frmShow, frmShow.officeFormAdornerDT)
            frmShow.PrimaryFieldRules = FieldRulesStoredInScenario
            frmShow.CompareFieldRules = FieldRulesOnFile
            ' Called directly once both field rule sets are assigned, before the dialog is shown.
            frmShow.ShowExistingFieldRules_Load()
            frmShow.ShowDialog()
        End If
    End Sub

    Private Sub UiButtonExit_Click(sender As System.Object, e As System.EventArgs) Handles UiButtonExit.Click
        Me.RuleOption = DTConstants.DuplicateRuleOptionValues.ExitAndClear
        Me.Close()
    End Sub
End Class

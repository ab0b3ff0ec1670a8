Imports DemandTools._dtCommon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DuplicateRuleOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DuplicateRuleOptions))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiGroupBoxMain = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon7 = New DemandTools.HelpIcon()
        Me.UiButtonExit = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonRuleDifferences = New Janus.Windows.EditControls.UIButton()
        Me.LabelWarning = New System.Windows.Forms.Label()
        Me.UiButtonIgnore = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSaveRule = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonOverWrite = New Janus.Windows.EditControls.UIButton()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        DirectCast(Me.UiGroupBoxMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxMain.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBoxMain
        '
        Me.UiGroupBoxMain.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxMain.Controls.Add(Me.HelpIcon7)
        Me.UiGroupBoxMain.Controls.Add(Me.UiButtonExit)
        Me.UiGroupBoxMain.Controls.Add(Me.UiButtonRuleDifferences)
        Me.UiGroupBoxMain.Controls.Add(Me.LabelWarning)
        Me.UiGroupBoxMain.Controls.Add(Me.UiButtonIgnore)
        Me.UiGroupBoxMain.Controls.Add(Me.UiButtonSaveRule)
        Me.UiGroupBoxMain.Controls.Add(Me.UiButtonOverWrite)
        Me.UiGroupBoxMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxMain.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxMain.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxMain.Name = "UiGroupBoxMain"
        Me.UiGroupBoxMain.Size = New System.Drawing.Size(316, 293)
        Me.UiGroupBoxMain.TabIndex = 0
        Me.UiGroupBoxMain.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon7
        '
        Me.HelpIcon7.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon7.IconHelpText = resources.GetString("HelpIcon7.IconHelpText")
        Me.HelpIcon7.IconIndex = 154
        Me.HelpIcon7.IconNumber = 3
        Me.HelpIcon7.Location = New System.Drawing.Point(140, 86)
        Me.HelpIcon7.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon7.Name = "HelpIcon7"
        Me.HelpIcon7.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon7.TabIndex = 19
        '
        'UiButtonExit
        '
        Me.UiButtonExit.Location = New System.Drawing.Point(6, 255)
        Me.UiButtonExit.Name = "UiButtonExit"
        Me.UiButtonExit.Size = New System.Drawing.Size(307, 26)
        Me.UiButtonExit.TabIndex = 3
        Me.UiButtonExit.Text = "Exit and Clear Scenario"
        Me.UiButtonExit.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonRuleDifferences
        '
        Me.UiButtonRuleDifferences.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonRuleDifferences.Location = New System.Drawing.Point(192, 87)
        Me.UiButtonRuleDifferences.Name = "UiButtonRuleDifferences"
        Me.UiButtonRuleDifferences.Size = New System.Drawing.Size(121, 23)
        Me.UiButtonRuleDifferences.TabIndex = 2
        Me.UiButtonRuleDifferences.Text = "Show rule differences"
        Me.UiButtonRuleDifferences.Visible = False
        Me.UiButtonRuleDifferences.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelWarning
        '
        Me.LabelWarning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelWarning.BackColor = System.Drawing.Color.Transparent
        Me.LabelWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelWarning.Location = New System.Drawing.Point(0, 13)
        Me.LabelWarning.Name = "LabelWarning"
        Me.LabelWarning.Size = New System.Drawing.Size(313, 71)
        Me.LabelWarning.TabIndex = 1
        Me.LabelWarning.Text = "The rule saved in the scenario has the same name as an existing rule."
        Me.LabelWarning.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'UiButtonIgnore
        '
        Me.UiButtonIgnore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonIgnore.HighlightActiveButton = False
        Me.UiButtonIgnore.Location = New System.Drawing.Point(6, 212)
        Me.UiButtonIgnore.Name = "UiButtonIgnore"
        Me.UiButtonIgnore.Size = New System.Drawing.Size(307, 26)
        Me.UiButtonIgnore.TabIndex = 0
        Me.UiButtonIgnore.Text = "Ignore saved scenario rule and use existing"
        Me.UiButtonIgnore.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSaveRule
        '
        Me.UiButtonSaveRule.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSaveRule.HighlightActiveButton = False
        Me.UiButtonSaveRule.Location = New System.Drawing.Point(6, 128)
        Me.UiButtonSaveRule.Name = "UiButtonSaveRule"
        Me.UiButtonSaveRule.Size = New System.Drawing.Size(307, 26)
        Me.UiButtonSaveRule.TabIndex = 0
        Me.UiButtonSaveRule.Text = "Save as new rule and keep"
        Me.UiButtonSaveRule.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonOverWrite
        '
        Me.UiButtonOverWrite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonOverWrite.HighlightActiveButton = False
        Me.UiButtonOverWrite.Location = New System.Drawing.Point(6, 170)
        Me.UiButtonOverWrite.Name = "UiButtonOverWrite"
        Me.UiButtonOverWrite.Size = New System.Drawing.Size(307, 26)
        Me.UiButtonOverWrite.TabIndex = 0
        Me.UiButtonOverWrite.Text = "Overwrite criteria in existing rule"
        Me.UiButtonOverWrite.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2007
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.Office2010
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'DuplicateRuleOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(316, 293)
        Me.Controls.Add(Me.UiGroupBoxMain)
        Me.Name = "DuplicateRuleOptions"
        Me.Text = "DuplicateRuleOptions"
        DirectCast(Me.UiGroupBoxMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxMain.ResumeLayout(False)
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UiGroupBoxMain As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents LabelWarning As System.Windows.Forms.Label
    Friend WithEvents UiButtonIgnore As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonSaveRule As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonOverWrite As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonRuleDifferences As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonExit As Janus.Windows.EditControls.UIButton
    Friend WithEvents HelpIcon7 As HelpIcon
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MasterRules
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Clb1 As DemandTools.Clb
    Friend WithEvents HelpIcon3 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon2 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon1 As DemandTools.HelpIcon
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MasterRules))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.Control = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon3 = New DemandTools.HelpIcon()
        Me.HelpIcon2 = New DemandTools.HelpIcon()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IntegerUpDownScoreDelta = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.UiCheckBoxUseScoreDelta = New Janus.Windows.EditControls.UICheckBox()
        Me.UiButtonAddRule = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSaveRule = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonClear = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonExit = New Janus.Windows.EditControls.UIButton()
        Me.GridEXRules = New Janus.Windows.GridEX.GridEX()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EditBoxRuleName = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.Clb1 = New DemandTools.Clb()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.Control, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Control.SuspendLayout()
        CType(Me.GridEXRules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Control
        '
        Me.Control.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.Control.Controls.Add(Me.HelpIcon3)
        Me.Control.Controls.Add(Me.HelpIcon2)
        Me.Control.Controls.Add(Me.Label2)
        Me.Control.Controls.Add(Me.IntegerUpDownScoreDelta)
        Me.Control.Controls.Add(Me.UiCheckBoxUseScoreDelta)
        Me.Control.Controls.Add(Me.UiButtonAddRule)
        Me.Control.Controls.Add(Me.UiButtonSaveRule)
        Me.Control.Controls.Add(Me.UiButtonClear)
        Me.Control.Controls.Add(Me.UiButtonExit)
        Me.Control.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Control.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.Control.Location = New System.Drawing.Point(0, 274)
        Me.Control.Name = "Control"
        Me.Control.Size = New System.Drawing.Size(635, 72)
        Me.Control.TabIndex = 0
        Me.Control.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon3
        '
        Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
        Me.HelpIcon3.IconIndex = 145
        Me.HelpIcon3.IconNumber = 3
        Me.HelpIcon3.Location = New System.Drawing.Point(246, 38)
        Me.HelpIcon3.Name = "HelpIcon3"
        Me.HelpIcon3.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon3.TabIndex = 2
        '
        'HelpIcon2
        '
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 144
        Me.HelpIcon2.IconNumber = 2
        Me.HelpIcon2.Location = New System.Drawing.Point(214, 8)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(120, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Score Delta:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'IntegerUpDownScoreDelta
        '
        Me.IntegerUpDownScoreDelta.Enabled = False
        Me.IntegerUpDownScoreDelta.Location = New System.Drawing.Point(192, 38)
        Me.IntegerUpDownScoreDelta.Minimum = 1
        Me.IntegerUpDownScoreDelta.Name = "IntegerUpDownScoreDelta"
        Me.IntegerUpDownScoreDelta.Size = New System.Drawing.Size(48, 20)
        Me.IntegerUpDownScoreDelta.TabIndex = 2
        Me.IntegerUpDownScoreDelta.TextAlignment = Janus.Windows.GridEX.TextAlignment.Near
        Me.IntegerUpDownScoreDelta.Value = 1
        Me.IntegerUpDownScoreDelta.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxUseScoreDelta
        '
        Me.UiCheckBoxUseScoreDelta.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxUseScoreDelta.Location = New System.Drawing.Point(8, 40)
        Me.UiCheckBoxUseScoreDelta.Name = "UiCheckBoxUseScoreDelta"
        Me.UiCheckBoxUseScoreDelta.Size = New System.Drawing.Size(104, 16)
        Me.UiCheckBoxUseScoreDelta.TabIndex = 1
        Me.UiCheckBoxUseScoreDelta.Text = "Use Score Delta"
        Me.UiCheckBoxUseScoreDelta.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonAddRule
        '
        Me.UiButtonAddRule.HighlightActiveButton = False
        Me.UiButtonAddRule.Location = New System.Drawing.Point(8, 8)
        Me.UiButtonAddRule.Name = "UiButtonAddRule"
        Me.UiButtonAddRule.Size = New System.Drawing.Size(96, 23)
        Me.UiButtonAddRule.TabIndex = 0
        Me.UiButtonAddRule.Text = "Add Condition"
        Me.UiButtonAddRule.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSaveRule
        '
        Me.UiButtonSaveRule.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSaveRule.HighlightActiveButton = False
        Me.UiButtonSaveRule.Location = New System.Drawing.Point(531, 8)
        Me.UiButtonSaveRule.Name = "UiButtonSaveRule"
        Me.UiButtonSaveRule.Size = New System.Drawing.Size(96, 23)
        Me.UiButtonSaveRule.TabIndex = 0
        Me.UiButtonSaveRule.Text = "Save Rule"
        Me.UiButtonSaveRule.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClear
        '
        Me.UiButtonClear.HighlightActiveButton = False
        Me.UiButtonClear.Location = New System.Drawing.Point(112, 8)
        Me.UiButtonClear.Name = "UiButtonClear"
        Me.UiButtonClear.Size = New System.Drawing.Size(96, 23)
        Me.UiButtonClear.TabIndex = 0
        Me.UiButtonClear.Text = "Clear"
        Me.UiButtonClear.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonExit
        '
        Me.UiButtonExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonExit.HighlightActiveButton = False
        Me.UiButtonExit.Location = New System.Drawing.Point(531, 40)
        Me.UiButtonExit.Name = "UiButtonExit"
        Me.UiButtonExit.Size = New System.Drawing.Size(96, 23)
        Me.UiButtonExit.TabIndex = 0
        Me.UiButtonExit.Text = "Exit"
        Me.UiButtonExit.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'GridEXRules
        '
        Me.GridEXRules.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
        Me.GridEXRules.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXRules.Location = New System.Drawing.Point(0, 32)
        Me.GridEXRules.Name = "GridEXRules"
        Me.GridEXRules.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXRules.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.GridEXRules.Size = New System.Drawing.Size(635, 242)
        Me.GridEXRules.TabIndex = 1
        Me.GridEXRules.UseCompatibleTextRendering = True
        Me.GridEXRules.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXRules.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBox1.Controls.Add(Me.Label1)
        Me.UiGroupBox1.Controls.Add(Me.EditBoxRuleName)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(635, 32)
        Me.UiGroupBox1.TabIndex = 2
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 143
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(317, -1)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(347, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Rule Name:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EditBoxRuleName
        '
        Me.EditBoxRuleName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditBoxRuleName.Location = New System.Drawing.Point(415, 6)
        Me.EditBoxRuleName.Name = "EditBoxRuleName"
        Me.EditBoxRuleName.Size = New System.Drawing.Size(216, 20)
        Me.EditBoxRuleName.TabIndex = 0
        Me.EditBoxRuleName.TextAlignment = Janus.Windows.GridEX.TextAlignment.Near
        Me.EditBoxRuleName.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Clb1
        '
        Me.Clb1.checkedValsCSV = Nothing
        Me.Clb1.CurrentRow = Nothing
        Me.Clb1.cVals = Nothing
        Me.Clb1.FilterString = ""
        Me.Clb1.Location = New System.Drawing.Point(415, 90)
        Me.Clb1.Name = "Clb1"
        Me.Clb1.SingleSelect = False
        Me.Clb1.Size = New System.Drawing.Size(143, 98)
        Me.Clb1.TabIndex = 4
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
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.Office2007
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'MasterRules
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(635, 346)
        Me.Controls.Add(Me.GridEXRules)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.Control)
        Me.Controls.Add(Me.Clb1)
        Me.Name = "MasterRules"
        Me.Text = "MasterRules"
        CType(Me.Control, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Control.ResumeLayout(False)
        Me.Control.PerformLayout()
        CType(Me.GridEXRules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Control As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonAddRule As Janus.Windows.EditControls.UIButton
    Friend WithEvents GridEXRules As Janus.Windows.GridEX.GridEX
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents EditBoxRuleName As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UiButtonSaveRule As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonClear As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiCheckBoxUseScoreDelta As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents IntegerUpDownScoreDelta As Janus.Windows.GridEX.EditControls.IntegerUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UiButtonExit As Janus.Windows.EditControls.UIButton
End Class

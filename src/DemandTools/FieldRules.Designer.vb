<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FieldRules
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FieldRules))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.GroupBoxBackground = New Janus.Windows.EditControls.UIGroupBox()
        Me.GridEXFieldRules = New Janus.Windows.GridEX.GridEX()
        Me.gridImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.UiButtonSaveRule = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonExit = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon7 = New DemandTools.HelpIcon()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EditBoxRuleName = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.MasterMenu = New System.Windows.Forms.ContextMenu()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.GroupBoxBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxBackground.SuspendLayout()
        CType(Me.GridEXFieldRules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBoxBackground
        '
        Me.GroupBoxBackground.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.GroupBoxBackground.Controls.Add(Me.GridEXFieldRules)
        Me.GroupBoxBackground.Controls.Add(Me.UiGroupBox2)
        Me.GroupBoxBackground.Controls.Add(Me.UiGroupBox1)
        Me.GroupBoxBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxBackground.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.GroupBoxBackground.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxBackground.Name = "GroupBoxBackground"
        Me.GroupBoxBackground.Size = New System.Drawing.Size(665, 692)
        Me.GroupBoxBackground.TabIndex = 0
        Me.GroupBoxBackground.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'GridEXFieldRules
        '
        Me.GridEXFieldRules.AlternatingColors = True
        Me.GridEXFieldRules.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXFieldRules.GridLines = Janus.Windows.GridEX.GridLines.Horizontal
        Me.GridEXFieldRules.ImageList = Me.gridImageList
        Me.GridEXFieldRules.Location = New System.Drawing.Point(0, 30)
        Me.GridEXFieldRules.Name = "GridEXFieldRules"
        Me.GridEXFieldRules.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXFieldRules.Size = New System.Drawing.Size(665, 599)
        Me.GridEXFieldRules.TabIndex = 1
        Me.GridEXFieldRules.UseCompatibleTextRendering = True
        Me.GridEXFieldRules.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXFieldRules.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'gridImageList
        '
        Me.gridImageList.ImageStream = CType(resources.GetObject("gridImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.gridImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.gridImageList.Images.SetKeyName(0, "table_add.png")
        Me.gridImageList.Images.SetKeyName(1, "table_edit.png")
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlPanel
        Me.UiGroupBox2.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonSaveRule)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonExit)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 629)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(665, 63)
        Me.UiGroupBox2.TabIndex = 0
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 194
        Me.HelpIcon1.IconNumber = 2
        Me.HelpIcon1.Location = New System.Drawing.Point(532, 7)
        Me.HelpIcon1.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 20
        '
        'UiButtonSaveRule
        '
        Me.UiButtonSaveRule.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSaveRule.HighlightActiveButton = False
        Me.UiButtonSaveRule.Location = New System.Drawing.Point(563, 6)
        Me.UiButtonSaveRule.Name = "UiButtonSaveRule"
        Me.UiButtonSaveRule.Size = New System.Drawing.Size(99, 23)
        Me.UiButtonSaveRule.TabIndex = 1
        Me.UiButtonSaveRule.Text = "Save Rule"
        Me.UiButtonSaveRule.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonExit
        '
        Me.UiButtonExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonExit.HighlightActiveButton = False
        Me.UiButtonExit.Location = New System.Drawing.Point(563, 35)
        Me.UiButtonExit.Name = "UiButtonExit"
        Me.UiButtonExit.Size = New System.Drawing.Size(99, 23)
        Me.UiButtonExit.TabIndex = 0
        Me.UiButtonExit.Text = "Exit"
        Me.UiButtonExit.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlPanel
        Me.UiGroupBox1.Controls.Add(Me.HelpIcon7)
        Me.UiGroupBox1.Controls.Add(Me.Label1)
        Me.UiGroupBox1.Controls.Add(Me.EditBoxRuleName)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(665, 30)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon7
        '
        Me.HelpIcon7.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon7.IconHelpText = resources.GetString("HelpIcon7.IconHelpText")
        Me.HelpIcon7.IconIndex = 193
        Me.HelpIcon7.IconNumber = 1
        Me.HelpIcon7.Location = New System.Drawing.Point(338, 3)
        Me.HelpIcon7.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon7.Name = "HelpIcon7"
        Me.HelpIcon7.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon7.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(369, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Rule Name:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EditBoxRuleName
        '
        Me.EditBoxRuleName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditBoxRuleName.Location = New System.Drawing.Point(437, 3)
        Me.EditBoxRuleName.Name = "EditBoxRuleName"
        Me.EditBoxRuleName.Size = New System.Drawing.Size(216, 20)
        Me.EditBoxRuleName.TabIndex = 2
        Me.EditBoxRuleName.TextAlignment = Janus.Windows.GridEX.TextAlignment.Near
        Me.EditBoxRuleName.VisualStyleManager = Me.VisualStyleManagerMain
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
        'FieldRules
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(665, 692)
        Me.Controls.Add(Me.GroupBoxBackground)
        Me.Name = "FieldRules"
        Me.Text = "FieldRules"
        CType(Me.GroupBoxBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxBackground.ResumeLayout(False)
        CType(Me.GridEXFieldRules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBoxBackground As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents GridEXFieldRules As Janus.Windows.GridEX.GridEX
    Friend WithEvents UiButtonExit As Janus.Windows.EditControls.UIButton
    Friend WithEvents gridImageList As System.Windows.Forms.ImageList
    Friend WithEvents MasterMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EditBoxRuleName As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents UiButtonSaveRule As Janus.Windows.EditControls.UIButton
    Friend WithEvents HelpIcon1 As HelpIcon
    Friend WithEvents HelpIcon7 As HelpIcon
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

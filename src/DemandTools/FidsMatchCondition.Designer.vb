<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FidsMatchCondition
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FidsMatchCondition))
        Dim Scheme0 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon2 = New DemandTools.HelpIcon()
        Me.MatchCond = New DemandTools.MatchingConditions()
        Me.UiGroupBox4 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.EditBoxName = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.UiButtonClone = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonDelete = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonMoveDown = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonMoveUp = New Janus.Windows.EditControls.UIButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.GroupBoxInternetExplorer7
        Me.UiGroupBox1.Controls.Add(Me.UiGroupBox2)
        Me.UiGroupBox1.Controls.Add(Me.UiGroupBox4)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(752, 368)
        Me.UiGroupBox1.TabIndex = 1
        Me.UiGroupBox1.Text = "Match Conditions"
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.GroupBoxInternetExplorer7
        Me.UiGroupBox2.Controls.Add(Me.HelpIcon2)
        Me.UiGroupBox2.Controls.Add(Me.MatchCond)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox2.Location = New System.Drawing.Point(3, 50)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(746, 315)
        Me.UiGroupBox2.TabIndex = 4
        Me.UiGroupBox2.Text = "Set Mapping Conditions"
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon2
        '
        Me.HelpIcon2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 9
        Me.HelpIcon2.IconNumber = 7
        Me.HelpIcon2.Location = New System.Drawing.Point(277, 285)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 1
        '
        'MatchCond
        '
        Me.MatchCond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MatchCond.FromObject = "Lead"
        Me.MatchCond.FromObjectField = ""
        Me.MatchCond.FromObjectFieldCaption = "Lead Field"
        Me.MatchCond.Location = New System.Drawing.Point(3, 16)
        Me.MatchCond.MappingDataSet = Nothing
        Me.MatchCond.MatchBlankName = "BlankMatch"
        Me.MatchCond.MatchDataTableName = ""
        Me.MatchCond.MatchFieldName = "MatchField"
        Me.MatchCond.MatchFieldNameCaption = "Field to Match"
        Me.MatchCond.Name = "MatchCond"
        Me.MatchCond.SfdcObject = ""
        Me.MatchCond.ShowFromField = False
        Me.MatchCond.ShowFromObjectField = False
        Me.MatchCond.ShowMatchBlank = True
        Me.MatchCond.ShowRelationships = True
        Me.MatchCond.ShowScoreColumn = False
        Me.MatchCond.Size = New System.Drawing.Size(740, 296)
        Me.MatchCond.TabIndex = 0
        '
        'UiGroupBox4
        '
        Me.UiGroupBox4.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.SecuritySite
        Me.UiGroupBox4.BorderColor = System.Drawing.Color.Red
        Me.UiGroupBox4.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBox4.Controls.Add(Me.EditBoxName)
        Me.UiGroupBox4.Controls.Add(Me.UiButtonClone)
        Me.UiGroupBox4.Controls.Add(Me.UiButtonDelete)
        Me.UiGroupBox4.Controls.Add(Me.UiButtonMoveDown)
        Me.UiGroupBox4.Controls.Add(Me.UiButtonMoveUp)
        Me.UiGroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox4.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox4.Location = New System.Drawing.Point(3, 16)
        Me.UiGroupBox4.Name = "UiGroupBox4"
        Me.UiGroupBox4.Size = New System.Drawing.Size(746, 34)
        Me.UiGroupBox4.TabIndex = 1
        Me.UiGroupBox4.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 112
        Me.HelpIcon1.IconNumber = 9
        Me.HelpIcon1.Location = New System.Drawing.Point(462, 3)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 6
        '
        'EditBoxName
        '
        Me.EditBoxName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditBoxName.Location = New System.Drawing.Point(3, 4)
        Me.EditBoxName.Name = "EditBoxName"
        Me.EditBoxName.Size = New System.Drawing.Size(352, 22)
        Me.EditBoxName.TabIndex = 5
        Me.EditBoxName.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClone
        '
        Me.UiButtonClone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonClone.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonClone.HighlightActiveButton = False
        Me.UiButtonClone.Icon = CType(resources.GetObject("UiButtonClone.Icon"), System.Drawing.Icon)
        Me.UiButtonClone.Location = New System.Drawing.Point(676, 3)
        Me.UiButtonClone.Name = "UiButtonClone"
        Me.UiButtonClone.Size = New System.Drawing.Size(56, 23)
        Me.UiButtonClone.TabIndex = 4
        Me.UiButtonClone.Text = "Clone"
        Me.UiButtonClone.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonDelete
        '
        Me.UiButtonDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonDelete.HighlightActiveButton = False
        Me.UiButtonDelete.Icon = CType(resources.GetObject("UiButtonDelete.Icon"), System.Drawing.Icon)
        Me.UiButtonDelete.Location = New System.Drawing.Point(614, 3)
        Me.UiButtonDelete.Name = "UiButtonDelete"
        Me.UiButtonDelete.Size = New System.Drawing.Size(56, 23)
        Me.UiButtonDelete.TabIndex = 4
        Me.UiButtonDelete.Text = "Delete"
        Me.UiButtonDelete.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonMoveDown
        '
        Me.UiButtonMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonMoveDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonMoveDown.HighlightActiveButton = False
        Me.UiButtonMoveDown.Icon = CType(resources.GetObject("UiButtonMoveDown.Icon"), System.Drawing.Icon)
        Me.UiButtonMoveDown.Location = New System.Drawing.Point(552, 3)
        Me.UiButtonMoveDown.Name = "UiButtonMoveDown"
        Me.UiButtonMoveDown.Size = New System.Drawing.Size(56, 23)
        Me.UiButtonMoveDown.TabIndex = 3
        Me.UiButtonMoveDown.Text = "Move"
        Me.UiButtonMoveDown.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonMoveUp
        '
        Me.UiButtonMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonMoveUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonMoveUp.HighlightActiveButton = False
        Me.UiButtonMoveUp.Icon = CType(resources.GetObject("UiButtonMoveUp.Icon"), System.Drawing.Icon)
        Me.UiButtonMoveUp.Location = New System.Drawing.Point(492, 3)
        Me.UiButtonMoveUp.Name = "UiButtonMoveUp"
        Me.UiButtonMoveUp.Size = New System.Drawing.Size(54, 23)
        Me.UiButtonMoveUp.TabIndex = 2
        Me.UiButtonMoveUp.Text = "Move"
        Me.UiButtonMoveUp.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        Scheme0.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        Scheme0.Name = "Scheme0"
        Scheme0.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Scheme0.VisualStyle = CType(5, Janus.Windows.Common.VisualStyle)
        Me.VisualStyleManagerMain.ColorSchemes.Add(Scheme0)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'FidsMatchCondition
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Name = "FidsMatchCondition"
        Me.Size = New System.Drawing.Size(752, 368)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox4.ResumeLayout(False)
        Me.UiGroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox4 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents EditBoxName As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents UiButtonDelete As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonMoveDown As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonMoveUp As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents MatchCond As DemandTools.MatchingConditions
    Friend WithEvents UiButtonClone As Janus.Windows.EditControls.UIButton
    Friend WithEvents HelpIcon2 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon1 As DemandTools.HelpIcon
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

End Class

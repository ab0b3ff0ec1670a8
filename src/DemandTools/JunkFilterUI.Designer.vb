<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JunkFilterUI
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
        Me.components = New System.ComponentModel.Container
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox
        Me.UiButtonClear = New Janus.Windows.EditControls.UIButton
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiComboJunkSelection = New Janus.Windows.EditControls.UIComboBox
        Me.UiButtonApplyJunkFilter = New Janus.Windows.EditControls.UIButton
        Me.UiButtonEditJunkFilter = New Janus.Windows.EditControls.UIButton
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.UiComboBoxFilterName = New Janus.Windows.EditControls.UIComboBox
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlPanel
        Me.UiGroupBox2.Controls.Add(Me.UiButtonClear)
        Me.UiGroupBox2.Controls.Add(Me.UiComboJunkSelection)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonApplyJunkFilter)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 71)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(145, 101)
        Me.UiGroupBox2.TabIndex = 1
        Me.UiGroupBox2.Text = "Apply Filter to:"
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClear
        '
        Me.UiButtonClear.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonClear.HighlightActiveButton = False
        Me.UiButtonClear.Location = New System.Drawing.Point(3, 72)
        Me.UiButtonClear.Name = "UiButtonClear"
        Me.UiButtonClear.Size = New System.Drawing.Size(139, 23)
        Me.UiButtonClear.TabIndex = 2
        Me.UiButtonClear.Text = "Clear && Hide Score"
        Me.UiButtonClear.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.OfficeXP
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'UiComboJunkSelection
        '
        Me.UiComboJunkSelection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiComboJunkSelection.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UiComboJunkSelection.Location = New System.Drawing.Point(6, 19)
        Me.UiComboJunkSelection.Name = "UiComboJunkSelection"
        Me.UiComboJunkSelection.Size = New System.Drawing.Size(133, 20)
        Me.UiComboJunkSelection.TabIndex = 0
        Me.UiComboJunkSelection.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonApplyJunkFilter
        '
        Me.UiButtonApplyJunkFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonApplyJunkFilter.HighlightActiveButton = False
        Me.UiButtonApplyJunkFilter.Location = New System.Drawing.Point(3, 45)
        Me.UiButtonApplyJunkFilter.Name = "UiButtonApplyJunkFilter"
        Me.UiButtonApplyJunkFilter.Size = New System.Drawing.Size(139, 23)
        Me.UiButtonApplyJunkFilter.TabIndex = 1
        Me.UiButtonApplyJunkFilter.Text = "Apply to Selection Set"
        Me.UiButtonApplyJunkFilter.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonEditJunkFilter
        '
        Me.UiButtonEditJunkFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonEditJunkFilter.HighlightActiveButton = False
        Me.UiButtonEditJunkFilter.Location = New System.Drawing.Point(3, 2)
        Me.UiButtonEditJunkFilter.Name = "UiButtonEditJunkFilter"
        Me.UiButtonEditJunkFilter.Size = New System.Drawing.Size(139, 23)
        Me.UiButtonEditJunkFilter.TabIndex = 0
        Me.UiButtonEditJunkFilter.Text = "Edit Filter Lists"
        Me.UiButtonEditJunkFilter.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlPanel
        Me.UiGroupBox1.Controls.Add(Me.Label1)
        Me.UiGroupBox1.Controls.Add(Me.UiComboBoxFilterName)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonEditJunkFilter)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(145, 71)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Currently Selected Filter"
        '
        'UiComboBoxFilterName
        '
        Me.UiComboBoxFilterName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiComboBoxFilterName.Location = New System.Drawing.Point(3, 44)
        Me.UiComboBoxFilterName.Name = "UiComboBoxFilterName"
        Me.UiComboBoxFilterName.Size = New System.Drawing.Size(139, 20)
        Me.UiComboBoxFilterName.TabIndex = 2
        Me.UiComboBoxFilterName.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'JunkFilterUI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Name = "JunkFilterUI"
        Me.Size = New System.Drawing.Size(145, 172)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiComboJunkSelection As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiButtonApplyJunkFilter As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonEditJunkFilter As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiComboBoxFilterName As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UiButtonClear As Janus.Windows.EditControls.UIButton
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

End Class

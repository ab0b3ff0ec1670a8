<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RO_Final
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RO_Final))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon9 = New DemandTools.HelpIcon()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiRadioButtonCurrentUser = New Janus.Windows.EditControls.UIRadioButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiButtonSelectOwners = New Janus.Windows.EditControls.UIButton()
        Me.UiRadioButtonDistributedOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiButtonFilter = New Janus.Windows.EditControls.UIButton()
        Me.UiComboBoxUser = New Janus.Windows.EditControls.UIComboBox()
        Me.UiRadioButtonReassignDataOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonDoNotReassign = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonReassignTo = New Janus.Windows.EditControls.UIRadioButton()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.HelpIcon9)
        Me.UiGroupBox1.Controls.Add(Me.UiGroupBox2)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.UiGroupBox1.Size = New System.Drawing.Size(493, 462)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.Text = "Final Reassignment Options"
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon9
        '
        Me.HelpIcon9.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon9.IconHelpText = resources.GetString("HelpIcon9.IconHelpText")
        Me.HelpIcon9.IconIndex = 107
        Me.HelpIcon9.IconNumber = 5
        Me.HelpIcon9.Location = New System.Drawing.Point(154, 0)
        Me.HelpIcon9.Name = "HelpIcon9"
        Me.HelpIcon9.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon9.TabIndex = 21
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBox2.Controls.Add(Me.UiRadioButtonCurrentUser)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonSelectOwners)
        Me.UiGroupBox2.Controls.Add(Me.UiRadioButtonDistributedOwner)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonFilter)
        Me.UiGroupBox2.Controls.Add(Me.UiComboBoxUser)
        Me.UiGroupBox2.Controls.Add(Me.UiRadioButtonReassignDataOwner)
        Me.UiGroupBox2.Controls.Add(Me.UiRadioButtonDoNotReassign)
        Me.UiGroupBox2.Controls.Add(Me.UiRadioButtonReassignTo)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox2.Location = New System.Drawing.Point(3, 22)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(487, 252)
        Me.UiGroupBox2.TabIndex = 0
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonCurrentUser
        '
        Me.UiRadioButtonCurrentUser.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonCurrentUser.Location = New System.Drawing.Point(24, 86)
        Me.UiRadioButtonCurrentUser.Name = "UiRadioButtonCurrentUser"
        Me.UiRadioButtonCurrentUser.Size = New System.Drawing.Size(460, 23)
        Me.UiRadioButtonCurrentUser.TabIndex = 8
        Me.UiRadioButtonCurrentUser.Text = "Current Owner (selected sub-objects will now match parent objects ownership)"
        Me.UiRadioButtonCurrentUser.VisualStyleManager = Me.VisualStyleManagerMain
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
        'UiButtonSelectOwners
        '
        Me.UiButtonSelectOwners.HighlightActiveButton = False
        Me.UiButtonSelectOwners.Location = New System.Drawing.Point(151, 28)
        Me.UiButtonSelectOwners.Name = "UiButtonSelectOwners"
        Me.UiButtonSelectOwners.Size = New System.Drawing.Size(121, 23)
        Me.UiButtonSelectOwners.TabIndex = 7
        Me.UiButtonSelectOwners.Text = "Select Owners"
        Me.UiButtonSelectOwners.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonDistributedOwner
        '
        Me.UiRadioButtonDistributedOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonDistributedOwner.Location = New System.Drawing.Point(24, 32)
        Me.UiRadioButtonDistributedOwner.Name = "UiRadioButtonDistributedOwner"
        Me.UiRadioButtonDistributedOwner.Size = New System.Drawing.Size(121, 19)
        Me.UiRadioButtonDistributedOwner.TabIndex = 6
        Me.UiRadioButtonDistributedOwner.Text = "Distributed Owners:"
        Me.UiRadioButtonDistributedOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonFilter
        '
        Me.UiButtonFilter.HighlightActiveButton = False
        Me.UiButtonFilter.Icon = CType(resources.GetObject("UiButtonFilter.Icon"), System.Drawing.Icon)
        Me.UiButtonFilter.Location = New System.Drawing.Point(331, 3)
        Me.UiButtonFilter.Name = "UiButtonFilter"
        Me.UiButtonFilter.Size = New System.Drawing.Size(69, 23)
        Me.UiButtonFilter.TabIndex = 4
        Me.UiButtonFilter.Text = "Filter"
        Me.UiButtonFilter.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiComboBoxUser
        '
        Me.UiComboBoxUser.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UiComboBoxUser.Location = New System.Drawing.Point(134, 4)
        Me.UiComboBoxUser.Name = "UiComboBoxUser"
        Me.UiComboBoxUser.Size = New System.Drawing.Size(191, 20)
        Me.UiComboBoxUser.TabIndex = 1
        Me.UiComboBoxUser.Text = "Select Owner"
        Me.UiComboBoxUser.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonReassignDataOwner
        '
        Me.UiRadioButtonReassignDataOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonReassignDataOwner.Enabled = False
        Me.UiRadioButtonReassignDataOwner.Location = New System.Drawing.Point(24, 57)
        Me.UiRadioButtonReassignDataOwner.Name = "UiRadioButtonReassignDataOwner"
        Me.UiRadioButtonReassignDataOwner.Size = New System.Drawing.Size(313, 23)
        Me.UiRadioButtonReassignDataOwner.TabIndex = 0
        Me.UiRadioButtonReassignDataOwner.Text = "Reassign to owner given in key input file"
        Me.UiRadioButtonReassignDataOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonDoNotReassign
        '
        Me.UiRadioButtonDoNotReassign.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonDoNotReassign.Checked = True
        Me.UiRadioButtonDoNotReassign.Location = New System.Drawing.Point(24, 115)
        Me.UiRadioButtonDoNotReassign.Name = "UiRadioButtonDoNotReassign"
        Me.UiRadioButtonDoNotReassign.Size = New System.Drawing.Size(273, 23)
        Me.UiRadioButtonDoNotReassign.TabIndex = 0
        Me.UiRadioButtonDoNotReassign.TabStop = True
        Me.UiRadioButtonDoNotReassign.Text = "Do Not Reassign"
        Me.UiRadioButtonDoNotReassign.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonReassignTo
        '
        Me.UiRadioButtonReassignTo.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonReassignTo.Location = New System.Drawing.Point(24, 3)
        Me.UiRadioButtonReassignTo.Name = "UiRadioButtonReassignTo"
        Me.UiRadioButtonReassignTo.Size = New System.Drawing.Size(104, 23)
        Me.UiRadioButtonReassignTo.TabIndex = 0
        Me.UiRadioButtonReassignTo.Text = "Reassign to:"
        Me.UiRadioButtonReassignTo.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'RO_Final
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Name = "RO_Final"
        Me.Size = New System.Drawing.Size(493, 462)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiRadioButtonReassignTo As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiComboBoxUser As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiRadioButtonDoNotReassign As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiButtonFilter As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiRadioButtonReassignDataOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiButtonSelectOwners As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiRadioButtonDistributedOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonCurrentUser As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents HelpIcon9 As DemandTools.HelpIcon
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DistributedOwners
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
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DistributedOwners))
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiButtonOK = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonRedistribute = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonFilterUser = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonClear = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonAddUser = New Janus.Windows.EditControls.UIButton()
        Me.GridEXOwner = New Janus.Windows.GridEX.GridEX()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiRadioButtonCustomDistribution = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonDistributeEvenly = New Janus.Windows.EditControls.UIRadioButton()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.GridEXOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonOK)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonRedistribute)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonFilterUser)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonClear)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonAddUser)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 291)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(411, 65)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(252, 39)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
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
        'UiButtonOK
        '
        Me.UiButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonOK.HighlightActiveButton = False
        Me.UiButtonOK.Location = New System.Drawing.Point(333, 39)
        Me.UiButtonOK.Name = "UiButtonOK"
        Me.UiButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonOK.TabIndex = 0
        Me.UiButtonOK.Text = "OK"
        Me.UiButtonOK.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonRedistribute
        '
        Me.UiButtonRedistribute.HighlightActiveButton = False
        Me.UiButtonRedistribute.Location = New System.Drawing.Point(84, 35)
        Me.UiButtonRedistribute.Name = "UiButtonRedistribute"
        Me.UiButtonRedistribute.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonRedistribute.TabIndex = 0
        Me.UiButtonRedistribute.Text = "Distribute"
        Me.UiButtonRedistribute.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonFilterUser
        '
        Me.UiButtonFilterUser.HighlightActiveButton = False
        Me.UiButtonFilterUser.Location = New System.Drawing.Point(3, 35)
        Me.UiButtonFilterUser.Name = "UiButtonFilterUser"
        Me.UiButtonFilterUser.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonFilterUser.TabIndex = 0
        Me.UiButtonFilterUser.Text = "Filter Users"
        Me.UiButtonFilterUser.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClear
        '
        Me.UiButtonClear.HighlightActiveButton = False
        Me.UiButtonClear.Location = New System.Drawing.Point(84, 6)
        Me.UiButtonClear.Name = "UiButtonClear"
        Me.UiButtonClear.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonClear.TabIndex = 0
        Me.UiButtonClear.Text = "Clear Users"
        Me.UiButtonClear.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonAddUser
        '
        Me.UiButtonAddUser.HighlightActiveButton = False
        Me.UiButtonAddUser.Location = New System.Drawing.Point(3, 6)
        Me.UiButtonAddUser.Name = "UiButtonAddUser"
        Me.UiButtonAddUser.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonAddUser.TabIndex = 0
        Me.UiButtonAddUser.Text = "Add User"
        Me.UiButtonAddUser.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'GridEXOwner
        '
        Me.GridEXOwner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXOwner.Location = New System.Drawing.Point(0, 29)
        Me.GridEXOwner.Name = "GridEXOwner"
        Me.GridEXOwner.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXOwner.Size = New System.Drawing.Size(411, 262)
        Me.GridEXOwner.TabIndex = 1
        Me.GridEXOwner.UseCompatibleTextRendering = True
        Me.GridEXOwner.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2010
        Me.GridEXOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2010
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox2.Controls.Add(Me.UiRadioButtonCustomDistribution)
        Me.UiGroupBox2.Controls.Add(Me.UiRadioButtonDistributeEvenly)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.UiGroupBox2.Size = New System.Drawing.Size(411, 29)
        Me.UiGroupBox2.TabIndex = 2
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonCustomDistribution
        '
        Me.UiRadioButtonCustomDistribution.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonCustomDistribution.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiRadioButtonCustomDistribution.Location = New System.Drawing.Point(156, 0)
        Me.UiRadioButtonCustomDistribution.Name = "UiRadioButtonCustomDistribution"
        Me.UiRadioButtonCustomDistribution.Size = New System.Drawing.Size(159, 29)
        Me.UiRadioButtonCustomDistribution.TabIndex = 2
        Me.UiRadioButtonCustomDistribution.Text = "Custom Distribution"
        Me.UiRadioButtonCustomDistribution.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonDistributeEvenly
        '
        Me.UiRadioButtonDistributeEvenly.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonDistributeEvenly.Checked = True
        Me.UiRadioButtonDistributeEvenly.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiRadioButtonDistributeEvenly.Location = New System.Drawing.Point(3, 0)
        Me.UiRadioButtonDistributeEvenly.Name = "UiRadioButtonDistributeEvenly"
        Me.UiRadioButtonDistributeEvenly.Size = New System.Drawing.Size(153, 29)
        Me.UiRadioButtonDistributeEvenly.TabIndex = 1
        Me.UiRadioButtonDistributeEvenly.TabStop = True
        Me.UiRadioButtonDistributeEvenly.Text = "Distribute Evenly"
        Me.UiRadioButtonDistributeEvenly.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'DistributedOwners
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(411, 356)
        Me.Controls.Add(Me.GridEXOwner)
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DistributedOwners"
        Me.Text = "Distributed Owners"
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.GridEXOwner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonAddUser As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonOK As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonRedistribute As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonFilterUser As Janus.Windows.EditControls.UIButton
    Friend WithEvents GridEXOwner As Janus.Windows.GridEX.GridEX
    Friend WithEvents UiButtonClear As Janus.Windows.EditControls.UIButton
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiRadioButtonDistributeEvenly As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonCustomDistribution As Janus.Windows.EditControls.UIRadioButton
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MassBackup
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents CLBObjects As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonSelectAll As System.Windows.Forms.Button
    Friend WithEvents ButtonSelectNone As System.Windows.Forms.Button
    Friend WithEvents CheckBoxExportAll As System.Windows.Forms.CheckBox
    Friend WithEvents TimerExport As System.Windows.Forms.Timer
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ButtonSelectFile As System.Windows.Forms.Button
    Friend WithEvents LabelExportFileName As System.Windows.Forms.Label
    Friend WithEvents sdExport As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ButtonExport As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents HelpIcon7 As HelpIcon
    Friend WithEvents HelpIcon2 As HelpIcon
    Friend WithEvents HelpIcon1 As HelpIcon

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MassBackup))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.HelpIcon7 = New DemandTools.HelpIcon()
        Me.CLBObjects = New System.Windows.Forms.CheckedListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonSelectAll = New System.Windows.Forms.Button()
        Me.ButtonSelectNone = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.HelpIcon2 = New DemandTools.HelpIcon()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonExport = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.ButtonSelectFile = New System.Windows.Forms.Button()
        Me.LabelExportFileName = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckBoxExportAll = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.TimerExport = New System.Windows.Forms.Timer(Me.components)
        Me.sdExport = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(720, 320)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "MassBackup"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.HelpIcon7)
        Me.GroupBox2.Controls.Add(Me.CLBObjects)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(330, 301)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Tables to Export"
        '
        'HelpIcon7
        '
        Me.HelpIcon7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon7.BackColor = System.Drawing.Color.White
        Me.HelpIcon7.IconHelpText = resources.GetString("HelpIcon7.IconHelpText")
        Me.HelpIcon7.IconIndex = 66
        Me.HelpIcon7.IconNumber = 1
        Me.HelpIcon7.Location = New System.Drawing.Point(300, 19)
        Me.HelpIcon7.Name = "HelpIcon7"
        Me.HelpIcon7.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon7.TabIndex = 18
        '
        'CLBObjects
        '
        Me.CLBObjects.CheckOnClick = True
        Me.CLBObjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CLBObjects.Enabled = False
        Me.CLBObjects.Location = New System.Drawing.Point(3, 16)
        Me.CLBObjects.Name = "CLBObjects"
        Me.CLBObjects.Size = New System.Drawing.Size(324, 229)
        Me.CLBObjects.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonSelectAll)
        Me.Panel1.Controls.Add(Me.ButtonSelectNone)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 258)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(324, 40)
        Me.Panel1.TabIndex = 7
        '
        'ButtonSelectAll
        '
        Me.ButtonSelectAll.Location = New System.Drawing.Point(40, 8)
        Me.ButtonSelectAll.Name = "ButtonSelectAll"
        Me.ButtonSelectAll.Size = New System.Drawing.Size(112, 24)
        Me.ButtonSelectAll.TabIndex = 0
        Me.ButtonSelectAll.Text = "Select All"
        '
        'ButtonSelectNone
        '
        Me.ButtonSelectNone.Location = New System.Drawing.Point(184, 8)
        Me.ButtonSelectNone.Name = "ButtonSelectNone"
        Me.ButtonSelectNone.Size = New System.Drawing.Size(104, 24)
        Me.ButtonSelectNone.TabIndex = 0
        Me.ButtonSelectNone.Text = "Select None"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.HelpIcon2)
        Me.GroupBox3.Controls.Add(Me.ButtonCancel)
        Me.GroupBox3.Controls.Add(Me.ButtonExport)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.Panel2)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox3.Location = New System.Drawing.Point(333, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(384, 301)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Control"
        '
        'HelpIcon2
        '
        Me.HelpIcon2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 68
        Me.HelpIcon2.IconNumber = 3
        Me.HelpIcon2.Location = New System.Drawing.Point(242, 271)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 18
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.Enabled = False
        Me.ButtonCancel.Location = New System.Drawing.Point(126, 272)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(104, 23)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "Cancel"
        '
        'ButtonExport
        '
        Me.ButtonExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExport.Location = New System.Drawing.Point(272, 272)
        Me.ButtonExport.Name = "ButtonExport"
        Me.ButtonExport.Size = New System.Drawing.Size(104, 23)
        Me.ButtonExport.TabIndex = 3
        Me.ButtonExport.Text = "Export"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.HelpIcon1)
        Me.GroupBox5.Controls.Add(Me.ButtonSelectFile)
        Me.GroupBox5.Controls.Add(Me.LabelExportFileName)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox5.Location = New System.Drawing.Point(3, 152)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(378, 112)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Export File Name"
        '
        'HelpIcon1
        '
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 67
        Me.HelpIcon1.IconNumber = 2
        Me.HelpIcon1.Location = New System.Drawing.Point(234, 82)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 18
        '
        'ButtonSelectFile
        '
        Me.ButtonSelectFile.Location = New System.Drawing.Point(264, 80)
        Me.ButtonSelectFile.Name = "ButtonSelectFile"
        Me.ButtonSelectFile.Size = New System.Drawing.Size(104, 23)
        Me.ButtonSelectFile.TabIndex = 1
        Me.ButtonSelectFile.Text = "Select File"
        '
        'LabelExportFileName
        '
        Me.LabelExportFileName.Location = New System.Drawing.Point(8, 24)
        Me.LabelExportFileName.Name = "LabelExportFileName"
        Me.LabelExportFileName.Size = New System.Drawing.Size(360, 48)
        Me.LabelExportFileName.TabIndex = 0
        Me.LabelExportFileName.Text = "No File Selected"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.CheckBoxExportAll)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(378, 136)
        Me.Panel2.TabIndex = 2
        '
        'CheckBoxExportAll
        '
        Me.CheckBoxExportAll.Checked = True
        Me.CheckBoxExportAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxExportAll.Location = New System.Drawing.Point(8, 8)
        Me.CheckBoxExportAll.Name = "CheckBoxExportAll"
        Me.CheckBoxExportAll.Size = New System.Drawing.Size(192, 16)
        Me.CheckBoxExportAll.TabIndex = 0
        Me.CheckBoxExportAll.Text = "Export All Tables"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ProgressBar1)
        Me.GroupBox4.Controls.Add(Me.LabelStatus)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.Location = New System.Drawing.Point(0, 320)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(720, 104)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Status"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(35, 75)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(657, 23)
        Me.ProgressBar1.TabIndex = 1
        '
        'LabelStatus
        '
        Me.LabelStatus.Location = New System.Drawing.Point(32, 24)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(624, 48)
        Me.LabelStatus.TabIndex = 0
        Me.LabelStatus.Text = "Export Status"
        '
        'TimerExport
        '
        Me.TimerExport.Interval = 1000
        '
        'sdExport
        '
        Me.sdExport.DefaultExt = "mdb"
        Me.sdExport.Filter = "Access Databases|*.mdb"
        '
        'MassBackup
        '
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "MassBackup"
        Me.Size = New System.Drawing.Size(720, 560)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataFileLoader2008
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
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataFileLoader2008))
        Me.muWorksheet = New System.Windows.Forms.ListBox()
        Me.UiGroupBox3 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiCheckBoxReadUTF8 = New Janus.Windows.EditControls.UICheckBox()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.LabelNumberRecords = New System.Windows.Forms.Label()
        Me.UiButtonWorkSheetUse = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.LabelLoading = New System.Windows.Forms.Label()
        Me.muInputFile = New System.Windows.Forms.Label()
        Me.OD2 = New System.Windows.Forms.OpenFileDialog()
        Me.UiButtonSelectFile = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonSystemDSN = New Janus.Windows.EditControls.UIButton()
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox3.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'muWorksheet
        '
        Me.muWorksheet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.muWorksheet.Location = New System.Drawing.Point(3, 16)
        Me.muWorksheet.Name = "muWorksheet"
        Me.muWorksheet.Size = New System.Drawing.Size(729, 209)
        Me.muWorksheet.Sorted = True
        Me.muWorksheet.TabIndex = 0
        '
        'UiGroupBox3
        '
        Me.UiGroupBox3.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlFill
        Me.UiGroupBox3.Controls.Add(Me.UiCheckBoxReadUTF8)
        Me.UiGroupBox3.Controls.Add(Me.LabelNumberRecords)
        Me.UiGroupBox3.Controls.Add(Me.UiButtonWorkSheetUse)
        Me.UiGroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox3.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox3.Location = New System.Drawing.Point(3, 225)
        Me.UiGroupBox3.Name = "UiGroupBox3"
        Me.UiGroupBox3.Size = New System.Drawing.Size(729, 30)
        Me.UiGroupBox3.TabIndex = 2
        Me.UiGroupBox3.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxReadUTF8
        '
        Me.UiCheckBoxReadUTF8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiCheckBoxReadUTF8.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxReadUTF8.Location = New System.Drawing.Point(480, 2)
        Me.UiCheckBoxReadUTF8.Name = "UiCheckBoxReadUTF8"
        Me.UiCheckBoxReadUTF8.Size = New System.Drawing.Size(135, 23)
        Me.UiCheckBoxReadUTF8.TabIndex = 3
        Me.UiCheckBoxReadUTF8.Text = "Read CSV as UTF8"
        Me.UiCheckBoxReadUTF8.UseCompatibleTextRendering = True
        Me.UiCheckBoxReadUTF8.VisualStyleManager = Me.VisualStyleManagerMain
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
        'LabelNumberRecords
        '
        Me.LabelNumberRecords.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelNumberRecords.BackColor = System.Drawing.Color.Transparent
        Me.LabelNumberRecords.ForeColor = System.Drawing.Color.Red
        Me.LabelNumberRecords.Location = New System.Drawing.Point(0, -4)
        Me.LabelNumberRecords.Name = "LabelNumberRecords"
        Me.LabelNumberRecords.Size = New System.Drawing.Size(370, 37)
        Me.LabelNumberRecords.TabIndex = 2
        Me.LabelNumberRecords.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UiButtonWorkSheetUse
        '
        Me.UiButtonWorkSheetUse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonWorkSheetUse.HighlightActiveButton = False
        Me.UiButtonWorkSheetUse.Location = New System.Drawing.Point(621, 3)
        Me.UiButtonWorkSheetUse.Name = "UiButtonWorkSheetUse"
        Me.UiButtonWorkSheetUse.Size = New System.Drawing.Size(105, 23)
        Me.UiButtonWorkSheetUse.TabIndex = 1
        Me.UiButtonWorkSheetUse.Text = "Use"
        Me.UiButtonWorkSheetUse.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlFill
        Me.UiGroupBox2.Controls.Add(Me.LabelLoading)
        Me.UiGroupBox2.Controls.Add(Me.muWorksheet)
        Me.UiGroupBox2.Controls.Add(Me.UiGroupBox3)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 50)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(735, 258)
        Me.UiGroupBox2.TabIndex = 32
        Me.UiGroupBox2.Text = "Select WorkSheet/Table"
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelLoading
        '
        Me.LabelLoading.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LabelLoading.BackColor = System.Drawing.Color.Khaki
        Me.LabelLoading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelLoading.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLoading.Location = New System.Drawing.Point(248, 16)
        Me.LabelLoading.Name = "LabelLoading"
        Me.LabelLoading.Size = New System.Drawing.Size(170, 28)
        Me.LabelLoading.TabIndex = 3
        Me.LabelLoading.Text = "Loading Data"
        Me.LabelLoading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelLoading.Visible = False
        '
        'muInputFile
        '
        Me.muInputFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.muInputFile.BackColor = System.Drawing.Color.Transparent
        Me.muInputFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.muInputFile.Location = New System.Drawing.Point(47, 16)
        Me.muInputFile.Name = "muInputFile"
        Me.muInputFile.Size = New System.Drawing.Size(583, 23)
        Me.muInputFile.TabIndex = 5
        Me.muInputFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UiButtonSelectFile
        '
        Me.UiButtonSelectFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSelectFile.HighlightActiveButton = False
        Me.UiButtonSelectFile.Location = New System.Drawing.Point(636, 16)
        Me.UiButtonSelectFile.Name = "UiButtonSelectFile"
        Me.UiButtonSelectFile.Size = New System.Drawing.Size(93, 23)
        Me.UiButtonSelectFile.TabIndex = 0
        Me.UiButtonSelectFile.Text = "Select File"
        Me.UiButtonSelectFile.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlFill
        Me.UiGroupBox1.Controls.Add(Me.UiButtonSystemDSN)
        Me.UiGroupBox1.Controls.Add(Me.muInputFile)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonSelectFile)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(735, 50)
        Me.UiGroupBox1.TabIndex = 31
        Me.UiGroupBox1.Text = "Select Incoming Data Source"
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSystemDSN
        '
        Me.UiButtonSystemDSN.HighlightActiveButton = False
        Me.UiButtonSystemDSN.Icon = CType(resources.GetObject("UiButtonSystemDSN.Icon"), System.Drawing.Icon)
        Me.UiButtonSystemDSN.Location = New System.Drawing.Point(6, 16)
        Me.UiButtonSystemDSN.Name = "UiButtonSystemDSN"
        Me.UiButtonSystemDSN.Size = New System.Drawing.Size(35, 23)
        Me.UiButtonSystemDSN.TabIndex = 6
        Me.UiButtonSystemDSN.ToolTipText = "Use a SYSTEM DSN to access data"
        Me.UiButtonSystemDSN.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'DataFileLoader2008
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Name = "DataFileLoader2008"
        Me.Size = New System.Drawing.Size(735, 308)
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox3.ResumeLayout(False)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents muWorksheet As System.Windows.Forms.ListBox
    Friend WithEvents UiGroupBox3 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents LabelNumberRecords As System.Windows.Forms.Label
    Friend WithEvents UiButtonWorkSheetUse As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents muInputFile As System.Windows.Forms.Label
    Friend WithEvents OD2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents UiButtonSelectFile As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents LabelLoading As System.Windows.Forms.Label
    Friend WithEvents UiButtonSystemDSN As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiCheckBoxReadUTF8 As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MassBulkBackup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MassBulkBackup))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Dim UiComboBoxItem1 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem2 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem3 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem4 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem5 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem6 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem7 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem8 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem9 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Me.UiGroupBoxMain = New Janus.Windows.EditControls.UIGroupBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.UiGroupBoxTablesToExport = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.CLBObjects = New System.Windows.Forms.CheckedListBox()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonSelectNone = New Janus.Windows.EditControls.UIButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiButtonSelectAll = New Janus.Windows.EditControls.UIButton()
        Me.UiCheckBoxExportAllTables = New Janus.Windows.EditControls.UICheckBox()
        Me.UiGroupBoxControl = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon5 = New DemandTools.HelpIcon()
        Me.UiGroupBoxExportFileName = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon2 = New DemandTools.HelpIcon()
        Me.LabelExportFileName = New System.Windows.Forms.Label()
        Me.UiButtonSelectFile = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBoxFileType = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiCheckBoxAppendTime = New Janus.Windows.EditControls.UICheckBox()
        Me.UiComboBoxCSVsep = New Janus.Windows.EditControls.UIComboBox()
        Me.UiCheckBoxAppendDate = New Janus.Windows.EditControls.UICheckBox()
        Me.UiRadioButtonDatabase = New Janus.Windows.EditControls.UIRadioButton()
        Me.LabelCSVSeparator = New System.Windows.Forms.Label()
        Me.UiRadioButtonCSV = New Janus.Windows.EditControls.UIRadioButton()
        Me.LabelEncoding = New System.Windows.Forms.Label()
        Me.UiComboBoxEncoding = New Janus.Windows.EditControls.UIComboBox()
        Me.UiGroupBoxStatus = New Janus.Windows.EditControls.UIGroupBox()
        Me.buTV = New Crownwood.DotNetMagic.Controls.TreeControl()
        Me.bulkImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBox = New Janus.Windows.EditControls.UIGroupBox()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.mbbPB = New System.Windows.Forms.ProgressBar()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon3 = New DemandTools.HelpIcon()
        Me.HelpIcon4 = New DemandTools.HelpIcon()
        Me.UiButtonClearScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonLoadScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonExport = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSaveScenario = New Janus.Windows.EditControls.UIButton()
        Me.sdExport = New System.Windows.Forms.SaveFileDialog()
        Me.TimerStatus = New System.Windows.Forms.Timer(Me.components)
        Me.SaveScenario = New System.Windows.Forms.SaveFileDialog()
        Me.LoadScenario = New System.Windows.Forms.OpenFileDialog()
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.UiGroupBoxMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxMain.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.UiGroupBoxTablesToExport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxTablesToExport.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.UiGroupBoxControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxControl.SuspendLayout()
        CType(Me.UiGroupBoxExportFileName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxExportFileName.SuspendLayout()
        CType(Me.UiGroupBoxFileType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxFileType.SuspendLayout()
        CType(Me.UiGroupBoxStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxStatus.SuspendLayout()
        CType(Me.StatusBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusBox.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiGroupBoxMain
        '
        Me.UiGroupBoxMain.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxMain.Controls.Add(Me.SplitContainer1)
        Me.UiGroupBoxMain.Controls.Add(Me.UiGroupBox1)
        Me.UiGroupBoxMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxMain.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxMain.Name = "UiGroupBoxMain"
        Me.UiGroupBoxMain.Size = New System.Drawing.Size(1068, 572)
        Me.UiGroupBoxMain.TabIndex = 0
        Me.UiGroupBoxMain.Text = "MassBulkBackup"
        Me.UiGroupBoxMain.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 16)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.UiGroupBoxTablesToExport)
        Me.SplitContainer1.Panel1.Controls.Add(Me.UiGroupBoxControl)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.UiGroupBoxStatus)
        Me.SplitContainer1.Size = New System.Drawing.Size(1062, 521)
        Me.SplitContainer1.SplitterDistance = 544
        Me.SplitContainer1.TabIndex = 1
        '
        'UiGroupBoxTablesToExport
        '
        Me.UiGroupBoxTablesToExport.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxTablesToExport.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBoxTablesToExport.Controls.Add(Me.CLBObjects)
        Me.UiGroupBoxTablesToExport.Controls.Add(Me.UiGroupBox2)
        Me.UiGroupBoxTablesToExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxTablesToExport.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxTablesToExport.Name = "UiGroupBoxTablesToExport"
        Me.UiGroupBoxTablesToExport.Size = New System.Drawing.Size(544, 333)
        Me.UiGroupBoxTablesToExport.TabIndex = 0
        Me.UiGroupBoxTablesToExport.Text = "Tables to Export"
        Me.UiGroupBoxTablesToExport.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 166
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(91, 0)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 8
        '
        'CLBObjects
        '
        Me.CLBObjects.CheckOnClick = True
        Me.CLBObjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CLBObjects.Location = New System.Drawing.Point(3, 16)
        Me.CLBObjects.Name = "CLBObjects"
        Me.CLBObjects.Size = New System.Drawing.Size(538, 278)
        Me.CLBObjects.TabIndex = 7
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox2.Controls.Add(Me.UiButtonSelectNone)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonSelectAll)
        Me.UiGroupBox2.Controls.Add(Me.UiCheckBoxExportAllTables)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox2.Location = New System.Drawing.Point(3, 294)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(538, 36)
        Me.UiGroupBox2.TabIndex = 0
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSelectNone
        '
        Me.UiButtonSelectNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSelectNone.HighlightActiveButton = False
        Me.UiButtonSelectNone.Location = New System.Drawing.Point(423, 3)
        Me.UiButtonSelectNone.Name = "UiButtonSelectNone"
        Me.UiButtonSelectNone.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonSelectNone.TabIndex = 0
        Me.UiButtonSelectNone.Text = "Select None"
        Me.UiButtonSelectNone.VisualStyleManager = Me.VisualStyleManagerMain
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
        'UiButtonSelectAll
        '
        Me.UiButtonSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSelectAll.HighlightActiveButton = False
        Me.UiButtonSelectAll.Location = New System.Drawing.Point(305, 3)
        Me.UiButtonSelectAll.Name = "UiButtonSelectAll"
        Me.UiButtonSelectAll.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonSelectAll.TabIndex = 0
        Me.UiButtonSelectAll.Text = "Select All"
        Me.UiButtonSelectAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxExportAllTables
        '
        Me.UiCheckBoxExportAllTables.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxExportAllTables.Location = New System.Drawing.Point(6, 3)
        Me.UiCheckBoxExportAllTables.Name = "UiCheckBoxExportAllTables"
        Me.UiCheckBoxExportAllTables.Size = New System.Drawing.Size(137, 23)
        Me.UiCheckBoxExportAllTables.TabIndex = 0
        Me.UiCheckBoxExportAllTables.Text = "Export All Tables"
        Me.UiCheckBoxExportAllTables.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxControl
        '
        Me.UiGroupBoxControl.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxControl.Controls.Add(Me.HelpIcon5)
        Me.UiGroupBoxControl.Controls.Add(Me.UiGroupBoxExportFileName)
        Me.UiGroupBoxControl.Controls.Add(Me.UiGroupBoxFileType)
        Me.UiGroupBoxControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxControl.Location = New System.Drawing.Point(0, 333)
        Me.UiGroupBoxControl.Name = "UiGroupBoxControl"
        Me.UiGroupBoxControl.Size = New System.Drawing.Size(544, 188)
        Me.UiGroupBoxControl.TabIndex = 0
        Me.UiGroupBoxControl.Text = "Control"
        Me.UiGroupBoxControl.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon5
        '
        Me.HelpIcon5.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon5.IconHelpText = resources.GetString("HelpIcon5.IconHelpText")
        Me.HelpIcon5.IconIndex = 173
        Me.HelpIcon5.IconNumber = 2
        Me.HelpIcon5.Location = New System.Drawing.Point(53, 0)
        Me.HelpIcon5.Name = "HelpIcon5"
        Me.HelpIcon5.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon5.TabIndex = 10
        '
        'UiGroupBoxExportFileName
        '
        Me.UiGroupBoxExportFileName.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxExportFileName.Controls.Add(Me.HelpIcon2)
        Me.UiGroupBoxExportFileName.Controls.Add(Me.LabelExportFileName)
        Me.UiGroupBoxExportFileName.Controls.Add(Me.UiButtonSelectFile)
        Me.UiGroupBoxExportFileName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxExportFileName.Location = New System.Drawing.Point(3, 100)
        Me.UiGroupBoxExportFileName.Name = "UiGroupBoxExportFileName"
        Me.UiGroupBoxExportFileName.Size = New System.Drawing.Size(538, 85)
        Me.UiGroupBoxExportFileName.TabIndex = 0
        Me.UiGroupBoxExportFileName.Text = "Export File Name"
        Me.UiGroupBoxExportFileName.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon2
        '
        Me.HelpIcon2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 167
        Me.HelpIcon2.IconNumber = 3
        Me.HelpIcon2.Location = New System.Drawing.Point(390, 55)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 9
        '
        'LabelExportFileName
        '
        Me.LabelExportFileName.BackColor = System.Drawing.Color.Transparent
        Me.LabelExportFileName.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelExportFileName.Location = New System.Drawing.Point(3, 16)
        Me.LabelExportFileName.Name = "LabelExportFileName"
        Me.LabelExportFileName.Size = New System.Drawing.Size(532, 35)
        Me.LabelExportFileName.TabIndex = 1
        Me.LabelExportFileName.Text = "CSV Export Directory"
        '
        'UiButtonSelectFile
        '
        Me.UiButtonSelectFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSelectFile.HighlightActiveButton = False
        Me.UiButtonSelectFile.Location = New System.Drawing.Point(420, 56)
        Me.UiButtonSelectFile.Name = "UiButtonSelectFile"
        Me.UiButtonSelectFile.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonSelectFile.TabIndex = 0
        Me.UiButtonSelectFile.Text = "Select Directory"
        Me.UiButtonSelectFile.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxFileType
        '
        Me.UiGroupBoxFileType.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxFileType.Controls.Add(Me.UiCheckBoxAppendTime)
        Me.UiGroupBoxFileType.Controls.Add(Me.UiComboBoxCSVsep)
        Me.UiGroupBoxFileType.Controls.Add(Me.UiCheckBoxAppendDate)
        Me.UiGroupBoxFileType.Controls.Add(Me.UiRadioButtonDatabase)
        Me.UiGroupBoxFileType.Controls.Add(Me.LabelCSVSeparator)
        Me.UiGroupBoxFileType.Controls.Add(Me.UiRadioButtonCSV)
        Me.UiGroupBoxFileType.Controls.Add(Me.LabelEncoding)
        Me.UiGroupBoxFileType.Controls.Add(Me.UiComboBoxEncoding)
        Me.UiGroupBoxFileType.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxFileType.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxFileType.Location = New System.Drawing.Point(3, 16)
        Me.UiGroupBoxFileType.Name = "UiGroupBoxFileType"
        Me.UiGroupBoxFileType.Size = New System.Drawing.Size(538, 84)
        Me.UiGroupBoxFileType.TabIndex = 11
        Me.UiGroupBoxFileType.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxAppendTime
        '
        Me.UiCheckBoxAppendTime.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxAppendTime.Location = New System.Drawing.Point(6, 55)
        Me.UiCheckBoxAppendTime.Name = "UiCheckBoxAppendTime"
        Me.UiCheckBoxAppendTime.Size = New System.Drawing.Size(268, 18)
        Me.UiCheckBoxAppendTime.TabIndex = 2
        Me.UiCheckBoxAppendTime.Text = "Append Time To Export Directory (hhmmss)"
        Me.UiCheckBoxAppendTime.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiComboBoxCSVsep
        '
        UiComboBoxItem1.FormatStyle.Alpha = 0
        UiComboBoxItem1.IsSeparator = False
        UiComboBoxItem1.Text = "Comma"
        UiComboBoxItem1.Value = "Comma"
        UiComboBoxItem2.FormatStyle.Alpha = 0
        UiComboBoxItem2.IsSeparator = False
        UiComboBoxItem2.Text = "Tab"
        UiComboBoxItem2.Value = "Tab"
        Me.UiComboBoxCSVsep.Items.AddRange(New Janus.Windows.EditControls.UIComboBoxItem() {UiComboBoxItem1, UiComboBoxItem2})
        Me.UiComboBoxCSVsep.Location = New System.Drawing.Point(366, 54)
        Me.UiComboBoxCSVsep.Name = "UiComboBoxCSVsep"
        Me.UiComboBoxCSVsep.SelectedIndex = 0
        Me.UiComboBoxCSVsep.Size = New System.Drawing.Size(123, 20)
        Me.UiComboBoxCSVsep.TabIndex = 28
        Me.UiComboBoxCSVsep.Text = "Comma"
        Me.UiComboBoxCSVsep.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxAppendDate
        '
        Me.UiCheckBoxAppendDate.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxAppendDate.Location = New System.Drawing.Point(6, 32)
        Me.UiCheckBoxAppendDate.Name = "UiCheckBoxAppendDate"
        Me.UiCheckBoxAppendDate.Size = New System.Drawing.Size(268, 18)
        Me.UiCheckBoxAppendDate.TabIndex = 1
        Me.UiCheckBoxAppendDate.Text = "Append Date To Export Directory (yyyymmdd)"
        Me.UiCheckBoxAppendDate.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonDatabase
        '
        Me.UiRadioButtonDatabase.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonDatabase.Location = New System.Drawing.Point(6, 3)
        Me.UiRadioButtonDatabase.Name = "UiRadioButtonDatabase"
        Me.UiRadioButtonDatabase.Size = New System.Drawing.Size(152, 23)
        Me.UiRadioButtonDatabase.TabIndex = 1
        Me.UiRadioButtonDatabase.Text = "Save as Access Database"
        Me.UiRadioButtonDatabase.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelCSVSeparator
        '
        Me.LabelCSVSeparator.AutoSize = True
        Me.LabelCSVSeparator.BackColor = System.Drawing.Color.Transparent
        Me.LabelCSVSeparator.Location = New System.Drawing.Point(280, 58)
        Me.LabelCSVSeparator.Name = "LabelCSVSeparator"
        Me.LabelCSVSeparator.Size = New System.Drawing.Size(80, 13)
        Me.LabelCSVSeparator.TabIndex = 27
        Me.LabelCSVSeparator.Text = "CSV Separator:"
        '
        'UiRadioButtonCSV
        '
        Me.UiRadioButtonCSV.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonCSV.Checked = True
        Me.UiRadioButtonCSV.Location = New System.Drawing.Point(164, 3)
        Me.UiRadioButtonCSV.Name = "UiRadioButtonCSV"
        Me.UiRadioButtonCSV.Size = New System.Drawing.Size(90, 23)
        Me.UiRadioButtonCSV.TabIndex = 1
        Me.UiRadioButtonCSV.TabStop = True
        Me.UiRadioButtonCSV.Text = "Save as CSV"
        Me.UiRadioButtonCSV.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelEncoding
        '
        Me.LabelEncoding.AutoSize = True
        Me.LabelEncoding.BackColor = System.Drawing.Color.Transparent
        Me.LabelEncoding.Location = New System.Drawing.Point(281, 35)
        Me.LabelEncoding.Name = "LabelEncoding"
        Me.LabelEncoding.Size = New System.Drawing.Size(79, 13)
        Me.LabelEncoding.TabIndex = 26
        Me.LabelEncoding.Text = "CSV Encoding:"
        '
        'UiComboBoxEncoding
        '
        Me.UiComboBoxEncoding.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        UiComboBoxItem3.FormatStyle.Alpha = 0
        UiComboBoxItem3.IsSeparator = False
        UiComboBoxItem3.Text = "Default"
        UiComboBoxItem4.FormatStyle.Alpha = 0
        UiComboBoxItem4.IsSeparator = False
        UiComboBoxItem4.Text = "UTF8"
        UiComboBoxItem5.FormatStyle.Alpha = 0
        UiComboBoxItem5.IsSeparator = False
        UiComboBoxItem5.Text = "Unicode"
        UiComboBoxItem6.FormatStyle.Alpha = 0
        UiComboBoxItem6.IsSeparator = False
        UiComboBoxItem6.Text = "ASCII"
        UiComboBoxItem7.FormatStyle.Alpha = 0
        UiComboBoxItem7.IsSeparator = False
        UiComboBoxItem7.Text = "BigEndianUnicode"
        UiComboBoxItem8.FormatStyle.Alpha = 0
        UiComboBoxItem8.IsSeparator = False
        UiComboBoxItem8.Text = "UTF32"
        UiComboBoxItem9.FormatStyle.Alpha = 0
        UiComboBoxItem9.IsSeparator = False
        UiComboBoxItem9.Text = "UTF7"
        Me.UiComboBoxEncoding.Items.AddRange(New Janus.Windows.EditControls.UIComboBoxItem() {UiComboBoxItem3, UiComboBoxItem4, UiComboBoxItem5, UiComboBoxItem6, UiComboBoxItem7, UiComboBoxItem8, UiComboBoxItem9})
        Me.UiComboBoxEncoding.Location = New System.Drawing.Point(366, 31)
        Me.UiComboBoxEncoding.Name = "UiComboBoxEncoding"
        Me.UiComboBoxEncoding.SelectedIndex = 0
        Me.UiComboBoxEncoding.Size = New System.Drawing.Size(123, 20)
        Me.UiComboBoxEncoding.TabIndex = 25
        Me.UiComboBoxEncoding.Text = "Default"
        Me.UiComboBoxEncoding.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxStatus
        '
        Me.UiGroupBoxStatus.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxStatus.Controls.Add(Me.buTV)
        Me.UiGroupBoxStatus.Controls.Add(Me.StatusBox)
        Me.UiGroupBoxStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxStatus.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxStatus.Name = "UiGroupBoxStatus"
        Me.UiGroupBoxStatus.Size = New System.Drawing.Size(514, 521)
        Me.UiGroupBoxStatus.TabIndex = 0
        Me.UiGroupBoxStatus.Text = "Status"
        Me.UiGroupBoxStatus.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'buTV
        '
        Me.buTV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buTV.FocusNode = Nothing
        Me.buTV.HotBackColor = System.Drawing.Color.Empty
        Me.buTV.HotForeColor = System.Drawing.Color.Empty
        Me.buTV.ImageList = Me.bulkImageList
        Me.buTV.Location = New System.Drawing.Point(3, 16)
        Me.buTV.Name = "buTV"
        Me.buTV.SelectedNode = Nothing
        Me.buTV.SelectedNoFocusBackColor = System.Drawing.SystemColors.Control
        Me.buTV.Size = New System.Drawing.Size(508, 461)
        Me.buTV.TabIndex = 4
        Me.buTV.Text = "buTV"
        '
        'bulkImageList
        '
        Me.bulkImageList.ImageStream = CType(resources.GetObject("bulkImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.bulkImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.bulkImageList.Images.SetKeyName(0, "hourglass.png")
        Me.bulkImageList.Images.SetKeyName(1, "gear_view.png")
        Me.bulkImageList.Images.SetKeyName(2, "gear_ok.png")
        Me.bulkImageList.Images.SetKeyName(3, "row_add.png")
        Me.bulkImageList.Images.SetKeyName(4, "check.png")
        Me.bulkImageList.Images.SetKeyName(5, "delete.png")
        '
        'StatusBox
        '
        Me.StatusBox.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.StatusBox.Controls.Add(Me.LabelStatus)
        Me.StatusBox.Controls.Add(Me.mbbPB)
        Me.StatusBox.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusBox.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.StatusBox.Location = New System.Drawing.Point(3, 477)
        Me.StatusBox.Name = "StatusBox"
        Me.StatusBox.Size = New System.Drawing.Size(508, 41)
        Me.StatusBox.TabIndex = 3
        Me.StatusBox.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelStatus
        '
        Me.LabelStatus.BackColor = System.Drawing.Color.Transparent
        Me.LabelStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelStatus.Location = New System.Drawing.Point(0, 0)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Padding = New System.Windows.Forms.Padding(15, 0, 15, 0)
        Me.LabelStatus.Size = New System.Drawing.Size(508, 31)
        Me.LabelStatus.TabIndex = 1
        Me.LabelStatus.Text = "Export Status"
        '
        'mbbPB
        '
        Me.mbbPB.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.mbbPB.Location = New System.Drawing.Point(0, 31)
        Me.mbbPB.Name = "mbbPB"
        Me.mbbPB.Size = New System.Drawing.Size(508, 10)
        Me.mbbPB.TabIndex = 2
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.HelpIcon3)
        Me.UiGroupBox1.Controls.Add(Me.HelpIcon4)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonClearScenario)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonLoadScenario)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonExport)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonSaveScenario)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(3, 537)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(1062, 32)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon3
        '
        Me.HelpIcon3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
        Me.HelpIcon3.IconIndex = 168
        Me.HelpIcon3.IconNumber = 4
        Me.HelpIcon3.Location = New System.Drawing.Point(1035, 6)
        Me.HelpIcon3.Name = "HelpIcon3"
        Me.HelpIcon3.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon3.TabIndex = 10
        '
        'HelpIcon4
        '
        Me.HelpIcon4.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon4.IconHelpText = resources.GetString("HelpIcon4.IconHelpText")
        Me.HelpIcon4.IconIndex = 169
        Me.HelpIcon4.IconNumber = 5
        Me.HelpIcon4.Location = New System.Drawing.Point(354, 4)
        Me.HelpIcon4.Name = "HelpIcon4"
        Me.HelpIcon4.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon4.TabIndex = 11
        '
        'UiButtonClearScenario
        '
        Me.UiButtonClearScenario.HighlightActiveButton = False
        Me.UiButtonClearScenario.Icon = CType(resources.GetObject("UiButtonClearScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonClearScenario.Location = New System.Drawing.Point(239, 4)
        Me.UiButtonClearScenario.Name = "UiButtonClearScenario"
        Me.UiButtonClearScenario.Size = New System.Drawing.Size(109, 22)
        Me.UiButtonClearScenario.TabIndex = 4
        Me.UiButtonClearScenario.Text = "Clear Scenario"
        Me.UiButtonClearScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.Enabled = False
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(829, 6)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonLoadScenario
        '
        Me.UiButtonLoadScenario.HighlightActiveButton = False
        Me.UiButtonLoadScenario.Image = CType(resources.GetObject("UiButtonLoadScenario.Image"), System.Drawing.Image)
        Me.UiButtonLoadScenario.Location = New System.Drawing.Point(3, 3)
        Me.UiButtonLoadScenario.Name = "UiButtonLoadScenario"
        Me.UiButtonLoadScenario.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonLoadScenario.TabIndex = 3
        Me.UiButtonLoadScenario.Text = "Load Scenario"
        Me.UiButtonLoadScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonExport
        '
        Me.UiButtonExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonExport.HighlightActiveButton = False
        Me.UiButtonExport.Location = New System.Drawing.Point(947, 6)
        Me.UiButtonExport.Name = "UiButtonExport"
        Me.UiButtonExport.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonExport.TabIndex = 0
        Me.UiButtonExport.Text = "Export"
        Me.UiButtonExport.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSaveScenario
        '
        Me.UiButtonSaveScenario.HighlightActiveButton = False
        Me.UiButtonSaveScenario.Image = CType(resources.GetObject("UiButtonSaveScenario.Image"), System.Drawing.Image)
        Me.UiButtonSaveScenario.Location = New System.Drawing.Point(121, 3)
        Me.UiButtonSaveScenario.Name = "UiButtonSaveScenario"
        Me.UiButtonSaveScenario.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonSaveScenario.TabIndex = 2
        Me.UiButtonSaveScenario.Text = "Save Scenario"
        Me.UiButtonSaveScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TimerStatus
        '
        Me.TimerStatus.Interval = 1000
        '
        'MassBulkBackup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.UiGroupBoxMain)
        Me.Name = "MassBulkBackup"
        Me.Size = New System.Drawing.Size(1068, 572)
        CType(Me.UiGroupBoxMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxMain.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.UiGroupBoxTablesToExport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxTablesToExport.ResumeLayout(False)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        CType(Me.UiGroupBoxControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxControl.ResumeLayout(False)
        CType(Me.UiGroupBoxExportFileName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxExportFileName.ResumeLayout(False)
        CType(Me.UiGroupBoxFileType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxFileType.ResumeLayout(False)
        Me.UiGroupBoxFileType.PerformLayout()
        CType(Me.UiGroupBoxStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxStatus.ResumeLayout(False)
        CType(Me.StatusBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusBox.ResumeLayout(False)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UiGroupBoxMain As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxStatus As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxTablesToExport As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxControl As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonSelectNone As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonSelectAll As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonExport As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBoxExportFileName As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiCheckBoxExportAllTables As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents LabelExportFileName As System.Windows.Forms.Label
    Friend WithEvents UiButtonSelectFile As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonSaveScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonLoadScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents CLBObjects As System.Windows.Forms.CheckedListBox
    Friend WithEvents sdExport As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TimerStatus As System.Windows.Forms.Timer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents StatusBox As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents bulkImageList As System.Windows.Forms.ImageList
    Friend WithEvents buTV As Crownwood.DotNetMagic.Controls.TreeControl
    Friend WithEvents mbbPB As System.Windows.Forms.ProgressBar
    Friend WithEvents SaveScenario As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LoadScenario As System.Windows.Forms.OpenFileDialog
    Friend WithEvents UiButtonClearScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents HelpIcon1 As HelpIcon
    Friend WithEvents HelpIcon2 As HelpIcon
    Friend WithEvents HelpIcon3 As HelpIcon
    Friend WithEvents HelpIcon4 As HelpIcon
    Friend WithEvents UiRadioButtonCSV As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonDatabase As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents LabelEncoding As System.Windows.Forms.Label
    Friend WithEvents UiComboBoxEncoding As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents LabelCSVSeparator As System.Windows.Forms.Label
    Friend WithEvents UiComboBoxCSVsep As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents HelpIcon5 As HelpIcon
    Friend WithEvents UiGroupBoxFileType As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiCheckBoxAppendTime As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxAppendDate As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

End Class

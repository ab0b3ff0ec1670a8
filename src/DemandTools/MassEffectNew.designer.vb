Partial Class MassEffectNew
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MassEffectNew))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme
        Dim JanusColorScheme2 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme
        Dim TreeViewFormatStyle1 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle
        Dim ExplorerBarGroup1 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup
        Dim ExplorerBarGroup2 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup
        Dim ExplorerBarGroup3 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup
        Dim ExplorerBarGroup4 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup
        Me.ExplorerBarContainerControl1 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl
        Me.HelpIcon6 = New DemandTools.HelpIcon
        Me.UiCheckBoxProcessBlank = New Janus.Windows.EditControls.UICheckBox
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.HelpIcon3 = New DemandTools.HelpIcon
        Me.UiRadioButtonUnDelete = New Janus.Windows.EditControls.UIRadioButton
        Me.UiCheckBoxHardDelete = New Janus.Windows.EditControls.UICheckBox
        Me.UiCheckBoxRestoreFile = New Janus.Windows.EditControls.UICheckBox
        Me.UiCheckBoxUseBulk = New Janus.Windows.EditControls.UICheckBox
        Me.UiRadioButtonExport = New Janus.Windows.EditControls.UIRadioButton
        Me.UiRadioButtonDelete = New Janus.Windows.EditControls.UIRadioButton
        Me.UiRadioButtonUpsert = New Janus.Windows.EditControls.UIRadioButton
        Me.UiRadioButtonInsert = New Janus.Windows.EditControls.UIRadioButton
        Me.UiRadioButtonUpdate = New Janus.Windows.EditControls.UIRadioButton
        Me.ExplorerBarContainerControl2 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl
        Me.UiGroupBoxBulkSettings = New Janus.Windows.EditControls.UIGroupBox
        Me.HelpIcon8 = New DemandTools.HelpIcon
        Me.UiGroupBox4 = New Janus.Windows.EditControls.UIGroupBox
        Me.UiCheckBoxCombineFile = New Janus.Windows.EditControls.UICheckBox
        Me.UiCheckBoxErrorFile = New Janus.Windows.EditControls.UICheckBox
        Me.UiCheckBoxSuccessFile = New Janus.Windows.EditControls.UICheckBox
        Me.LabelBatchSize = New System.Windows.Forms.Label
        Me.IntegerUpDownBulkSize = New Janus.Windows.GridEX.EditControls.IntegerUpDown
        Me.UiCheckBoxSerial = New Janus.Windows.EditControls.UICheckBox
        Me.IntegerUpDownEnd = New Janus.Windows.GridEX.EditControls.IntegerUpDown
        Me.IntegerUpDownStart = New Janus.Windows.GridEX.EditControls.IntegerUpDown
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.ExplorerBarContainerControl4 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl
        Me.UiGroupBoxErrorInfo = New Janus.Windows.EditControls.UIGroupBox
        Me.LabelErrorCount = New System.Windows.Forms.Label
        Me.LabelErrorText = New System.Windows.Forms.Label
        Me.UiButtonShowErrors = New Janus.Windows.EditControls.UIButton
        Me.UiProgressBarStatus = New Janus.Windows.EditControls.UIProgressBar
        Me.lblmuStatus = New System.Windows.Forms.Label
        Me.ExplorerBarContainerControl3 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl
        Me.UiButtonGetMetaData = New Janus.Windows.EditControls.UIButton
        Me.UiButton1 = New Janus.Windows.EditControls.UIButton
        Me.bStop = New Janus.Windows.EditControls.UIButton
        Me.bMassUpdate = New Janus.Windows.EditControls.UIButton
        Me.__DataImport1 = New ZenneNor.DataFileLoader2008
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox
        Me.HelpIcon12 = New DemandTools.HelpIcon
        Me.HelpIcon11 = New DemandTools.HelpIcon
        Me.TextBoxShortScenarioDescription = New System.Windows.Forms.TextBox
        Me.label_STD_ShortDescription = New System.Windows.Forms.Label
        Me.UiButtonSaveScenario = New Janus.Windows.EditControls.UIButton
        Me.UiButtonClearScenario = New Janus.Windows.EditControls.UIButton
        Me.UiButtonLoadScenario = New Janus.Windows.EditControls.UIButton
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox
        Me.HelpIcon5 = New DemandTools.HelpIcon
        Me.uIGroupBoxMapping_Control = New Janus.Windows.EditControls.UIGroupBox
        Me.TvDestination = New LidorSystems.IntegralUI.Lists.TreeView
        Me.ImageListMassEffectNew = New System.Windows.Forms.ImageList(Me.components)
        Me.uIGroupBoxSorting = New Janus.Windows.EditControls.UIGroupBox
        Me.TextBoxLimitObjects = New System.Windows.Forms.TextBox
        Me.lblLabelLimit = New System.Windows.Forms.Label
        Me.HelpIcon4 = New DemandTools.HelpIcon
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.ExplorerBar1 = New Janus.Windows.ExplorerBar.ExplorerBar
        Me.HelpIcon10 = New DemandTools.HelpIcon
        Me.HelpIcon9 = New DemandTools.HelpIcon
        Me.HelpIcon7 = New DemandTools.HelpIcon
        Me.HelpIcon2 = New DemandTools.HelpIcon
        Me.TvSource = New LidorSystems.IntegralUI.Lists.TreeView
        Me.mu_LableLoading = New System.Windows.Forms.Label
        Me.muDestNodeMenu = New System.Windows.Forms.ContextMenu
        Me.OpenFileScenario = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileScenario = New System.Windows.Forms.SaveFileDialog
        Me.massEffectTimer = New System.Windows.Forms.Timer(Me.components)
        Me.BulkDoneTimer = New System.Windows.Forms.Timer(Me.components)
        Me.HelpIcon1 = New DemandTools.HelpIcon
        Me.uIGroupBoxMeErrors = New Janus.Windows.EditControls.UIGroupBox
        Me.TextBoxMassEffectErrors = New System.Windows.Forms.TextBox
        Me.SplitterErrors = New System.Windows.Forms.Splitter
        Me.ExplorerBarContainerControl1.SuspendLayout()
        Me.ExplorerBarContainerControl2.SuspendLayout()
        CType(Me.UiGroupBoxBulkSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxBulkSettings.SuspendLayout()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox4.SuspendLayout()
        Me.ExplorerBarContainerControl4.SuspendLayout()
        CType(Me.UiGroupBoxErrorInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxErrorInfo.SuspendLayout()
        Me.ExplorerBarContainerControl3.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.uIGroupBoxMapping_Control, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxMapping_Control.SuspendLayout()
        CType(Me.TvDestination, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uIGroupBoxSorting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxSorting.SuspendLayout()
        CType(Me.ExplorerBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExplorerBar1.SuspendLayout()
        CType(Me.TvSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uIGroupBoxMeErrors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxMeErrors.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExplorerBarContainerControl1
        '
        Me.ExplorerBarContainerControl1.Controls.Add(Me.HelpIcon6)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiCheckBoxProcessBlank)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.HelpIcon3)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiRadioButtonUnDelete)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiCheckBoxHardDelete)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiCheckBoxRestoreFile)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiCheckBoxUseBulk)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiRadioButtonExport)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiRadioButtonDelete)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiRadioButtonUpsert)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiRadioButtonInsert)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiRadioButtonUpdate)
        Me.ExplorerBarContainerControl1.Location = New System.Drawing.Point(8, 33)
        Me.ExplorerBarContainerControl1.Name = "ExplorerBarContainerControl1"
        Me.ExplorerBarContainerControl1.Size = New System.Drawing.Size(223, 172)
        Me.ExplorerBarContainerControl1.TabIndex = 2
        '
        'HelpIcon6
        '
        Me.HelpIcon6.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon6.IconHelpText = resources.GetString("HelpIcon6.IconHelpText")
        Me.HelpIcon6.IconIndex = 157
        Me.HelpIcon6.IconNumber = 6
        Me.HelpIcon6.Location = New System.Drawing.Point(191, 143)
        Me.HelpIcon6.Name = "HelpIcon6"
        Me.HelpIcon6.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon6.TabIndex = 42
        '
        'UiCheckBoxProcessBlank
        '
        Me.UiCheckBoxProcessBlank.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxProcessBlank.Location = New System.Drawing.Point(93, 144)
        Me.UiCheckBoxProcessBlank.Name = "UiCheckBoxProcessBlank"
        Me.UiCheckBoxProcessBlank.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiCheckBoxProcessBlank.Size = New System.Drawing.Size(92, 23)
        Me.UiCheckBoxProcessBlank.TabIndex = 1
        Me.UiCheckBoxProcessBlank.Text = "Process Blank"
        Me.UiCheckBoxProcessBlank.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeColorScheme = Janus.Windows.Common.OfficeColorScheme.Silver
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.OfficeXP
        JanusColorScheme2.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme2.Name = "Scheme1"
        JanusColorScheme2.OfficeCustomColor = System.Drawing.Color.Empty
        JanusColorScheme2.VisualStyle = Janus.Windows.Common.VisualStyle.OfficeXP
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme2)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'HelpIcon3
        '
        Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
        Me.HelpIcon3.IconIndex = 154
        Me.HelpIcon3.IconNumber = 3
        Me.HelpIcon3.Location = New System.Drawing.Point(161, 3)
        Me.HelpIcon3.Name = "HelpIcon3"
        Me.HelpIcon3.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon3.TabIndex = 39
        '
        'UiRadioButtonUnDelete
        '
        Me.UiRadioButtonUnDelete.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonUnDelete.Location = New System.Drawing.Point(15, 122)
        Me.UiRadioButtonUnDelete.Name = "UiRadioButtonUnDelete"
        Me.UiRadioButtonUnDelete.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiRadioButtonUnDelete.Size = New System.Drawing.Size(153, 16)
        Me.UiRadioButtonUnDelete.TabIndex = 3
        Me.UiRadioButtonUnDelete.Text = "UnDelete Records"
        Me.UiRadioButtonUnDelete.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxHardDelete
        '
        Me.UiCheckBoxHardDelete.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxHardDelete.Location = New System.Drawing.Point(115, 82)
        Me.UiCheckBoxHardDelete.Name = "UiCheckBoxHardDelete"
        Me.UiCheckBoxHardDelete.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiCheckBoxHardDelete.Size = New System.Drawing.Size(89, 23)
        Me.UiCheckBoxHardDelete.TabIndex = 2
        Me.UiCheckBoxHardDelete.Text = "Hard Delete"
        Me.UiCheckBoxHardDelete.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxRestoreFile
        '
        Me.UiCheckBoxRestoreFile.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxRestoreFile.Checked = True
        Me.UiCheckBoxRestoreFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UiCheckBoxRestoreFile.Location = New System.Drawing.Point(9, 144)
        Me.UiCheckBoxRestoreFile.Name = "UiCheckBoxRestoreFile"
        Me.UiCheckBoxRestoreFile.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiCheckBoxRestoreFile.Size = New System.Drawing.Size(80, 23)
        Me.UiCheckBoxRestoreFile.TabIndex = 1
        Me.UiCheckBoxRestoreFile.Text = "Restore File"
        Me.UiCheckBoxRestoreFile.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxUseBulk
        '
        Me.UiCheckBoxUseBulk.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxUseBulk.Location = New System.Drawing.Point(9, 3)
        Me.UiCheckBoxUseBulk.Name = "UiCheckBoxUseBulk"
        Me.UiCheckBoxUseBulk.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiCheckBoxUseBulk.Size = New System.Drawing.Size(141, 23)
        Me.UiCheckBoxUseBulk.TabIndex = 36
        Me.UiCheckBoxUseBulk.Text = "Use Bulk API (Large Jobs)"
        Me.UiCheckBoxUseBulk.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonExport
        '
        Me.UiRadioButtonExport.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonExport.Location = New System.Drawing.Point(15, 104)
        Me.UiRadioButtonExport.Name = "UiRadioButtonExport"
        Me.UiRadioButtonExport.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiRadioButtonExport.Size = New System.Drawing.Size(153, 16)
        Me.UiRadioButtonExport.TabIndex = 0
        Me.UiRadioButtonExport.Text = "Export Records"
        Me.UiRadioButtonExport.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonDelete
        '
        Me.UiRadioButtonDelete.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonDelete.Location = New System.Drawing.Point(15, 86)
        Me.UiRadioButtonDelete.Name = "UiRadioButtonDelete"
        Me.UiRadioButtonDelete.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiRadioButtonDelete.Size = New System.Drawing.Size(102, 16)
        Me.UiRadioButtonDelete.TabIndex = 0
        Me.UiRadioButtonDelete.Text = "Delete Records"
        Me.UiRadioButtonDelete.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonUpsert
        '
        Me.UiRadioButtonUpsert.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonUpsert.Location = New System.Drawing.Point(15, 68)
        Me.UiRadioButtonUpsert.Name = "UiRadioButtonUpsert"
        Me.UiRadioButtonUpsert.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiRadioButtonUpsert.Size = New System.Drawing.Size(153, 16)
        Me.UiRadioButtonUpsert.TabIndex = 0
        Me.UiRadioButtonUpsert.Text = "Upsert Records"
        Me.UiRadioButtonUpsert.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonInsert
        '
        Me.UiRadioButtonInsert.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonInsert.Location = New System.Drawing.Point(15, 50)
        Me.UiRadioButtonInsert.Name = "UiRadioButtonInsert"
        Me.UiRadioButtonInsert.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiRadioButtonInsert.Size = New System.Drawing.Size(153, 16)
        Me.UiRadioButtonInsert.TabIndex = 0
        Me.UiRadioButtonInsert.Text = "Insert New Records"
        Me.UiRadioButtonInsert.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonUpdate
        '
        Me.UiRadioButtonUpdate.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonUpdate.Checked = True
        Me.UiRadioButtonUpdate.Location = New System.Drawing.Point(15, 32)
        Me.UiRadioButtonUpdate.Name = "UiRadioButtonUpdate"
        Me.UiRadioButtonUpdate.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiRadioButtonUpdate.Size = New System.Drawing.Size(153, 16)
        Me.UiRadioButtonUpdate.TabIndex = 0
        Me.UiRadioButtonUpdate.TabStop = True
        Me.UiRadioButtonUpdate.Text = "Update Existing Records"
        Me.UiRadioButtonUpdate.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ExplorerBarContainerControl2
        '
        Me.ExplorerBarContainerControl2.AutoSize = True
        Me.ExplorerBarContainerControl2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExplorerBarContainerControl2.Controls.Add(Me.UiGroupBoxBulkSettings)
        Me.ExplorerBarContainerControl2.Controls.Add(Me.IntegerUpDownEnd)
        Me.ExplorerBarContainerControl2.Controls.Add(Me.IntegerUpDownStart)
        Me.ExplorerBarContainerControl2.Controls.Add(Me.Label31)
        Me.ExplorerBarContainerControl2.Controls.Add(Me.Label32)
        Me.ExplorerBarContainerControl2.Location = New System.Drawing.Point(8, 242)
        Me.ExplorerBarContainerControl2.Name = "ExplorerBarContainerControl2"
        Me.ExplorerBarContainerControl2.Size = New System.Drawing.Size(223, 231)
        Me.ExplorerBarContainerControl2.TabIndex = 3
        '
        'UiGroupBoxBulkSettings
        '
        Me.UiGroupBoxBulkSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiGroupBoxBulkSettings.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBoxBulkSettings.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxBulkSettings.Controls.Add(Me.HelpIcon8)
        Me.UiGroupBoxBulkSettings.Controls.Add(Me.UiGroupBox4)
        Me.UiGroupBoxBulkSettings.Controls.Add(Me.LabelBatchSize)
        Me.UiGroupBoxBulkSettings.Controls.Add(Me.IntegerUpDownBulkSize)
        Me.UiGroupBoxBulkSettings.Controls.Add(Me.UiCheckBoxSerial)
        Me.UiGroupBoxBulkSettings.Enabled = False
        Me.UiGroupBoxBulkSettings.Location = New System.Drawing.Point(0, 55)
        Me.UiGroupBoxBulkSettings.Name = "UiGroupBoxBulkSettings"
        Me.UiGroupBoxBulkSettings.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiGroupBoxBulkSettings.OfficeCustomColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UiGroupBoxBulkSettings.Size = New System.Drawing.Size(223, 173)
        Me.UiGroupBoxBulkSettings.TabIndex = 40
        Me.UiGroupBoxBulkSettings.Text = "Bulk API Settings"
        Me.UiGroupBoxBulkSettings.Visible = False
        Me.UiGroupBoxBulkSettings.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon8
        '
        Me.HelpIcon8.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon8.IconHelpText = resources.GetString("HelpIcon8.IconHelpText")
        Me.HelpIcon8.IconIndex = 159
        Me.HelpIcon8.IconNumber = 0
        Me.HelpIcon8.Location = New System.Drawing.Point(106, 0)
        Me.HelpIcon8.Name = "HelpIcon8"
        Me.HelpIcon8.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon8.TabIndex = 44
        '
        'UiGroupBox4
        '
        Me.UiGroupBox4.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox4.Controls.Add(Me.UiCheckBoxCombineFile)
        Me.UiGroupBox4.Controls.Add(Me.UiCheckBoxErrorFile)
        Me.UiGroupBox4.Controls.Add(Me.UiCheckBoxSuccessFile)
        Me.UiGroupBox4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox4.FrameStyle = Janus.Windows.EditControls.FrameStyle.Single
        Me.UiGroupBox4.Location = New System.Drawing.Point(3, 74)
        Me.UiGroupBox4.Name = "UiGroupBox4"
        Me.UiGroupBox4.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiGroupBox4.Size = New System.Drawing.Size(217, 96)
        Me.UiGroupBox4.TabIndex = 41
        Me.UiGroupBox4.Text = "Output File Options"
        Me.UiGroupBox4.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxCombineFile
        '
        Me.UiCheckBoxCombineFile.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxCombineFile.Location = New System.Drawing.Point(25, 67)
        Me.UiCheckBoxCombineFile.Name = "UiCheckBoxCombineFile"
        Me.UiCheckBoxCombineFile.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiCheckBoxCombineFile.Size = New System.Drawing.Size(165, 23)
        Me.UiCheckBoxCombineFile.TabIndex = 0
        Me.UiCheckBoxCombineFile.Text = "Combined Success/Error File "
        Me.UiCheckBoxCombineFile.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxErrorFile
        '
        Me.UiCheckBoxErrorFile.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxErrorFile.Checked = True
        Me.UiCheckBoxErrorFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UiCheckBoxErrorFile.Location = New System.Drawing.Point(25, 43)
        Me.UiCheckBoxErrorFile.Name = "UiCheckBoxErrorFile"
        Me.UiCheckBoxErrorFile.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiCheckBoxErrorFile.Size = New System.Drawing.Size(140, 23)
        Me.UiCheckBoxErrorFile.TabIndex = 0
        Me.UiCheckBoxErrorFile.Text = "Create Error File"
        Me.UiCheckBoxErrorFile.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxSuccessFile
        '
        Me.UiCheckBoxSuccessFile.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxSuccessFile.Checked = True
        Me.UiCheckBoxSuccessFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UiCheckBoxSuccessFile.Location = New System.Drawing.Point(25, 19)
        Me.UiCheckBoxSuccessFile.Name = "UiCheckBoxSuccessFile"
        Me.UiCheckBoxSuccessFile.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiCheckBoxSuccessFile.Size = New System.Drawing.Size(140, 23)
        Me.UiCheckBoxSuccessFile.TabIndex = 0
        Me.UiCheckBoxSuccessFile.Text = "Create Success File"
        Me.UiCheckBoxSuccessFile.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelBatchSize
        '
        Me.LabelBatchSize.BackColor = System.Drawing.Color.Transparent
        Me.LabelBatchSize.Location = New System.Drawing.Point(12, 48)
        Me.LabelBatchSize.Name = "LabelBatchSize"
        Me.LabelBatchSize.Size = New System.Drawing.Size(63, 20)
        Me.LabelBatchSize.TabIndex = 39
        Me.LabelBatchSize.Text = "Batch Size:"
        '
        'IntegerUpDownBulkSize
        '
        Me.IntegerUpDownBulkSize.Location = New System.Drawing.Point(86, 44)
        Me.IntegerUpDownBulkSize.Maximum = 10000
        Me.IntegerUpDownBulkSize.Minimum = 1
        Me.IntegerUpDownBulkSize.Name = "IntegerUpDownBulkSize"
        Me.IntegerUpDownBulkSize.Size = New System.Drawing.Size(91, 20)
        Me.IntegerUpDownBulkSize.TabIndex = 38
        Me.IntegerUpDownBulkSize.Value = 5000
        Me.IntegerUpDownBulkSize.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxSerial
        '
        Me.UiCheckBoxSerial.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxSerial.Location = New System.Drawing.Point(15, 19)
        Me.UiCheckBoxSerial.Name = "UiCheckBoxSerial"
        Me.UiCheckBoxSerial.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiCheckBoxSerial.Size = New System.Drawing.Size(143, 23)
        Me.UiCheckBoxSerial.TabIndex = 37
        Me.UiCheckBoxSerial.Text = "Serial Mode (Slower)"
        Me.UiCheckBoxSerial.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'IntegerUpDownEnd
        '
        Me.IntegerUpDownEnd.Location = New System.Drawing.Point(50, 29)
        Me.IntegerUpDownEnd.Minimum = 1
        Me.IntegerUpDownEnd.Name = "IntegerUpDownEnd"
        Me.IntegerUpDownEnd.Size = New System.Drawing.Size(118, 20)
        Me.IntegerUpDownEnd.TabIndex = 38
        Me.IntegerUpDownEnd.Value = 1
        Me.IntegerUpDownEnd.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'IntegerUpDownStart
        '
        Me.IntegerUpDownStart.Location = New System.Drawing.Point(50, 5)
        Me.IntegerUpDownStart.Minimum = 1
        Me.IntegerUpDownStart.Name = "IntegerUpDownStart"
        Me.IntegerUpDownStart.Size = New System.Drawing.Size(118, 20)
        Me.IntegerUpDownStart.TabIndex = 37
        Me.IntegerUpDownStart.Value = 1
        Me.IntegerUpDownStart.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(12, 9)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(32, 16)
        Me.Label31.TabIndex = 34
        Me.Label31.Text = "Start:"
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(12, 33)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(32, 16)
        Me.Label32.TabIndex = 33
        Me.Label32.Text = "End:"
        '
        'ExplorerBarContainerControl4
        '
        Me.ExplorerBarContainerControl4.AutoSize = True
        Me.ExplorerBarContainerControl4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExplorerBarContainerControl4.Controls.Add(Me.UiGroupBoxErrorInfo)
        Me.ExplorerBarContainerControl4.Controls.Add(Me.UiProgressBarStatus)
        Me.ExplorerBarContainerControl4.Controls.Add(Me.lblmuStatus)
        Me.ExplorerBarContainerControl4.Location = New System.Drawing.Point(8, 510)
        Me.ExplorerBarContainerControl4.Name = "ExplorerBarContainerControl4"
        Me.ExplorerBarContainerControl4.Size = New System.Drawing.Size(223, 159)
        Me.ExplorerBarContainerControl4.TabIndex = 5
        '
        'UiGroupBoxErrorInfo
        '
        Me.UiGroupBoxErrorInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiGroupBoxErrorInfo.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxErrorInfo.Controls.Add(Me.LabelErrorCount)
        Me.UiGroupBoxErrorInfo.Controls.Add(Me.LabelErrorText)
        Me.UiGroupBoxErrorInfo.Controls.Add(Me.UiButtonShowErrors)
        Me.UiGroupBoxErrorInfo.Location = New System.Drawing.Point(1, 86)
        Me.UiGroupBoxErrorInfo.Name = "UiGroupBoxErrorInfo"
        Me.UiGroupBoxErrorInfo.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiGroupBoxErrorInfo.Size = New System.Drawing.Size(219, 70)
        Me.UiGroupBoxErrorInfo.TabIndex = 36
        Me.UiGroupBoxErrorInfo.Text = "Error Log"
        Me.UiGroupBoxErrorInfo.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelErrorCount
        '
        Me.LabelErrorCount.BackColor = System.Drawing.Color.Transparent
        Me.LabelErrorCount.ForeColor = System.Drawing.Color.Red
        Me.LabelErrorCount.Location = New System.Drawing.Point(60, 17)
        Me.LabelErrorCount.Name = "LabelErrorCount"
        Me.LabelErrorCount.Size = New System.Drawing.Size(116, 16)
        Me.LabelErrorCount.TabIndex = 36
        '
        'LabelErrorText
        '
        Me.LabelErrorText.BackColor = System.Drawing.Color.Transparent
        Me.LabelErrorText.Location = New System.Drawing.Point(15, 17)
        Me.LabelErrorText.Name = "LabelErrorText"
        Me.LabelErrorText.Size = New System.Drawing.Size(39, 16)
        Me.LabelErrorText.TabIndex = 36
        Me.LabelErrorText.Text = "Errors:"
        '
        'UiButtonShowErrors
        '
        Me.UiButtonShowErrors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonShowErrors.HighlightActiveButton = False
        Me.UiButtonShowErrors.Location = New System.Drawing.Point(15, 36)
        Me.UiButtonShowErrors.Name = "UiButtonShowErrors"
        Me.UiButtonShowErrors.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiButtonShowErrors.Size = New System.Drawing.Size(190, 23)
        Me.UiButtonShowErrors.TabIndex = 35
        Me.UiButtonShowErrors.Text = "Show Error Listing"
        Me.UiButtonShowErrors.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiProgressBarStatus
        '
        Me.UiProgressBarStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiProgressBarStatus.Location = New System.Drawing.Point(3, 57)
        Me.UiProgressBarStatus.Name = "UiProgressBarStatus"
        Me.UiProgressBarStatus.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiProgressBarStatus.Size = New System.Drawing.Size(217, 23)
        Me.UiProgressBarStatus.TabIndex = 16
        Me.UiProgressBarStatus.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'lblmuStatus
        '
        Me.lblmuStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblmuStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblmuStatus.Location = New System.Drawing.Point(0, 0)
        Me.lblmuStatus.Name = "lblmuStatus"
        Me.lblmuStatus.Padding = New System.Windows.Forms.Padding(3)
        Me.lblmuStatus.Size = New System.Drawing.Size(223, 59)
        Me.lblmuStatus.TabIndex = 15
        Me.lblmuStatus.Text = "Status"
        Me.lblmuStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ExplorerBarContainerControl3
        '
        Me.ExplorerBarContainerControl3.Controls.Add(Me.UiButtonGetMetaData)
        Me.ExplorerBarContainerControl3.Controls.Add(Me.UiButton1)
        Me.ExplorerBarContainerControl3.Location = New System.Drawing.Point(8, 706)
        Me.ExplorerBarContainerControl3.Name = "ExplorerBarContainerControl3"
        Me.ExplorerBarContainerControl3.Size = New System.Drawing.Size(223, 37)
        Me.ExplorerBarContainerControl3.TabIndex = 4
        '
        'UiButtonGetMetaData
        '
        Me.UiButtonGetMetaData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonGetMetaData.HighlightActiveButton = False
        Me.UiButtonGetMetaData.Location = New System.Drawing.Point(15, 6)
        Me.UiButtonGetMetaData.Name = "UiButtonGetMetaData"
        Me.UiButtonGetMetaData.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiButtonGetMetaData.Size = New System.Drawing.Size(194, 23)
        Me.UiButtonGetMetaData.TabIndex = 32
        Me.UiButtonGetMetaData.Text = "Update Newly Added Objects"
        Me.UiButtonGetMetaData.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButton1
        '
        Me.UiButton1.HighlightActiveButton = False
        Me.UiButton1.Location = New System.Drawing.Point(-1336, -157)
        Me.UiButton1.Name = "UiButton1"
        Me.UiButton1.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiButton1.Size = New System.Drawing.Size(161, 23)
        Me.UiButton1.TabIndex = 31
        Me.UiButton1.Text = "Update Newly Added Fields"
        Me.UiButton1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'bStop
        '
        Me.bStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bStop.HighlightActiveButton = False
        Me.bStop.Location = New System.Drawing.Point(991, 3)
        Me.bStop.Name = "bStop"
        Me.bStop.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.bStop.Size = New System.Drawing.Size(139, 23)
        Me.bStop.TabIndex = 39
        Me.bStop.Text = "Stop"
        Me.bStop.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'bMassUpdate
        '
        Me.bMassUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bMassUpdate.HighlightActiveButton = False
        Me.bMassUpdate.Location = New System.Drawing.Point(991, 3)
        Me.bMassUpdate.Name = "bMassUpdate"
        Me.bMassUpdate.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.bMassUpdate.Size = New System.Drawing.Size(139, 23)
        Me.bMassUpdate.TabIndex = 35
        Me.bMassUpdate.Text = "Process"
        Me.bMassUpdate.VisualStyleManager = Me.VisualStyleManagerMain
        '
        '__DataImport1
        '
        Me.__DataImport1.ConnectionString = ""
        Me.__DataImport1.DataFileName = ""
        Me.__DataImport1.DataFileNameFull = ""
        Me.__DataImport1.DataImportDataSet = Nothing
        Me.__DataImport1.Dock = System.Windows.Forms.DockStyle.Top
        Me.__DataImport1.DontLoadData = False
        Me.__DataImport1.Extension = ""
        Me.__DataImport1.isDataLoaded = False
        Me.__DataImport1.LoadError = False
        Me.__DataImport1.LoadErrorMsg = Nothing
        Me.__DataImport1.Location = New System.Drawing.Point(0, 0)
        Me.__DataImport1.Name = "__DataImport1"
        Me.__DataImport1.ReadAsUtf8 = False
        Me.__DataImport1.ShowPrompts = True
        Me.__DataImport1.Size = New System.Drawing.Size(1133, 200)
        Me.__DataImport1.TabIndex = 33
        Me.__DataImport1.TablePrefix = ""
        Me.__DataImport1.TableRowCount = 0
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlPanel
        Me.UiGroupBox2.Controls.Add(Me.bMassUpdate)
        Me.UiGroupBox2.Controls.Add(Me.bStop)
        Me.UiGroupBox2.Controls.Add(Me.HelpIcon12)
        Me.UiGroupBox2.Controls.Add(Me.HelpIcon11)
        Me.UiGroupBox2.Controls.Add(Me.TextBoxShortScenarioDescription)
        Me.UiGroupBox2.Controls.Add(Me.label_STD_ShortDescription)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonSaveScenario)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonClearScenario)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonLoadScenario)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.NoBottom
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 1131)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiGroupBox2.Size = New System.Drawing.Size(1133, 31)
        Me.UiGroupBox2.TabIndex = 34
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon12
        '
        Me.HelpIcon12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon12.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon12.IconHelpText = resources.GetString("HelpIcon12.IconHelpText")
        Me.HelpIcon12.IconIndex = 163
        Me.HelpIcon12.IconNumber = 9
        Me.HelpIcon12.Location = New System.Drawing.Point(961, 4)
        Me.HelpIcon12.Name = "HelpIcon12"
        Me.HelpIcon12.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon12.TabIndex = 48
        '
        'HelpIcon11
        '
        Me.HelpIcon11.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon11.IconHelpText = resources.GetString("HelpIcon11.IconHelpText")
        Me.HelpIcon11.IconIndex = 162
        Me.HelpIcon11.IconNumber = 0
        Me.HelpIcon11.Location = New System.Drawing.Point(351, 4)
        Me.HelpIcon11.Name = "HelpIcon11"
        Me.HelpIcon11.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon11.TabIndex = 47
        '
        'TextBoxShortScenarioDescription
        '
        Me.TextBoxShortScenarioDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxShortScenarioDescription.Location = New System.Drawing.Point(500, 5)
        Me.TextBoxShortScenarioDescription.Name = "TextBoxShortScenarioDescription"
        Me.TextBoxShortScenarioDescription.Size = New System.Drawing.Size(459, 20)
        Me.TextBoxShortScenarioDescription.TabIndex = 31
        '
        'label_STD_ShortDescription
        '
        Me.label_STD_ShortDescription.AutoSize = True
        Me.label_STD_ShortDescription.BackColor = System.Drawing.Color.Transparent
        Me.label_STD_ShortDescription.Location = New System.Drawing.Point(386, 8)
        Me.label_STD_ShortDescription.Name = "label_STD_ShortDescription"
        Me.label_STD_ShortDescription.Size = New System.Drawing.Size(108, 13)
        Me.label_STD_ShortDescription.TabIndex = 30
        Me.label_STD_ShortDescription.Text = "Scenario Description:"
        '
        'UiButtonSaveScenario
        '
        Me.UiButtonSaveScenario.HighlightActiveButton = False
        Me.UiButtonSaveScenario.Icon = CType(resources.GetObject("UiButtonSaveScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonSaveScenario.Location = New System.Drawing.Point(121, 4)
        Me.UiButtonSaveScenario.Name = "UiButtonSaveScenario"
        Me.UiButtonSaveScenario.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiButtonSaveScenario.Size = New System.Drawing.Size(109, 22)
        Me.UiButtonSaveScenario.TabIndex = 4
        Me.UiButtonSaveScenario.Text = "Save Scenario"
        Me.UiButtonSaveScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClearScenario
        '
        Me.UiButtonClearScenario.HighlightActiveButton = False
        Me.UiButtonClearScenario.Icon = CType(resources.GetObject("UiButtonClearScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonClearScenario.Location = New System.Drawing.Point(236, 4)
        Me.UiButtonClearScenario.Name = "UiButtonClearScenario"
        Me.UiButtonClearScenario.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiButtonClearScenario.Size = New System.Drawing.Size(109, 22)
        Me.UiButtonClearScenario.TabIndex = 3
        Me.UiButtonClearScenario.Text = "Clear Scenario"
        Me.UiButtonClearScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonLoadScenario
        '
        Me.UiButtonLoadScenario.HighlightActiveButton = False
        Me.UiButtonLoadScenario.Icon = CType(resources.GetObject("UiButtonLoadScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonLoadScenario.Location = New System.Drawing.Point(6, 4)
        Me.UiButtonLoadScenario.Name = "UiButtonLoadScenario"
        Me.UiButtonLoadScenario.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiButtonLoadScenario.Size = New System.Drawing.Size(109, 22)
        Me.UiButtonLoadScenario.TabIndex = 2
        Me.UiButtonLoadScenario.Text = "Load Scenario"
        Me.UiButtonLoadScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Standard
        Me.UiGroupBox1.Controls.Add(Me.HelpIcon5)
        Me.UiGroupBox1.Controls.Add(Me.uIGroupBoxMapping_Control)
        Me.UiGroupBox1.Controls.Add(Me.HelpIcon4)
        Me.UiGroupBox1.Controls.Add(Me.Splitter1)
        Me.UiGroupBox1.Controls.Add(Me.ExplorerBar1)
        Me.UiGroupBox1.Controls.Add(Me.TvSource)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 200)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.UiGroupBox1.Size = New System.Drawing.Size(1133, 765)
        Me.UiGroupBox1.TabIndex = 35
        Me.UiGroupBox1.Text = "Datafile --> Salesforce Mapping"
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon5
        '
        Me.HelpIcon5.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon5.IconHelpText = resources.GetString("HelpIcon5.IconHelpText")
        Me.HelpIcon5.IconIndex = 156
        Me.HelpIcon5.IconNumber = 5
        Me.HelpIcon5.Location = New System.Drawing.Point(239, 0)
        Me.HelpIcon5.Name = "HelpIcon5"
        Me.HelpIcon5.Size = New System.Drawing.Size(30, 24)
        Me.HelpIcon5.TabIndex = 41
        '
        'uIGroupBoxMapping_Control
        '
        Me.uIGroupBoxMapping_Control.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Standard
        Me.uIGroupBoxMapping_Control.Controls.Add(Me.TvDestination)
        Me.uIGroupBoxMapping_Control.Controls.Add(Me.uIGroupBoxSorting)
        Me.uIGroupBoxMapping_Control.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxMapping_Control.FrameStyle = Janus.Windows.EditControls.FrameStyle.NoBottom
        Me.uIGroupBoxMapping_Control.Location = New System.Drawing.Point(218, 16)
        Me.uIGroupBoxMapping_Control.Name = "uIGroupBoxMapping_Control"
        Me.uIGroupBoxMapping_Control.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.uIGroupBoxMapping_Control.Size = New System.Drawing.Size(673, 746)
        Me.uIGroupBoxMapping_Control.TabIndex = 42
        Me.uIGroupBoxMapping_Control.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TvDestination
        '
        Me.TvDestination.AllowDrop = True
        Me.TvDestination.AllowThemeExtend = True
        Me.TvDestination.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.TvDestination.ContentPanel.Location = New System.Drawing.Point(3, 3)
        Me.TvDestination.ContentPanel.Name = ""
        Me.TvDestination.ContentPanel.Size = New System.Drawing.Size(667, 718)
        Me.TvDestination.ContentPanel.TabIndex = 3
        Me.TvDestination.ContentPanel.TabStop = False
        Me.TvDestination.Cursor = System.Windows.Forms.Cursors.Default
        Me.TvDestination.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TvDestination.DragDropMode = LidorSystems.IntegralUI.DragDropMode.InternalOnly
        TreeViewFormatStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TvDestination.FormatStyle = TreeViewFormatStyle1
        Me.TvDestination.ImageList = Me.ImageListMassEffectNew
        Me.TvDestination.Indent = 2
        Me.TvDestination.ItemHighlightType = LidorSystems.IntegralUI.Lists.ListItemHighlightType.RoundedRectangle
        Me.TvDestination.Location = New System.Drawing.Point(0, 22)
        Me.TvDestination.Name = "TvDestination"
        Me.TvDestination.NodeSpacing = 0
        Me.TvDestination.ScrollBarUseTheme = True
        Me.TvDestination.ShowDropMarker = False
        Me.TvDestination.ShowStateImages = True
        Me.TvDestination.Size = New System.Drawing.Size(673, 724)
        Me.TvDestination.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.TvDestination.StateImageList = Me.ImageListMassEffectNew
        Me.TvDestination.TabIndex = 27
        Me.TvDestination.Text = "TvDestination"
        Me.TvDestination.UseTheme = True
        '
        'ImageListMassEffectNew
        '
        Me.ImageListMassEffectNew.ImageStream = CType(resources.GetObject("ImageListMassEffectNew.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListMassEffectNew.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListMassEffectNew.Images.SetKeyName(0, "key1Dark.png")
        Me.ImageListMassEffectNew.Images.SetKeyName(1, "key1.png")
        Me.ImageListMassEffectNew.Images.SetKeyName(2, "lightbulb.png")
        Me.ImageListMassEffectNew.Images.SetKeyName(3, "lightbulb_on.png")
        Me.ImageListMassEffectNew.Images.SetKeyName(4, "index.png")
        Me.ImageListMassEffectNew.Images.SetKeyName(5, "flag_blue.png")
        Me.ImageListMassEffectNew.Images.SetKeyName(6, "flag_green.png")
        Me.ImageListMassEffectNew.Images.SetKeyName(7, "flag_red.png")
        Me.ImageListMassEffectNew.Images.SetKeyName(8, "flag_yellow.png")
        Me.ImageListMassEffectNew.Images.SetKeyName(9, "check2.png")
        Me.ImageListMassEffectNew.Images.SetKeyName(10, "table_refresh.png")
        Me.ImageListMassEffectNew.Images.SetKeyName(11, "table.png")
        Me.ImageListMassEffectNew.Images.SetKeyName(12, "42.bmp")
        Me.ImageListMassEffectNew.Images.SetKeyName(13, "43.bmp")
        Me.ImageListMassEffectNew.Images.SetKeyName(14, "magnet.png")
        Me.ImageListMassEffectNew.Images.SetKeyName(15, "disk_blue.png")
        Me.ImageListMassEffectNew.Images.SetKeyName(16, "up_plus.png")
        '
        'uIGroupBoxSorting
        '
        Me.uIGroupBoxSorting.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Standard
        Me.uIGroupBoxSorting.Controls.Add(Me.TextBoxLimitObjects)
        Me.uIGroupBoxSorting.Controls.Add(Me.lblLabelLimit)
        Me.uIGroupBoxSorting.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxSorting.FrameStyle = Janus.Windows.EditControls.FrameStyle.NoBottom
        Me.uIGroupBoxSorting.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxSorting.Name = "uIGroupBoxSorting"
        Me.uIGroupBoxSorting.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.uIGroupBoxSorting.Size = New System.Drawing.Size(673, 22)
        Me.uIGroupBoxSorting.TabIndex = 0
        Me.uIGroupBoxSorting.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxLimitObjects
        '
        Me.TextBoxLimitObjects.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBoxLimitObjects.Location = New System.Drawing.Point(133, 0)
        Me.TextBoxLimitObjects.Name = "TextBoxLimitObjects"
        Me.TextBoxLimitObjects.Size = New System.Drawing.Size(250, 20)
        Me.TextBoxLimitObjects.TabIndex = 2
        '
        'lblLabelLimit
        '
        Me.lblLabelLimit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLabelLimit.AutoSize = True
        Me.lblLabelLimit.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelLimit.Location = New System.Drawing.Point(57, 3)
        Me.lblLabelLimit.Name = "lblLabelLimit"
        Me.lblLabelLimit.Size = New System.Drawing.Size(70, 13)
        Me.lblLabelLimit.TabIndex = 1
        Me.lblLabelLimit.Text = "Limit Objects:"
        '
        'HelpIcon4
        '
        Me.HelpIcon4.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon4.IconHelpText = resources.GetString("HelpIcon4.IconHelpText")
        Me.HelpIcon4.IconIndex = 155
        Me.HelpIcon4.IconNumber = 4
        Me.HelpIcon4.Location = New System.Drawing.Point(168, 0)
        Me.HelpIcon4.Name = "HelpIcon4"
        Me.HelpIcon4.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon4.TabIndex = 40
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Splitter1.Location = New System.Drawing.Point(215, 16)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 746)
        Me.Splitter1.TabIndex = 43
        Me.Splitter1.TabStop = False
        '
        'ExplorerBar1
        '
        Me.ExplorerBar1.BackgroundThemeStyle = Janus.Windows.ExplorerBar.BackgroundThemeStyle.ProfessionalToolBar
        Me.ExplorerBar1.Controls.Add(Me.HelpIcon10)
        Me.ExplorerBar1.Controls.Add(Me.HelpIcon9)
        Me.ExplorerBar1.Controls.Add(Me.HelpIcon7)
        Me.ExplorerBar1.Controls.Add(Me.HelpIcon2)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl1)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl2)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl3)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl4)
        Me.ExplorerBar1.Dock = System.Windows.Forms.DockStyle.Right
        ExplorerBarGroup1.Container = True
        ExplorerBarGroup1.ContainerControl = Me.ExplorerBarContainerControl1
        ExplorerBarGroup1.ContainerHeight = 173
        ExplorerBarGroup1.HeaderHeight = 26
        ExplorerBarGroup1.Image = CType(resources.GetObject("ExplorerBarGroup1.Image"), System.Drawing.Image)
        ExplorerBarGroup1.Key = "1"
        ExplorerBarGroup1.Text = "Operation"
        ExplorerBarGroup2.Container = True
        ExplorerBarGroup2.ContainerControl = Me.ExplorerBarContainerControl2
        ExplorerBarGroup2.ContainerHeight = 232
        ExplorerBarGroup2.HeaderHeight = 26
        ExplorerBarGroup2.Image = CType(resources.GetObject("ExplorerBarGroup2.Image"), System.Drawing.Image)
        ExplorerBarGroup2.Key = "2"
        ExplorerBarGroup2.Text = "Control"
        ExplorerBarGroup3.Container = True
        ExplorerBarGroup3.ContainerControl = Me.ExplorerBarContainerControl4
        ExplorerBarGroup3.ContainerHeight = 160
        ExplorerBarGroup3.HeaderHeight = 26
        ExplorerBarGroup3.Image = CType(resources.GetObject("ExplorerBarGroup3.Image"), System.Drawing.Image)
        ExplorerBarGroup3.Key = "4"
        ExplorerBarGroup3.Text = "Status"
        ExplorerBarGroup4.Container = True
        ExplorerBarGroup4.ContainerControl = Me.ExplorerBarContainerControl3
        ExplorerBarGroup4.ContainerHeight = 38
        ExplorerBarGroup4.HeaderHeight = 26
        ExplorerBarGroup4.Image = CType(resources.GetObject("ExplorerBarGroup4.Image"), System.Drawing.Image)
        ExplorerBarGroup4.Key = "8"
        ExplorerBarGroup4.Text = "Maintenance"
        Me.ExplorerBar1.Groups.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarGroup() {ExplorerBarGroup1, ExplorerBarGroup2, ExplorerBarGroup3, ExplorerBarGroup4})
        Me.ExplorerBar1.Location = New System.Drawing.Point(891, 16)
        Me.ExplorerBar1.Name = "ExplorerBar1"
        Me.ExplorerBar1.OfficeColorScheme = Janus.Windows.ExplorerBar.OfficeColorScheme.Silver
        Me.ExplorerBar1.Size = New System.Drawing.Size(239, 746)
        Me.ExplorerBar1.TabIndex = 26
        Me.ExplorerBar1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon10
        '
        Me.HelpIcon10.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon10.IconHelpText = resources.GetString("HelpIcon10.IconHelpText")
        Me.HelpIcon10.IconIndex = 161
        Me.HelpIcon10.IconNumber = 0
        Me.HelpIcon10.Location = New System.Drawing.Point(114, 682)
        Me.HelpIcon10.Name = "HelpIcon10"
        Me.HelpIcon10.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon10.TabIndex = 46
        '
        'HelpIcon9
        '
        Me.HelpIcon9.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon9.IconHelpText = resources.GetString("HelpIcon9.IconHelpText")
        Me.HelpIcon9.IconIndex = 160
        Me.HelpIcon9.IconNumber = 8
        Me.HelpIcon9.Location = New System.Drawing.Point(114, 483)
        Me.HelpIcon9.Name = "HelpIcon9"
        Me.HelpIcon9.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon9.TabIndex = 45
        '
        'HelpIcon7
        '
        Me.HelpIcon7.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon7.IconHelpText = resources.GetString("HelpIcon7.IconHelpText")
        Me.HelpIcon7.IconIndex = 158
        Me.HelpIcon7.IconNumber = 7
        Me.HelpIcon7.Location = New System.Drawing.Point(114, 217)
        Me.HelpIcon7.Name = "HelpIcon7"
        Me.HelpIcon7.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon7.TabIndex = 43
        '
        'HelpIcon2
        '
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 153
        Me.HelpIcon2.IconNumber = 2
        Me.HelpIcon2.Location = New System.Drawing.Point(114, 6)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 38
        '
        'TvSource
        '
        Me.TvSource.AllowDrag = True
        Me.TvSource.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.TvSource.ContentPanel.Location = New System.Drawing.Point(3, 3)
        Me.TvSource.ContentPanel.Name = ""
        Me.TvSource.ContentPanel.Size = New System.Drawing.Size(206, 740)
        Me.TvSource.ContentPanel.TabIndex = 3
        Me.TvSource.ContentPanel.TabStop = False
        Me.TvSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.TvSource.Dock = System.Windows.Forms.DockStyle.Left
        Me.TvSource.DragDropMode = LidorSystems.IntegralUI.DragDropMode.InternalOnly
        Me.TvSource.ImageList = Me.ImageListMassEffectNew
        Me.TvSource.Indent = 1
        Me.TvSource.Location = New System.Drawing.Point(3, 16)
        Me.TvSource.Name = "TvSource"
        Me.TvSource.ScrollBarUseTheme = True
        Me.TvSource.ShowRootLines = True
        Me.TvSource.ShowStateImages = True
        Me.TvSource.Size = New System.Drawing.Size(212, 746)
        Me.TvSource.StateImageList = Me.ImageListMassEffectNew
        Me.TvSource.TabIndex = 28
        Me.TvSource.Text = "TvSource"
        '
        'mu_LableLoading
        '
        Me.mu_LableLoading.BackColor = System.Drawing.SystemColors.Info
        Me.mu_LableLoading.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.mu_LableLoading.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.mu_LableLoading.ForeColor = System.Drawing.Color.Maroon
        Me.mu_LableLoading.Location = New System.Drawing.Point(351, 257)
        Me.mu_LableLoading.Name = "mu_LableLoading"
        Me.mu_LableLoading.Size = New System.Drawing.Size(400, 128)
        Me.mu_LableLoading.TabIndex = 19
        Me.mu_LableLoading.Text = "Loading MassEffect meta data..."
        Me.mu_LableLoading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.mu_LableLoading.Visible = False
        '
        'BulkDoneTimer
        '
        Me.BulkDoneTimer.Interval = 1000
        '
        'HelpIcon1
        '
        Me.HelpIcon1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 152
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(991, 16)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 37
        '
        'uIGroupBoxMeErrors
        '
        Me.uIGroupBoxMeErrors.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Standard
        Me.uIGroupBoxMeErrors.Controls.Add(Me.TextBoxMassEffectErrors)
        Me.uIGroupBoxMeErrors.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.uIGroupBoxMeErrors.Location = New System.Drawing.Point(0, 965)
        Me.uIGroupBoxMeErrors.Name = "uIGroupBoxMeErrors"
        Me.uIGroupBoxMeErrors.OfficeColorScheme = Janus.Windows.UI.OfficeColorScheme.Silver
        Me.uIGroupBoxMeErrors.Size = New System.Drawing.Size(1133, 166)
        Me.uIGroupBoxMeErrors.TabIndex = 38
        Me.uIGroupBoxMeErrors.Text = "MassEffect Errors"
        Me.uIGroupBoxMeErrors.Visible = False
        Me.uIGroupBoxMeErrors.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxMassEffectErrors
        '
        Me.TextBoxMassEffectErrors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxMassEffectErrors.Location = New System.Drawing.Point(3, 16)
        Me.TextBoxMassEffectErrors.Multiline = True
        Me.TextBoxMassEffectErrors.Name = "TextBoxMassEffectErrors"
        Me.TextBoxMassEffectErrors.Size = New System.Drawing.Size(1127, 147)
        Me.TextBoxMassEffectErrors.TabIndex = 0
        '
        'SplitterErrors
        '
        Me.SplitterErrors.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SplitterErrors.Location = New System.Drawing.Point(0, 962)
        Me.SplitterErrors.Name = "SplitterErrors"
        Me.SplitterErrors.Size = New System.Drawing.Size(1133, 3)
        Me.SplitterErrors.TabIndex = 39
        Me.SplitterErrors.TabStop = False
        Me.SplitterErrors.Visible = False
        '
        'MassEffectNew
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.SplitterErrors)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.HelpIcon1)
        Me.Controls.Add(Me.mu_LableLoading)
        Me.Controls.Add(Me.__DataImport1)
        Me.Controls.Add(Me.uIGroupBoxMeErrors)
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Name = "MassEffectNew"
        Me.Size = New System.Drawing.Size(1133, 1162)
        Me.ExplorerBarContainerControl1.ResumeLayout(False)
        Me.ExplorerBarContainerControl2.ResumeLayout(False)
        Me.ExplorerBarContainerControl2.PerformLayout()
        CType(Me.UiGroupBoxBulkSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxBulkSettings.ResumeLayout(False)
        Me.UiGroupBoxBulkSettings.PerformLayout()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox4.ResumeLayout(False)
        Me.ExplorerBarContainerControl4.ResumeLayout(False)
        CType(Me.UiGroupBoxErrorInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxErrorInfo.ResumeLayout(False)
        Me.ExplorerBarContainerControl3.ResumeLayout(False)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.UiGroupBox2.PerformLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.uIGroupBoxMapping_Control, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxMapping_Control.ResumeLayout(False)
        CType(Me.TvDestination, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uIGroupBoxSorting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxSorting.ResumeLayout(False)
        Me.uIGroupBoxSorting.PerformLayout()
        CType(Me.ExplorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExplorerBar1.ResumeLayout(False)
        Me.ExplorerBar1.PerformLayout()
        CType(Me.TvSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uIGroupBoxMeErrors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxMeErrors.ResumeLayout(False)
        Me.uIGroupBoxMeErrors.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataExport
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataExport))
        Dim UiComboBoxItem1 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem2 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem3 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem4 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem5 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem6 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem7 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem8 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UiComboBoxItem9 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Me.dupeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ddwLblStatus = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ddwLblNumberRecords = New System.Windows.Forms.Label()
        Me.ddwLblTotalTime = New System.Windows.Forms.Label()
        Me.sftMuPb = New System.Windows.Forms.ProgressBar()
        Me.mu_sdMetaTable = New System.Windows.Forms.SaveFileDialog()
        Me.UiGroupBoxBottom = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonSaveMapping = New Janus.Windows.EditControls.UIButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiGroupBox8 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon6 = New DemandTools.HelpIcon()
        Me.UiCheckBoxDeleted = New Janus.Windows.EditControls.UICheckBox()
        Me.HelpIcon2 = New DemandTools.HelpIcon()
        Me.UiGroupBox7 = New Janus.Windows.EditControls.UIGroupBox()
        Me.TextBoxScenarioDescription = New System.Windows.Forms.TextBox()
        Me.HelpIcon3 = New DemandTools.HelpIcon()
        Me.UiGroupBox6 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiCheckBoxAppendTime = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxAppendDate = New Janus.Windows.EditControls.UICheckBox()
        Me.UiButtonExportData = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox5 = New Janus.Windows.EditControls.UIGroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.UiComboBoxEncoding = New Janus.Windows.EditControls.UIComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UiComboBoxCSVsep = New Janus.Windows.EditControls.UIComboBox()
        Me.UiButtonLoadMapping = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonClose = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox4 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon4 = New DemandTools.HelpIcon()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBox3 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.FieldTree1 = New DemandTools.FieldTree()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.UiButtonCheckAll = New Janus.Windows.EditControls.UIButton()
        Me.uIButtonClearAll = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBoxDocAttach = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon5 = New DemandTools.HelpIcon()
        Me.LabelDirectory = New System.Windows.Forms.Label()
        Me.LabelDir = New System.Windows.Forms.Label()
        Me.UiButtonSelectDir = New Janus.Windows.EditControls.UIButton()
        Me.UiCheckBoxSaveBody = New Janus.Windows.EditControls.UICheckBox()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon7 = New DemandTools.HelpIcon()
        Me.deRbAllObjects = New System.Windows.Forms.RadioButton()
        Me.deRbUseConditions = New System.Windows.Forms.RadioButton()
        Me.SaveFileDE = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDE = New System.Windows.Forms.OpenFileDialog()
        Me.csvTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.WhereCondition = New DemandTools.WhereCond3()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxBottom.SuspendLayout()
        CType(Me.UiGroupBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox8.SuspendLayout()
        CType(Me.UiGroupBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox7.SuspendLayout()
        CType(Me.UiGroupBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox6.SuspendLayout()
        CType(Me.UiGroupBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox5.SuspendLayout()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox4.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.UiGroupBoxDocAttach, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxDocAttach.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.splitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitContainer1.Panel1.SuspendLayout()
        Me.splitContainer1.Panel2.SuspendLayout()
        Me.splitContainer1.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ddwLblStatus
        '
        Me.ddwLblStatus.BackColor = System.Drawing.Color.Transparent
        Me.ddwLblStatus.Location = New System.Drawing.Point(20, 99)
        Me.ddwLblStatus.Name = "ddwLblStatus"
        Me.ddwLblStatus.Size = New System.Drawing.Size(264, 16)
        Me.ddwLblStatus.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(3, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Number of records read:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(3, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Total time:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ddwLblNumberRecords
        '
        Me.ddwLblNumberRecords.BackColor = System.Drawing.Color.Transparent
        Me.ddwLblNumberRecords.Location = New System.Drawing.Point(135, 27)
        Me.ddwLblNumberRecords.Name = "ddwLblNumberRecords"
        Me.ddwLblNumberRecords.Size = New System.Drawing.Size(177, 16)
        Me.ddwLblNumberRecords.TabIndex = 4
        Me.ddwLblNumberRecords.Text = "0"
        '
        'ddwLblTotalTime
        '
        Me.ddwLblTotalTime.BackColor = System.Drawing.Color.Transparent
        Me.ddwLblTotalTime.Location = New System.Drawing.Point(138, 51)
        Me.ddwLblTotalTime.Name = "ddwLblTotalTime"
        Me.ddwLblTotalTime.Size = New System.Drawing.Size(174, 16)
        Me.ddwLblTotalTime.TabIndex = 4
        Me.ddwLblTotalTime.Text = "0:00"
        '
        'sftMuPb
        '
        Me.sftMuPb.Location = New System.Drawing.Point(4, 75)
        Me.sftMuPb.Name = "sftMuPb"
        Me.sftMuPb.Size = New System.Drawing.Size(308, 16)
        Me.sftMuPb.TabIndex = 7
        '
        'mu_sdMetaTable
        '
        Me.mu_sdMetaTable.Filter = "CSV files|*.csf"
        '
        'UiGroupBoxBottom
        '
        Me.UiGroupBoxBottom.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonSaveMapping)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiGroupBox8)
        Me.UiGroupBoxBottom.Controls.Add(Me.HelpIcon2)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiGroupBox7)
        Me.UiGroupBoxBottom.Controls.Add(Me.HelpIcon3)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiGroupBox6)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonExportData)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiGroupBox5)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonLoadMapping)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonClose)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiGroupBox4)
        Me.UiGroupBoxBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxBottom.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.UiGroupBoxBottom.Location = New System.Drawing.Point(0, 543)
        Me.UiGroupBoxBottom.Name = "UiGroupBoxBottom"
        Me.UiGroupBoxBottom.Size = New System.Drawing.Size(1001, 147)
        Me.UiGroupBoxBottom.TabIndex = 18
        Me.UiGroupBoxBottom.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSaveMapping
        '
        Me.UiButtonSaveMapping.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.UiButtonSaveMapping.HighlightActiveButton = False
        Me.UiButtonSaveMapping.Location = New System.Drawing.Point(884, 94)
        Me.UiButtonSaveMapping.Name = "UiButtonSaveMapping"
        Me.UiButtonSaveMapping.Size = New System.Drawing.Size(115, 23)
        Me.UiButtonSaveMapping.TabIndex = 25
        Me.UiButtonSaveMapping.Text = "Save Scenario"
        Me.UiButtonSaveMapping.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme1.VisualStyle = CType(5, Janus.Windows.Common.VisualStyle)
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'UiGroupBox8
        '
        Me.UiGroupBox8.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBox8.Controls.Add(Me.HelpIcon6)
        Me.UiGroupBox8.Controls.Add(Me.UiCheckBoxDeleted)
        Me.UiGroupBox8.Location = New System.Drawing.Point(553, 44)
        Me.UiGroupBox8.Name = "UiGroupBox8"
        Me.UiGroupBox8.Size = New System.Drawing.Size(257, 31)
        Me.UiGroupBox8.TabIndex = 28
        Me.UiGroupBox8.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon6
        '
        Me.HelpIcon6.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.HelpIcon6.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon6.IconHelpText = resources.GetString("HelpIcon6.IconHelpText")
        Me.HelpIcon6.IconIndex = 165
        Me.HelpIcon6.IconNumber = 3
        Me.HelpIcon6.Location = New System.Drawing.Point(208, 7)
        Me.HelpIcon6.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon6.Name = "HelpIcon6"
        Me.HelpIcon6.Size = New System.Drawing.Size(23, 24)
        Me.HelpIcon6.TabIndex = 29
        '
        'UiCheckBoxDeleted
        '
        Me.UiCheckBoxDeleted.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxDeleted.Location = New System.Drawing.Point(6, 6)
        Me.UiCheckBoxDeleted.Name = "UiCheckBoxDeleted"
        Me.UiCheckBoxDeleted.Size = New System.Drawing.Size(244, 21)
        Me.UiCheckBoxDeleted.TabIndex = 0
        Me.UiCheckBoxDeleted.Text = "Export Deleted/Archived Objects"
        Me.UiCheckBoxDeleted.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon2
        '
        Me.HelpIcon2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 56
        Me.HelpIcon2.IconNumber = 4
        Me.HelpIcon2.Location = New System.Drawing.Point(728, 94)
        Me.HelpIcon2.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(23, 24)
        Me.HelpIcon2.TabIndex = 19
        '
        'UiGroupBox7
        '
        Me.UiGroupBox7.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.UiGroupBox7.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBox7.Controls.Add(Me.TextBoxScenarioDescription)
        Me.UiGroupBox7.Location = New System.Drawing.Point(553, 3)
        Me.UiGroupBox7.Name = "UiGroupBox7"
        Me.UiGroupBox7.Size = New System.Drawing.Size(446, 40)
        Me.UiGroupBox7.TabIndex = 27
        Me.UiGroupBox7.Text = "Scenario Description"
        Me.UiGroupBox7.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxScenarioDescription
        '
        Me.TextBoxScenarioDescription.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TextBoxScenarioDescription.Location = New System.Drawing.Point(6, 13)
        Me.TextBoxScenarioDescription.Name = "TextBoxScenarioDescription"
        Me.TextBoxScenarioDescription.Size = New System.Drawing.Size(434, 20)
        Me.TextBoxScenarioDescription.TabIndex = 0
        '
        'HelpIcon3
        '
        Me.HelpIcon3.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
        Me.HelpIcon3.IconIndex = 57
        Me.HelpIcon3.IconNumber = 5
        Me.HelpIcon3.Location = New System.Drawing.Point(728, 120)
        Me.HelpIcon3.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon3.Name = "HelpIcon3"
        Me.HelpIcon3.Size = New System.Drawing.Size(23, 24)
        Me.HelpIcon3.TabIndex = 20
        '
        'UiGroupBox6
        '
        Me.UiGroupBox6.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBox6.Controls.Add(Me.UiCheckBoxAppendTime)
        Me.UiGroupBox6.Controls.Add(Me.UiCheckBoxAppendDate)
        Me.UiGroupBox6.Location = New System.Drawing.Point(324, 75)
        Me.UiGroupBox6.Name = "UiGroupBox6"
        Me.UiGroupBox6.Size = New System.Drawing.Size(223, 57)
        Me.UiGroupBox6.TabIndex = 26
        Me.UiGroupBox6.Text = "Export File Name Additions"
        Me.UiGroupBox6.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxAppendTime
        '
        Me.UiCheckBoxAppendTime.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxAppendTime.Location = New System.Drawing.Point(6, 36)
        Me.UiCheckBoxAppendTime.Name = "UiCheckBoxAppendTime"
        Me.UiCheckBoxAppendTime.Size = New System.Drawing.Size(210, 18)
        Me.UiCheckBoxAppendTime.TabIndex = 0
        Me.UiCheckBoxAppendTime.Text = "Append Time (hhmmss)"
        Me.UiCheckBoxAppendTime.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxAppendDate
        '
        Me.UiCheckBoxAppendDate.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxAppendDate.Location = New System.Drawing.Point(7, 16)
        Me.UiCheckBoxAppendDate.Name = "UiCheckBoxAppendDate"
        Me.UiCheckBoxAppendDate.Size = New System.Drawing.Size(210, 18)
        Me.UiCheckBoxAppendDate.TabIndex = 0
        Me.UiCheckBoxAppendDate.Text = "Append Date (yyyymmdd)"
        Me.UiCheckBoxAppendDate.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonExportData
        '
        Me.UiButtonExportData.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.UiButtonExportData.HighlightActiveButton = False
        Me.UiButtonExportData.Location = New System.Drawing.Point(884, 121)
        Me.UiButtonExportData.Name = "UiButtonExportData"
        Me.UiButtonExportData.Size = New System.Drawing.Size(115, 23)
        Me.UiButtonExportData.TabIndex = 25
        Me.UiButtonExportData.Text = "Export Data"
        Me.UiButtonExportData.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox5
        '
        Me.UiGroupBox5.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBox5.Controls.Add(Me.Label4)
        Me.UiGroupBox5.Controls.Add(Me.UiComboBoxEncoding)
        Me.UiGroupBox5.Controls.Add(Me.Label1)
        Me.UiGroupBox5.Controls.Add(Me.UiComboBoxCSVsep)
        Me.UiGroupBox5.Location = New System.Drawing.Point(324, 3)
        Me.UiGroupBox5.Name = "UiGroupBox5"
        Me.UiGroupBox5.Size = New System.Drawing.Size(223, 66)
        Me.UiGroupBox5.TabIndex = 24
        Me.UiGroupBox5.Text = "CSV Custom Settings"
        Me.UiGroupBox5.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(7, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Encoding"
        '
        'UiComboBoxEncoding
        '
        Me.UiComboBoxEncoding.ComboStyle = CType(1, Janus.Windows.EditControls.ComboStyle)
        UiComboBoxItem1.FormatStyle.Alpha = 0
        UiComboBoxItem1.IsSeparator = False
        UiComboBoxItem1.Text = "Default"
        UiComboBoxItem2.FormatStyle.Alpha = 0
        UiComboBoxItem2.IsSeparator = False
        UiComboBoxItem2.Text = "UTF8"
        UiComboBoxItem3.FormatStyle.Alpha = 0
        UiComboBoxItem3.IsSeparator = False
        UiComboBoxItem3.Text = "Unicode"
        UiComboBoxItem4.FormatStyle.Alpha = 0
        UiComboBoxItem4.IsSeparator = False
        UiComboBoxItem4.Text = "ASCII"
        UiComboBoxItem5.FormatStyle.Alpha = 0
        UiComboBoxItem5.IsSeparator = False
        UiComboBoxItem5.Text = "BigEndianUnicode"
        UiComboBoxItem6.FormatStyle.Alpha = 0
        UiComboBoxItem6.IsSeparator = False
        UiComboBoxItem6.Text = "UTF32"
        UiComboBoxItem7.FormatStyle.Alpha = 0
        UiComboBoxItem7.IsSeparator = False
        UiComboBoxItem7.Text = "UTF7"
        Me.UiComboBoxEncoding.Items.AddRange(New Janus.Windows.EditControls.UIComboBoxItem() {UiComboBoxItem1, UiComboBoxItem2, UiComboBoxItem3, UiComboBoxItem4, UiComboBoxItem5, UiComboBoxItem6, UiComboBoxItem7})
        Me.UiComboBoxEncoding.Location = New System.Drawing.Point(65, 40)
        Me.UiComboBoxEncoding.Name = "UiComboBoxEncoding"
        Me.UiComboBoxEncoding.SelectedIndex = 0
        Me.UiComboBoxEncoding.Size = New System.Drawing.Size(152, 20)
        Me.UiComboBoxEncoding.TabIndex = 23
        Me.UiComboBoxEncoding.Text = "Default"
        Me.UiComboBoxEncoding.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(4, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 19)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "CSV Separator:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UiComboBoxCSVsep
        '
        Me.UiComboBoxCSVsep.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        UiComboBoxItem8.FormatStyle.Alpha = 0
        UiComboBoxItem8.IsSeparator = False
        UiComboBoxItem8.Text = "Comma"
        UiComboBoxItem8.Value = "Comma"
        UiComboBoxItem9.FormatStyle.Alpha = 0
        UiComboBoxItem9.IsSeparator = False
        UiComboBoxItem9.Text = "Tab"
        UiComboBoxItem9.Value = "Tab"
        Me.UiComboBoxCSVsep.Items.AddRange(New Janus.Windows.EditControls.UIComboBoxItem() {UiComboBoxItem8, UiComboBoxItem9})
        Me.UiComboBoxCSVsep.Location = New System.Drawing.Point(94, 15)
        Me.UiComboBoxCSVsep.Name = "UiComboBoxCSVsep"
        Me.UiComboBoxCSVsep.SelectedIndex = 0
        Me.UiComboBoxCSVsep.Size = New System.Drawing.Size(123, 20)
        Me.UiComboBoxCSVsep.TabIndex = 21
        Me.UiComboBoxCSVsep.Text = "Comma"
        Me.UiComboBoxCSVsep.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonLoadMapping
        '
        Me.UiButtonLoadMapping.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.UiButtonLoadMapping.HighlightActiveButton = False
        Me.UiButtonLoadMapping.Location = New System.Drawing.Point(763, 95)
        Me.UiButtonLoadMapping.Name = "UiButtonLoadMapping"
        Me.UiButtonLoadMapping.Size = New System.Drawing.Size(115, 23)
        Me.UiButtonLoadMapping.TabIndex = 25
        Me.UiButtonLoadMapping.Text = "Load Scenario"
        Me.UiButtonLoadMapping.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClose
        '
        Me.UiButtonClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.UiButtonClose.HighlightActiveButton = False
        Me.UiButtonClose.Location = New System.Drawing.Point(763, 121)
        Me.UiButtonClose.Name = "UiButtonClose"
        Me.UiButtonClose.Size = New System.Drawing.Size(115, 23)
        Me.UiButtonClose.TabIndex = 25
        Me.UiButtonClose.Text = "Close"
        Me.UiButtonClose.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox4
        '
        Me.UiGroupBox4.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBox4.Controls.Add(Me.HelpIcon4)
        Me.UiGroupBox4.Controls.Add(Me.Label2)
        Me.UiGroupBox4.Controls.Add(Me.ddwLblStatus)
        Me.UiGroupBox4.Controls.Add(Me.sftMuPb)
        Me.UiGroupBox4.Controls.Add(Me.ddwLblTotalTime)
        Me.UiGroupBox4.Controls.Add(Me.Label3)
        Me.UiGroupBox4.Controls.Add(Me.ddwLblNumberRecords)
        Me.UiGroupBox4.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox4.Name = "UiGroupBox4"
        Me.UiGroupBox4.Size = New System.Drawing.Size(318, 147)
        Me.UiGroupBox4.TabIndex = 23
        Me.UiGroupBox4.Text = "Object Download Status"
        Me.UiGroupBox4.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon4
        '
        Me.HelpIcon4.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.HelpIcon4.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon4.IconHelpText = resources.GetString("HelpIcon4.IconHelpText")
        Me.HelpIcon4.IconIndex = 58
        Me.HelpIcon4.IconNumber = 6
        Me.HelpIcon4.Location = New System.Drawing.Point(286, 32)
        Me.HelpIcon4.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon4.Name = "HelpIcon4"
        Me.HelpIcon4.Size = New System.Drawing.Size(26, 24)
        Me.HelpIcon4.TabIndex = 21
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBox1.Controls.Add(Me.UiGroupBox3)
        Me.UiGroupBox1.Controls.Add(Me.Panel4)
        Me.UiGroupBox1.Controls.Add(Me.UiGroupBoxDocAttach)
        Me.UiGroupBox1.Controls.Add(Me.UiGroupBox2)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox1.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(251, 543)
        Me.UiGroupBox1.TabIndex = 3
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox3
        '
        Me.UiGroupBox3.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBox3.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBox3.Controls.Add(Me.FieldTree1)
        Me.UiGroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox3.Location = New System.Drawing.Point(0, 74)
        Me.UiGroupBox3.Name = "UiGroupBox3"
        Me.UiGroupBox3.Size = New System.Drawing.Size(251, 321)
        Me.UiGroupBox3.TabIndex = 5
        Me.UiGroupBox3.Text = "Fields to Download"
        Me.UiGroupBox3.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.HelpIcon1.BackColor = System.Drawing.Color.White
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 55
        Me.HelpIcon1.IconNumber = 2
        Me.HelpIcon1.Location = New System.Drawing.Point(221, 19)
        Me.HelpIcon1.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 10
        '
        'FieldTree1
        '
        Me.FieldTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldTree1.ExtraFields = Nothing
        Me.FieldTree1.ft_Createable = False
        Me.FieldTree1.ft_Filterable = False
        Me.FieldTree1.ft_Nullable = False
        Me.FieldTree1.ft_Object = Nothing
        Me.FieldTree1.ft_ShowChecks = False
        Me.FieldTree1.ft_Updateable = False
        Me.FieldTree1.ft_UserSpecialFields = False
        Me.FieldTree1.HideFields = Nothing
        Me.FieldTree1.LimitString = ""
        Me.FieldTree1.Location = New System.Drawing.Point(3, 16)
        Me.FieldTree1.Margin = New System.Windows.Forms.Padding(4)
        Me.FieldTree1.Name = "FieldTree1"
        Me.FieldTree1.ShowRelationships = True
        Me.FieldTree1.Size = New System.Drawing.Size(245, 302)
        Me.FieldTree1.TabIndex = 3
        Me.FieldTree1.TopExtraField = Nothing
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.UiButtonCheckAll)
        Me.Panel4.Controls.Add(Me.uIButtonClearAll)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 395)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(251, 34)
        Me.Panel4.TabIndex = 0
        '
        'UiButtonCheckAll
        '
        Me.UiButtonCheckAll.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.UiButtonCheckAll.HighlightActiveButton = False
        Me.UiButtonCheckAll.Location = New System.Drawing.Point(89, 3)
        Me.UiButtonCheckAll.Name = "UiButtonCheckAll"
        Me.UiButtonCheckAll.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCheckAll.TabIndex = 8
        Me.UiButtonCheckAll.Text = "Check All"
        Me.UiButtonCheckAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonClearAll
        '
        Me.uIButtonClearAll.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.uIButtonClearAll.HighlightActiveButton = False
        Me.uIButtonClearAll.Location = New System.Drawing.Point(170, 3)
        Me.uIButtonClearAll.Name = "uIButtonClearAll"
        Me.uIButtonClearAll.Size = New System.Drawing.Size(75, 23)
        Me.uIButtonClearAll.TabIndex = 8
        Me.uIButtonClearAll.Text = "Clear"
        Me.uIButtonClearAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxDocAttach
        '
        Me.UiGroupBoxDocAttach.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBoxDocAttach.Controls.Add(Me.HelpIcon5)
        Me.UiGroupBoxDocAttach.Controls.Add(Me.LabelDirectory)
        Me.UiGroupBoxDocAttach.Controls.Add(Me.LabelDir)
        Me.UiGroupBoxDocAttach.Controls.Add(Me.UiButtonSelectDir)
        Me.UiGroupBoxDocAttach.Controls.Add(Me.UiCheckBoxSaveBody)
        Me.UiGroupBoxDocAttach.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxDocAttach.Location = New System.Drawing.Point(0, 429)
        Me.UiGroupBoxDocAttach.Name = "UiGroupBoxDocAttach"
        Me.UiGroupBoxDocAttach.Size = New System.Drawing.Size(251, 114)
        Me.UiGroupBoxDocAttach.TabIndex = 6
        Me.UiGroupBoxDocAttach.Text = "Document/Attachment Settings"
        Me.UiGroupBoxDocAttach.Visible = False
        Me.UiGroupBoxDocAttach.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon5
        '
        Me.HelpIcon5.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.HelpIcon5.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon5.IconHelpText = resources.GetString("HelpIcon5.IconHelpText")
        Me.HelpIcon5.IconIndex = 164
        Me.HelpIcon5.IconNumber = 0
        Me.HelpIcon5.Location = New System.Drawing.Point(165, -1)
        Me.HelpIcon5.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon5.Name = "HelpIcon5"
        Me.HelpIcon5.Size = New System.Drawing.Size(23, 24)
        Me.HelpIcon5.TabIndex = 20
        '
        'LabelDirectory
        '
        Me.LabelDirectory.BackColor = System.Drawing.Color.Transparent
        Me.LabelDirectory.Enabled = False
        Me.LabelDirectory.Location = New System.Drawing.Point(7, 70)
        Me.LabelDirectory.Name = "LabelDirectory"
        Me.LabelDirectory.Size = New System.Drawing.Size(238, 33)
        Me.LabelDirectory.TabIndex = 4
        '
        'LabelDir
        '
        Me.LabelDir.BackColor = System.Drawing.Color.Transparent
        Me.LabelDir.Location = New System.Drawing.Point(9, 49)
        Me.LabelDir.Name = "LabelDir"
        Me.LabelDir.Size = New System.Drawing.Size(237, 16)
        Me.LabelDir.TabIndex = 4
        Me.LabelDir.Text = "Save Directory:"
        Me.LabelDir.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelDir.UseCompatibleTextRendering = True
        '
        'UiButtonSelectDir
        '
        Me.UiButtonSelectDir.Enabled = False
        Me.UiButtonSelectDir.HighlightActiveButton = False
        Me.UiButtonSelectDir.Location = New System.Drawing.Point(149, 23)
        Me.UiButtonSelectDir.Name = "UiButtonSelectDir"
        Me.UiButtonSelectDir.Size = New System.Drawing.Size(90, 23)
        Me.UiButtonSelectDir.TabIndex = 3
        Me.UiButtonSelectDir.Text = "Select Directory"
        Me.UiButtonSelectDir.UseCompatibleTextRendering = True
        Me.UiButtonSelectDir.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxSaveBody
        '
        Me.UiCheckBoxSaveBody.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxSaveBody.Location = New System.Drawing.Point(6, 24)
        Me.UiCheckBoxSaveBody.Name = "UiCheckBoxSaveBody"
        Me.UiCheckBoxSaveBody.Size = New System.Drawing.Size(146, 20)
        Me.UiCheckBoxSaveBody.TabIndex = 0
        Me.UiCheckBoxSaveBody.Text = "Decode/Save as File(s)"
        Me.UiCheckBoxSaveBody.UseCompatibleTextRendering = True
        Me.UiCheckBoxSaveBody.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBox2.Controls.Add(Me.HelpIcon7)
        Me.UiGroupBox2.Controls.Add(Me.deRbAllObjects)
        Me.UiGroupBox2.Controls.Add(Me.deRbUseConditions)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(251, 74)
        Me.UiGroupBox2.TabIndex = 4
        Me.UiGroupBox2.Text = "Where Condition"
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon7
        '
        Me.HelpIcon7.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.HelpIcon7.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon7.IconHelpText = resources.GetString("HelpIcon7.IconHelpText")
        Me.HelpIcon7.IconIndex = 54
        Me.HelpIcon7.IconNumber = 1
        Me.HelpIcon7.Location = New System.Drawing.Point(215, 19)
        Me.HelpIcon7.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon7.Name = "HelpIcon7"
        Me.HelpIcon7.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon7.TabIndex = 10
        '
        'deRbAllObjects
        '
        Me.deRbAllObjects.BackColor = System.Drawing.Color.Transparent
        Me.deRbAllObjects.Location = New System.Drawing.Point(6, 19)
        Me.deRbAllObjects.Name = "deRbAllObjects"
        Me.deRbAllObjects.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.deRbAllObjects.Size = New System.Drawing.Size(129, 19)
        Me.deRbAllObjects.TabIndex = 1
        Me.deRbAllObjects.Text = "Use all"
        Me.deRbAllObjects.UseVisualStyleBackColor = False
        '
        'deRbUseConditions
        '
        Me.deRbUseConditions.BackColor = System.Drawing.Color.Transparent
        Me.deRbUseConditions.Checked = True
        Me.deRbUseConditions.Location = New System.Drawing.Point(6, 44)
        Me.deRbUseConditions.Name = "deRbUseConditions"
        Me.deRbUseConditions.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.deRbUseConditions.Size = New System.Drawing.Size(129, 22)
        Me.deRbUseConditions.TabIndex = 2
        Me.deRbUseConditions.TabStop = True
        Me.deRbUseConditions.Text = "Use conditions"
        Me.deRbUseConditions.UseVisualStyleBackColor = False
        '
        'splitContainer1
        '
        Me.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.splitContainer1.Name = "splitContainer1"
        '
        'splitContainer1.Panel1
        '
        Me.splitContainer1.Panel1.Controls.Add(Me.WhereCondition)
        '
        'splitContainer1.Panel2
        '
        Me.splitContainer1.Panel2.Controls.Add(Me.UiGroupBox1)
        Me.splitContainer1.Size = New System.Drawing.Size(1001, 543)
        Me.splitContainer1.SplitterDistance = 746
        Me.splitContainer1.TabIndex = 19
        '
        'WhereCondition
        '
        Me.WhereCondition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WhereCondition.Location = New System.Drawing.Point(0, 0)
        Me.WhereCondition.Name = "WhereCondition"
        Me.WhereCondition.Size = New System.Drawing.Size(746, 543)
        Me.WhereCondition.TabIndex = 0
        Me.WhereCondition.wc_ExpertMode = False
        Me.WhereCondition.wc_Object = Nothing
        Me.WhereCondition.wc_ShowRelatedFields = True
        Me.WhereCondition.wc_WhereDataSet = Nothing
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = CType(1, Janus.Windows.Ribbon.VisualStyle)
        '
        'DataExport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1001, 690)
        Me.Controls.Add(Me.splitContainer1)
        Me.Controls.Add(Me.UiGroupBoxBottom)
        Me.Name = "DataExport"
        Me.Text = "DataExport"
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxBottom.ResumeLayout(False)
        CType(Me.UiGroupBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox8.ResumeLayout(False)
        CType(Me.UiGroupBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox7.ResumeLayout(False)
        Me.UiGroupBox7.PerformLayout()
        CType(Me.UiGroupBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox6.ResumeLayout(False)
        CType(Me.UiGroupBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox5.ResumeLayout(False)
        Me.UiGroupBox5.PerformLayout()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox4.ResumeLayout(False)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.UiGroupBoxDocAttach, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxDocAttach.ResumeLayout(False)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.splitContainer1.Panel1.ResumeLayout(False)
        Me.splitContainer1.Panel2.ResumeLayout(False)
        CType(Me.splitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitContainer1.ResumeLayout(False)
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dupeTimer As System.Windows.Forms.Timer
    Friend WithEvents ddwLblStatus As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ddwLblNumberRecords As System.Windows.Forms.Label
    Friend WithEvents ddwLblTotalTime As System.Windows.Forms.Label
    Friend WithEvents sftMuPb As System.Windows.Forms.ProgressBar
    Friend WithEvents mu_sdMetaTable As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FieldTree1 As DemandTools.FieldTree
    Friend WithEvents UiGroupBoxBottom As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents deRbUseConditions As System.Windows.Forms.RadioButton
    Friend WithEvents deRbAllObjects As System.Windows.Forms.RadioButton
    Friend WithEvents UiGroupBox3 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents SaveFileDE As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDE As System.Windows.Forms.OpenFileDialog
    Friend WithEvents HelpIcon7 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon4 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon3 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon2 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon1 As DemandTools.HelpIcon
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UiComboBoxCSVsep As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiGroupBox4 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox5 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonLoadMapping As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonClose As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonExportData As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBox6 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiCheckBoxAppendTime As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxAppendDate As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiGroupBox7 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents TextBoxScenarioDescription As System.Windows.Forms.TextBox
    Friend WithEvents csvTimer As System.Windows.Forms.Timer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents UiComboBoxEncoding As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiGroupBox8 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiCheckBoxDeleted As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiGroupBoxDocAttach As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiCheckBoxSaveBody As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiButtonSelectDir As Janus.Windows.EditControls.UIButton
    Friend WithEvents LabelDirectory As System.Windows.Forms.Label
    Friend WithEvents LabelDir As System.Windows.Forms.Label
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents HelpIcon5 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon6 As DemandTools.HelpIcon
    Friend WithEvents splitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents UiButtonCheckAll As Janus.Windows.EditControls.UIButton
    Friend WithEvents uIButtonClearAll As Janus.Windows.EditControls.UIButton
    Friend WithEvents WhereCondition As DemandTools.WhereCond3
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents UiButtonSaveMapping As Janus.Windows.EditControls.UIButton
End Class

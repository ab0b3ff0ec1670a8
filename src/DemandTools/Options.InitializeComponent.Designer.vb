Partial Class Options
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Options))
        Dim UIComboBoxItem5 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UIComboBoxItem6 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UIComboBoxItem7 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UIComboBoxItem8 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UIComboBoxItem15 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UIComboBoxItem16 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UIComboBoxItem17 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UIComboBoxItem18 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UIComboBoxItem19 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UIComboBoxItem20 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UIComboBoxItem25 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UIComboBoxItem26 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UIComboBoxItem29 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UIComboBoxItem27 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Dim UIComboBoxItem28 As Janus.Windows.EditControls.UIComboBoxItem = New Janus.Windows.EditControls.UIComboBoxItem()
        Me.NudMassEffect = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBoxSaveMinBatchSize = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.IntegerUpDownBatchSize = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.IntegerUpDownLeadConvertBatchSize = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.HelpIcon2 = New DemandTools.HelpIcon()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericSalesforceTimeout = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.cbMassEffectShowFields = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAutoLogin = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOauthAutoLogin = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCreateBatchTasks = New System.Windows.Forms.CheckBox()
        Me.HelpIcon3 = New DemandTools.HelpIcon()
        Me.CheckBoxSendEmail = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSaveUserEmailSettings = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPrependLongText = New System.Windows.Forms.CheckBox()
        Me.CheckBoxReparentContacts = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowNonStandardUsers = New System.Windows.Forms.CheckBox()
        Me.CheckBoxHideInactiveUsers = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDisableFeedTrackingHeader = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAlternateSTDIcons = New System.Windows.Forms.CheckBox()
        Me.uIComboBoxUIColor = New Janus.Windows.EditControls.UIComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.HelpIcon5 = New DemandTools.HelpIcon()
        Me.cbHelpIcons = New System.Windows.Forms.CheckBox()
        Me.UiComboBoxHelpIcon = New Janus.Windows.EditControls.UIComboBox()
        Me.IconImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.CheckBoxAllowFieldTruncation = New System.Windows.Forms.CheckBox()
        Me.UiGroupBox5 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonOk = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonProxyServerSettings = New Janus.Windows.EditControls.UIButton()
        Me.HelpIcon7 = New DemandTools.HelpIcon()
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.UiTabPage3 = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiGroupBox14 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon9 = New DemandTools.HelpIcon()
        Me.CheckBoxCSVdoubleQuotes = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.UiComboBoxTextQualifier = New Janus.Windows.EditControls.UIComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.UiComboBoxEncoding = New Janus.Windows.EditControls.UIComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UiComboBoxCSVsep = New Janus.Windows.EditControls.UIComboBox()
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiGroupBox10 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonExportRegSettings = New Janus.Windows.EditControls.UIButton()
        Me.TextBoxReplaceList = New System.Windows.Forms.TextBox()
        Me.UiButtonReplaceList = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox13 = New Janus.Windows.EditControls.UIGroupBox()
        Me.TextBoxROScenario = New System.Windows.Forms.TextBox()
        Me.UiButtonROPick = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox12 = New Janus.Windows.EditControls.UIGroupBox()
        Me.TextBoxMassImpactScenario = New System.Windows.Forms.TextBox()
        Me.UiButtonMassImpactScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox11 = New Janus.Windows.EditControls.UIGroupBox()
        Me.TextBoxCache = New System.Windows.Forms.TextBox()
        Me.UiButtonCache = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox9 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon8 = New DemandTools.HelpIcon()
        Me.UiCheckBoxOrgByOrg = New Janus.Windows.EditControls.UICheckBox()
        Me.TextBoxLogFile = New System.Windows.Forms.TextBox()
        Me.UiButtonLogFile = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox8 = New Janus.Windows.EditControls.UIGroupBox()
        Me.TextBoxMasterRule = New System.Windows.Forms.TextBox()
        Me.UiButtonMasterRule = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox7 = New Janus.Windows.EditControls.UIGroupBox()
        Me.TextBoxScenario = New System.Windows.Forms.TextBox()
        Me.UiButtonScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox6 = New Janus.Windows.EditControls.UIGroupBox()
        Me.TextBoxRestoreFile = New System.Windows.Forms.TextBox()
        Me.UiButtonRestoreFile = New Janus.Windows.EditControls.UIButton()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiGroupBox3 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon6 = New DemandTools.HelpIcon()
        Me.ComboBoxFileExtension = New System.Windows.Forms.ComboBox()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon4 = New DemandTools.HelpIcon()
        Me.CheckBoxUseAssRule = New System.Windows.Forms.CheckBox()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiTab1 = New Janus.Windows.UI.Tab.UITab()
        Me.HelpIcon10 = New DemandTools.HelpIcon()
        Dim Panel6 As System.Windows.Forms.Panel
        Dim Panel12 As System.Windows.Forms.Panel
        Dim PanelStdDefaultMergeSize As System.Windows.Forms.Panel
        Dim PanelLcBatch As System.Windows.Forms.Panel
        Dim Panel8 As System.Windows.Forms.Panel
        Dim Panel2 As System.Windows.Forms.Panel
        Dim Panel3 As System.Windows.Forms.Panel
        Dim Panel17 As System.Windows.Forms.Panel
        Dim Panel1 As System.Windows.Forms.Panel
        Dim Panel4 As System.Windows.Forms.Panel
        Dim Panel13 As System.Windows.Forms.Panel
        Dim Panel10 As System.Windows.Forms.Panel
        Dim Panel11 As System.Windows.Forms.Panel
        Dim Panel15 As System.Windows.Forms.Panel
        Dim Panel9 As System.Windows.Forms.Panel
        Dim Panel14 As System.Windows.Forms.Panel
        Dim Panel16 As System.Windows.Forms.Panel
        Dim Panel5 As System.Windows.Forms.Panel
        Dim Panel7 As System.Windows.Forms.Panel
        Dim Panel18 As System.Windows.Forms.Panel
        Panel6 = New System.Windows.Forms.Panel()
        Panel12 = New System.Windows.Forms.Panel()
        PanelStdDefaultMergeSize = New System.Windows.Forms.Panel()
        PanelLcBatch = New System.Windows.Forms.Panel()
        Panel8 = New System.Windows.Forms.Panel()
        Panel2 = New System.Windows.Forms.Panel()
        Panel3 = New System.Windows.Forms.Panel()
        Panel17 = New System.Windows.Forms.Panel()
        Panel1 = New System.Windows.Forms.Panel()
        Panel4 = New System.Windows.Forms.Panel()
        Panel13 = New System.Windows.Forms.Panel()
        Panel10 = New System.Windows.Forms.Panel()
        Panel11 = New System.Windows.Forms.Panel()
        Panel15 = New System.Windows.Forms.Panel()
        Panel9 = New System.Windows.Forms.Panel()
        Panel14 = New System.Windows.Forms.Panel()
        Panel16 = New System.Windows.Forms.Panel()
        Panel5 = New System.Windows.Forms.Panel()
        Panel7 = New System.Windows.Forms.Panel()
        Panel18 = New System.Windows.Forms.Panel()
        Panel6.SuspendLayout()
        Panel12.SuspendLayout()
        PanelStdDefaultMergeSize.SuspendLayout()
        PanelLcBatch.SuspendLayout()
        Panel8.SuspendLayout()
        Panel2.SuspendLayout()
        Panel3.SuspendLayout()
        Panel17.SuspendLayout()
        Panel1.SuspendLayout()
        Panel4.SuspendLayout()
        Panel13.SuspendLayout()
        Panel10.SuspendLayout()
        Panel11.SuspendLayout()
        Panel15.SuspendLayout()
        Panel9.SuspendLayout()
        Panel14.SuspendLayout()
        Panel16.SuspendLayout()
        Panel5.SuspendLayout()
        Panel7.SuspendLayout()
        Panel18.SuspendLayout()
        CType(Me.UiGroupBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox5.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTabPage3.SuspendLayout()
        CType(Me.UiGroupBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox14.SuspendLayout()
        Me.UiTabPage2.SuspendLayout()
        CType(Me.UiGroupBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox10.SuspendLayout()
        CType(Me.UiGroupBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox13.SuspendLayout()
        CType(Me.UiGroupBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox12.SuspendLayout()
        CType(Me.UiGroupBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox11.SuspendLayout()
        CType(Me.UiGroupBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox9.SuspendLayout()
        CType(Me.UiGroupBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox8.SuspendLayout()
        CType(Me.UiGroupBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox7.SuspendLayout()
        CType(Me.UiGroupBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox6.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox3.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTab1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel6
        '
        Panel6.BackColor = System.Drawing.Color.Transparent
        Panel6.Controls.Add(Me.NudMassEffect)
        Panel6.Controls.Add(Me.HelpIcon1)
        Panel6.Controls.Add(Me.Label2)
        Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Panel6.Location = New System.Drawing.Point(3, 8)
        Panel6.Name = "Panel6"
        Panel6.Size = New System.Drawing.Size(497, 24)
        Panel6.TabIndex = 22
        '
        'NudMassEffect
        '
        Me.NudMassEffect.Dock = System.Windows.Forms.DockStyle.Right
        Me.NudMassEffect.Increment = 10
        Me.NudMassEffect.Location = New System.Drawing.Point(374, 0)
        Me.NudMassEffect.Maximum = 200
        Me.NudMassEffect.Minimum = 1
        Me.NudMassEffect.Name = "NudMassEffect"
        Me.NudMassEffect.Size = New System.Drawing.Size(123, 20)
        Me.NudMassEffect.TabIndex = 14
        Me.NudMassEffect.Value = 1
        Me.NudMassEffect.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        ColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        ColorScheme1.Name = "Scheme0"
        ColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        ColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.Office2010
        Me.VisualStyleManagerMain.ColorSchemes.Add(ColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'HelpIcon1
        '
        Me.HelpIcon1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 135
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(344, 0)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(497, 24)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Update/Insert/Delete Batch Size:"
        '
        'Panel12
        '
        Panel12.BackColor = System.Drawing.Color.Transparent
        Panel12.Controls.Add(Me.CheckBoxSaveMinBatchSize)
        Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Panel12.Location = New System.Drawing.Point(3, 32)
        Panel12.Name = "Panel12"
        Panel12.Size = New System.Drawing.Size(497, 24)
        Panel12.TabIndex = 33
        '
        'CheckBoxSaveMinBatchSize
        '
        Me.CheckBoxSaveMinBatchSize.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxSaveMinBatchSize.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxSaveMinBatchSize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxSaveMinBatchSize.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxSaveMinBatchSize.Name = "CheckBoxSaveMinBatchSize"
        Me.CheckBoxSaveMinBatchSize.Size = New System.Drawing.Size(497, 24)
        Me.CheckBoxSaveMinBatchSize.TabIndex = 6
        Me.CheckBoxSaveMinBatchSize.Text = "Save Small Batch Size Between Sessions"
        Me.CheckBoxSaveMinBatchSize.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxSaveMinBatchSize.UseVisualStyleBackColor = False
        '
        'PanelStdDefaultMergeSize
        '
        PanelStdDefaultMergeSize.BackColor = System.Drawing.Color.Transparent
        PanelStdDefaultMergeSize.Controls.Add(Me.Label6)
        PanelStdDefaultMergeSize.Controls.Add(Me.IntegerUpDownBatchSize)
        PanelStdDefaultMergeSize.Dock = System.Windows.Forms.DockStyle.Top
        PanelStdDefaultMergeSize.Location = New System.Drawing.Point(3, 56)
        PanelStdDefaultMergeSize.Name = "PanelStdDefaultMergeSize"
        PanelStdDefaultMergeSize.Size = New System.Drawing.Size(497, 24)
        PanelStdDefaultMergeSize.TabIndex = 32
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(374, 24)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Default Merge Batch Size"
        '
        'IntegerUpDownBatchSize
        '
        Me.IntegerUpDownBatchSize.Dock = System.Windows.Forms.DockStyle.Right
        Me.IntegerUpDownBatchSize.Location = New System.Drawing.Point(374, 0)
        Me.IntegerUpDownBatchSize.Maximum = 200
        Me.IntegerUpDownBatchSize.Minimum = 1
        Me.IntegerUpDownBatchSize.Name = "IntegerUpDownBatchSize"
        Me.IntegerUpDownBatchSize.Size = New System.Drawing.Size(123, 20)
        Me.IntegerUpDownBatchSize.TabIndex = 1
        Me.IntegerUpDownBatchSize.Value = 5
        Me.IntegerUpDownBatchSize.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'PanelLcBatch
        '
        PanelLcBatch.BackColor = System.Drawing.Color.Transparent
        PanelLcBatch.Controls.Add(Me.Label7)
        PanelLcBatch.Controls.Add(Me.IntegerUpDownLeadConvertBatchSize)
        PanelLcBatch.Dock = System.Windows.Forms.DockStyle.Top
        PanelLcBatch.Location = New System.Drawing.Point(3, 80)
        PanelLcBatch.Name = "PanelLcBatch"
        PanelLcBatch.Size = New System.Drawing.Size(497, 24)
        PanelLcBatch.TabIndex = 39
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(374, 24)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Default Lead Convert Batch Size"
        '
        'IntegerUpDownLeadConvertBatchSize
        '
        Me.IntegerUpDownLeadConvertBatchSize.Dock = System.Windows.Forms.DockStyle.Right
        Me.IntegerUpDownLeadConvertBatchSize.Location = New System.Drawing.Point(374, 0)
        Me.IntegerUpDownLeadConvertBatchSize.Minimum = 1
        Me.IntegerUpDownLeadConvertBatchSize.Name = "IntegerUpDownLeadConvertBatchSize"
        Me.IntegerUpDownLeadConvertBatchSize.Size = New System.Drawing.Size(123, 20)
        Me.IntegerUpDownLeadConvertBatchSize.TabIndex = 1
        Me.IntegerUpDownLeadConvertBatchSize.Value = 5
        Me.IntegerUpDownLeadConvertBatchSize.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Panel8
        '
        Panel8.BackColor = System.Drawing.Color.Transparent
        Panel8.Controls.Add(Me.HelpIcon2)
        Panel8.Controls.Add(Me.Label1)
        Panel8.Controls.Add(Me.NumericSalesforceTimeout)
        Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Panel8.Location = New System.Drawing.Point(3, 104)
        Panel8.Name = "Panel8"
        Panel8.Size = New System.Drawing.Size(497, 24)
        Panel8.TabIndex = 27
        '
        'HelpIcon2
        '
        Me.HelpIcon2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 136
        Me.HelpIcon2.IconNumber = 2
        Me.HelpIcon2.Location = New System.Drawing.Point(344, 0)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(374, 24)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Salesforce Timeout (in Minutes)"
        '
        'NumericSalesforceTimeout
        '
        Me.NumericSalesforceTimeout.Dock = System.Windows.Forms.DockStyle.Right
        Me.NumericSalesforceTimeout.Location = New System.Drawing.Point(374, 0)
        Me.NumericSalesforceTimeout.Maximum = 30
        Me.NumericSalesforceTimeout.Minimum = 1
        Me.NumericSalesforceTimeout.Name = "NumericSalesforceTimeout"
        Me.NumericSalesforceTimeout.Size = New System.Drawing.Size(123, 20)
        Me.NumericSalesforceTimeout.TabIndex = 1
        Me.NumericSalesforceTimeout.UpDownStyle = Janus.Windows.GridEX.UpDownStyle.UpArrowOnTop
        Me.NumericSalesforceTimeout.Value = 1
        Me.NumericSalesforceTimeout.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Panel2
        '
        Panel2.BackColor = System.Drawing.Color.Transparent
        Panel2.Controls.Add(Me.cbMassEffectShowFields)
        Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Panel2.Location = New System.Drawing.Point(3, 128)
        Panel2.Name = "Panel2"
        Panel2.Size = New System.Drawing.Size(497, 24)
        Panel2.TabIndex = 20
        '
        'cbMassEffectShowFields
        '
        Me.cbMassEffectShowFields.BackColor = System.Drawing.Color.Transparent
        Me.cbMassEffectShowFields.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.cbMassEffectShowFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbMassEffectShowFields.Location = New System.Drawing.Point(0, 0)
        Me.cbMassEffectShowFields.Name = "cbMassEffectShowFields"
        Me.cbMassEffectShowFields.Size = New System.Drawing.Size(497, 24)
        Me.cbMassEffectShowFields.TabIndex = 6
        Me.cbMassEffectShowFields.Text = "Show MassEffect Field Names"
        Me.cbMassEffectShowFields.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cbMassEffectShowFields.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Panel3.BackColor = System.Drawing.Color.Transparent
        Panel3.Controls.Add(Me.CheckBoxAutoLogin)
        Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Panel3.Location = New System.Drawing.Point(3, 152)
        Panel3.Name = "Panel3"
        Panel3.Size = New System.Drawing.Size(497, 24)
        Panel3.TabIndex = 23
        '
        'CheckBoxAutoLogin
        '
        Me.CheckBoxAutoLogin.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAutoLogin.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxAutoLogin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxAutoLogin.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxAutoLogin.Name = "CheckBoxAutoLogin"
        Me.CheckBoxAutoLogin.Size = New System.Drawing.Size(497, 24)
        Me.CheckBoxAutoLogin.TabIndex = 6
        Me.CheckBoxAutoLogin.Text = "Auto Login"
        Me.CheckBoxAutoLogin.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxAutoLogin.UseVisualStyleBackColor = False
        '
        'Panel17
        '
        Panel17.BackColor = System.Drawing.Color.Transparent
        Panel17.Controls.Add(Me.CheckBoxOauthAutoLogin)
        Panel17.Dock = System.Windows.Forms.DockStyle.Top
        Panel17.Location = New System.Drawing.Point(3, 176)
        Panel17.Name = "Panel17"
        Panel17.Size = New System.Drawing.Size(497, 24)
        Panel17.TabIndex = 38
        '
        'CheckBoxOauthAutoLogin
        '
        Me.CheckBoxOauthAutoLogin.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxOauthAutoLogin.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxOauthAutoLogin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxOauthAutoLogin.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxOauthAutoLogin.Name = "CheckBoxOauthAutoLogin"
        Me.CheckBoxOauthAutoLogin.Size = New System.Drawing.Size(497, 24)
        Me.CheckBoxOauthAutoLogin.TabIndex = 6
        Me.CheckBoxOauthAutoLogin.Text = "OAuth Auto Login"
        Me.CheckBoxOauthAutoLogin.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxOauthAutoLogin.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.CheckBoxOauthAutoLogin.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Panel1.BackColor = System.Drawing.Color.Transparent
        Panel1.Controls.Add(Me.CheckBoxCreateBatchTasks)
        Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Panel1.Location = New System.Drawing.Point(3, 200)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(497, 24)
        Panel1.TabIndex = 25
        '
        'CheckBoxCreateBatchTasks
        '
        Me.CheckBoxCreateBatchTasks.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxCreateBatchTasks.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxCreateBatchTasks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxCreateBatchTasks.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxCreateBatchTasks.Name = "CheckBoxCreateBatchTasks"
        Me.CheckBoxCreateBatchTasks.Size = New System.Drawing.Size(497, 24)
        Me.CheckBoxCreateBatchTasks.TabIndex = 6
        Me.CheckBoxCreateBatchTasks.Text = "Create Tasks for Batch Processes"
        Me.CheckBoxCreateBatchTasks.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxCreateBatchTasks.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Panel4.BackColor = System.Drawing.Color.Transparent
        Panel4.Controls.Add(Me.HelpIcon3)
        Panel4.Controls.Add(Me.CheckBoxSendEmail)
        Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Panel4.Location = New System.Drawing.Point(3, 224)
        Panel4.Name = "Panel4"
        Panel4.Size = New System.Drawing.Size(497, 24)
        Panel4.TabIndex = 26
        '
        'HelpIcon3
        '
        Me.HelpIcon3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
        Me.HelpIcon3.IconIndex = 137
        Me.HelpIcon3.IconNumber = 3
        Me.HelpIcon3.Location = New System.Drawing.Point(455, 0)
        Me.HelpIcon3.Name = "HelpIcon3"
        Me.HelpIcon3.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon3.TabIndex = 14
        '
        'CheckBoxSendEmail
        '
        Me.CheckBoxSendEmail.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxSendEmail.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxSendEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxSendEmail.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxSendEmail.Name = "CheckBoxSendEmail"
        Me.CheckBoxSendEmail.Size = New System.Drawing.Size(497, 24)
        Me.CheckBoxSendEmail.TabIndex = 6
        Me.CheckBoxSendEmail.Text = "Send User Emails for New/Update Tasks and Leads with Assignment Rules "
        Me.CheckBoxSendEmail.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxSendEmail.UseVisualStyleBackColor = False
        '
        'Panel13
        '
        Panel13.BackColor = System.Drawing.Color.Transparent
        Panel13.Controls.Add(Me.CheckBoxSaveUserEmailSettings)
        Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Panel13.Location = New System.Drawing.Point(3, 248)
        Panel13.Name = "Panel13"
        Panel13.Size = New System.Drawing.Size(497, 24)
        Panel13.TabIndex = 34
        '
        'CheckBoxSaveUserEmailSettings
        '
        Me.CheckBoxSaveUserEmailSettings.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxSaveUserEmailSettings.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxSaveUserEmailSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxSaveUserEmailSettings.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxSaveUserEmailSettings.Name = "CheckBoxSaveUserEmailSettings"
        Me.CheckBoxSaveUserEmailSettings.Size = New System.Drawing.Size(497, 24)
        Me.CheckBoxSaveUserEmailSettings.TabIndex = 6
        Me.CheckBoxSaveUserEmailSettings.Text = "Save Sending of User Emails Between Sessions"
        Me.CheckBoxSaveUserEmailSettings.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxSaveUserEmailSettings.UseVisualStyleBackColor = False
        '
        'Panel10
        '
        Panel10.BackColor = System.Drawing.Color.Transparent
        Panel10.Controls.Add(Me.CheckBoxPrependLongText)
        Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Panel10.Location = New System.Drawing.Point(3, 272)
        Panel10.Name = "Panel10"
        Panel10.Size = New System.Drawing.Size(497, 24)
        Panel10.TabIndex = 29
        '
        'CheckBoxPrependLongText
        '
        Me.CheckBoxPrependLongText.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxPrependLongText.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxPrependLongText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxPrependLongText.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxPrependLongText.Name = "CheckBoxPrependLongText"
        Me.CheckBoxPrependLongText.Size = New System.Drawing.Size(497, 24)
        Me.CheckBoxPrependLongText.TabIndex = 6
        Me.CheckBoxPrependLongText.Text = "Prepend MassEffect Long Text Merges"
        Me.CheckBoxPrependLongText.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxPrependLongText.UseVisualStyleBackColor = False
        '
        'Panel11
        '
        Panel11.BackColor = System.Drawing.Color.Transparent
        Panel11.Controls.Add(Me.CheckBoxReparentContacts)
        Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Panel11.Location = New System.Drawing.Point(3, 296)
        Panel11.Name = "Panel11"
        Panel11.Size = New System.Drawing.Size(497, 24)
        Panel11.TabIndex = 31
        '
        'CheckBoxReparentContacts
        '
        Me.CheckBoxReparentContacts.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxReparentContacts.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxReparentContacts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxReparentContacts.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxReparentContacts.Name = "CheckBoxReparentContacts"
        Me.CheckBoxReparentContacts.Size = New System.Drawing.Size(497, 24)
        Me.CheckBoxReparentContacts.TabIndex = 30
        Me.CheckBoxReparentContacts.Text = "Reparent Contacts Before Contact Merge"
        Me.CheckBoxReparentContacts.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxReparentContacts.UseVisualStyleBackColor = False
        '
        'Panel15
        '
        Panel15.BackColor = System.Drawing.Color.Transparent
        Panel15.Controls.Add(Me.CheckBoxShowNonStandardUsers)
        Panel15.Dock = System.Windows.Forms.DockStyle.Top
        Panel15.Location = New System.Drawing.Point(3, 320)
        Panel15.Name = "Panel15"
        Panel15.Size = New System.Drawing.Size(497, 24)
        Panel15.TabIndex = 36
        '
        'CheckBoxShowNonStandardUsers
        '
        Me.CheckBoxShowNonStandardUsers.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxShowNonStandardUsers.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxShowNonStandardUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxShowNonStandardUsers.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxShowNonStandardUsers.Name = "CheckBoxShowNonStandardUsers"
        Me.CheckBoxShowNonStandardUsers.Size = New System.Drawing.Size(497, 24)
        Me.CheckBoxShowNonStandardUsers.TabIndex = 30
        Me.CheckBoxShowNonStandardUsers.Text = "Show Non-Standard Users"
        Me.CheckBoxShowNonStandardUsers.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxShowNonStandardUsers.UseVisualStyleBackColor = False
        '
        'Panel9
        '
        Panel9.BackColor = System.Drawing.Color.Transparent
        Panel9.Controls.Add(Me.CheckBoxHideInactiveUsers)
        Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Panel9.Location = New System.Drawing.Point(3, 344)
        Panel9.Name = "Panel9"
        Panel9.Size = New System.Drawing.Size(497, 24)
        Panel9.TabIndex = 40
        '
        'CheckBoxHideInactiveUsers
        '
        Me.CheckBoxHideInactiveUsers.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxHideInactiveUsers.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxHideInactiveUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxHideInactiveUsers.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxHideInactiveUsers.Name = "CheckBoxHideInactiveUsers"
        Me.CheckBoxHideInactiveUsers.Size = New System.Drawing.Size(497, 24)
        Me.CheckBoxHideInactiveUsers.TabIndex = 30
        Me.CheckBoxHideInactiveUsers.Text = "Hide Inactive Users"
        Me.CheckBoxHideInactiveUsers.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxHideInactiveUsers.UseVisualStyleBackColor = False
        '
        'Panel14
        '
        Panel14.BackColor = System.Drawing.Color.Transparent
        Panel14.Controls.Add(Me.CheckBoxDisableFeedTrackingHeader)
        Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Panel14.Location = New System.Drawing.Point(3, 368)
        Panel14.Name = "Panel14"
        Panel14.Size = New System.Drawing.Size(497, 24)
        Panel14.TabIndex = 35
        '
        'CheckBoxDisableFeedTrackingHeader
        '
        Me.CheckBoxDisableFeedTrackingHeader.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxDisableFeedTrackingHeader.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxDisableFeedTrackingHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxDisableFeedTrackingHeader.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxDisableFeedTrackingHeader.Name = "CheckBoxDisableFeedTrackingHeader"
        Me.CheckBoxDisableFeedTrackingHeader.Size = New System.Drawing.Size(497, 24)
        Me.CheckBoxDisableFeedTrackingHeader.TabIndex = 30
        Me.CheckBoxDisableFeedTrackingHeader.Text = "Disable Chatter Feed Tracking"
        Me.CheckBoxDisableFeedTrackingHeader.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxDisableFeedTrackingHeader.UseVisualStyleBackColor = False
        '
        'Panel16
        '
        Panel16.BackColor = System.Drawing.Color.Transparent
        Panel16.Controls.Add(Me.CheckBoxAlternateSTDIcons)
        Panel16.Dock = System.Windows.Forms.DockStyle.Top
        Panel16.Location = New System.Drawing.Point(3, 392)
        Panel16.Name = "Panel16"
        Panel16.Size = New System.Drawing.Size(497, 24)
        Panel16.TabIndex = 37
        '
        'CheckBoxAlternateSTDIcons
        '
        Me.CheckBoxAlternateSTDIcons.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAlternateSTDIcons.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxAlternateSTDIcons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxAlternateSTDIcons.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxAlternateSTDIcons.Name = "CheckBoxAlternateSTDIcons"
        Me.CheckBoxAlternateSTDIcons.Size = New System.Drawing.Size(497, 24)
        Me.CheckBoxAlternateSTDIcons.TabIndex = 30
        Me.CheckBoxAlternateSTDIcons.Text = "Use Alternate Icons for Single Table Dedupe"
        Me.CheckBoxAlternateSTDIcons.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxAlternateSTDIcons.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Panel5.BackColor = System.Drawing.Color.Transparent
        Panel5.Controls.Add(Me.uIComboBoxUIColor)
        Panel5.Controls.Add(Me.Label8)
        Panel5.Controls.Add(Me.HelpIcon5)
        Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Panel5.Location = New System.Drawing.Point(3, 440)
        Panel5.Name = "Panel5"
        Panel5.Size = New System.Drawing.Size(497, 24)
        Panel5.TabIndex = 41
        '
        'uIComboBoxUIColor
        '
        Me.uIComboBoxUIColor.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.uIComboBoxUIColor.Dock = System.Windows.Forms.DockStyle.Right
        Me.uIComboBoxUIColor.Location = New System.Drawing.Point(374, 0)
        Me.uIComboBoxUIColor.Name = "uIComboBoxUIColor"
        Me.uIComboBoxUIColor.Size = New System.Drawing.Size(123, 24)
        Me.uIComboBoxUIColor.TabIndex = 15
        Me.uIComboBoxUIColor.Text = "Default"
        Me.uIComboBoxUIColor.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(497, 24)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "UI Color"
        '
        'HelpIcon5
        '
        Me.HelpIcon5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon5.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon5.IconHelpText = resources.GetString("HelpIcon5.IconHelpText")
        Me.HelpIcon5.IconIndex = 139
        Me.HelpIcon5.IconNumber = 2
        Me.HelpIcon5.Location = New System.Drawing.Point(344, 0)
        Me.HelpIcon5.Name = "HelpIcon5"
        Me.HelpIcon5.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon5.TabIndex = 14
        '
        'Panel7
        '
        Panel7.BackColor = System.Drawing.Color.Transparent
        Panel7.Controls.Add(Me.cbHelpIcons)
        Panel7.Controls.Add(Me.UiComboBoxHelpIcon)
        Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Panel7.Location = New System.Drawing.Point(3, 464)
        Panel7.Name = "Panel7"
        Panel7.Size = New System.Drawing.Size(497, 35)
        Panel7.TabIndex = 24
        '
        'cbHelpIcons
        '
        Me.cbHelpIcons.AutoSize = True
        Me.cbHelpIcons.BackColor = System.Drawing.Color.Transparent
        Me.cbHelpIcons.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.cbHelpIcons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbHelpIcons.Location = New System.Drawing.Point(50, 0)
        Me.cbHelpIcons.Name = "cbHelpIcons"
        Me.cbHelpIcons.Size = New System.Drawing.Size(447, 35)
        Me.cbHelpIcons.TabIndex = 1
        Me.cbHelpIcons.Text = "Show Help Icons"
        Me.cbHelpIcons.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cbHelpIcons.UseVisualStyleBackColor = False
        '
        'UiComboBoxHelpIcon
        '
        Me.UiComboBoxHelpIcon.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UiComboBoxHelpIcon.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiComboBoxHelpIcon.ImageList = Me.IconImageList
        UIComboBoxItem5.FormatStyle.Alpha = 0
        UIComboBoxItem5.ImageIndex = 0
        UIComboBoxItem5.IsSeparator = False
        UIComboBoxItem5.Text = ""
        UIComboBoxItem6.FormatStyle.Alpha = 0
        UIComboBoxItem6.ImageIndex = 20
        UIComboBoxItem6.IsSeparator = False
        UIComboBoxItem6.Text = ""
        UIComboBoxItem7.FormatStyle.Alpha = 0
        UIComboBoxItem7.ImageIndex = 40
        UIComboBoxItem7.IsSeparator = False
        UIComboBoxItem7.Text = ""
        UIComboBoxItem8.FormatStyle.Alpha = 0
        UIComboBoxItem8.ImageIndex = 60
        UIComboBoxItem8.IsSeparator = False
        UIComboBoxItem8.Text = ""
        Me.UiComboBoxHelpIcon.Items.AddRange(New Janus.Windows.EditControls.UIComboBoxItem() {UIComboBoxItem5, UIComboBoxItem6, UIComboBoxItem7, UIComboBoxItem8})
        Me.UiComboBoxHelpIcon.Location = New System.Drawing.Point(0, 0)
        Me.UiComboBoxHelpIcon.Name = "UiComboBoxHelpIcon"
        Me.UiComboBoxHelpIcon.Size = New System.Drawing.Size(50, 35)
        Me.UiComboBoxHelpIcon.TabIndex = 2
        Me.UiComboBoxHelpIcon.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'IconImageList
        '
        Me.IconImageList.ImageStream = CType(resources.GetObject("IconImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.IconImageList.Images.SetKeyName(0, "icon1-24.ico")
        Me.IconImageList.Images.SetKeyName(1, "icon2-24.ico")
        Me.IconImageList.Images.SetKeyName(2, "icon3-24.ico")
        Me.IconImageList.Images.SetKeyName(3, "icon4-24.ico")
        Me.IconImageList.Images.SetKeyName(4, "icon5-24.ico")
        Me.IconImageList.Images.SetKeyName(5, "icon6-24.ico")
        Me.IconImageList.Images.SetKeyName(6, "icon7-24.ico")
        Me.IconImageList.Images.SetKeyName(7, "icon8-24.ico")
        Me.IconImageList.Images.SetKeyName(8, "icon9-24.ico")
        Me.IconImageList.Images.SetKeyName(9, "icon10-24.ico")
        Me.IconImageList.Images.SetKeyName(10, "icon11-24.ico")
        Me.IconImageList.Images.SetKeyName(11, "icon12-24.ico")
        Me.IconImageList.Images.SetKeyName(12, "icon13-24.ico")
        Me.IconImageList.Images.SetKeyName(13, "icon14-24.ico")
        Me.IconImageList.Images.SetKeyName(14, "icon15-24.ico")
        Me.IconImageList.Images.SetKeyName(15, "icon16-24.ico")
        Me.IconImageList.Images.SetKeyName(16, "icon17-24.ico")
        Me.IconImageList.Images.SetKeyName(17, "icon18-24.ico")
        Me.IconImageList.Images.SetKeyName(18, "icon19-24.ico")
        Me.IconImageList.Images.SetKeyName(19, "icon20-24.ico")
        Me.IconImageList.Images.SetKeyName(20, "iconset1_1.png")
        Me.IconImageList.Images.SetKeyName(21, "iconset1_2.png")
        Me.IconImageList.Images.SetKeyName(22, "iconset1_3.png")
        Me.IconImageList.Images.SetKeyName(23, "iconset1_4.png")
        Me.IconImageList.Images.SetKeyName(24, "iconset1_5.png")
        Me.IconImageList.Images.SetKeyName(25, "iconset1_6.png")
        Me.IconImageList.Images.SetKeyName(26, "iconset1_7.png")
        Me.IconImageList.Images.SetKeyName(27, "iconset1_8.png")
        Me.IconImageList.Images.SetKeyName(28, "iconset1_9.png")
        Me.IconImageList.Images.SetKeyName(29, "iconset1_10.png")
        Me.IconImageList.Images.SetKeyName(30, "iconset1_11.png")
        Me.IconImageList.Images.SetKeyName(31, "iconset1_12.png")
        Me.IconImageList.Images.SetKeyName(32, "iconset1_13.png")
        Me.IconImageList.Images.SetKeyName(33, "iconset1_14.png")
        Me.IconImageList.Images.SetKeyName(34, "iconset1_15.png")
        Me.IconImageList.Images.SetKeyName(35, "iconset1_16.png")
        Me.IconImageList.Images.SetKeyName(36, "iconset1_17.png")
        Me.IconImageList.Images.SetKeyName(37, "iconset1_18.png")
        Me.IconImageList.Images.SetKeyName(38, "iconset1_19.png")
        Me.IconImageList.Images.SetKeyName(39, "iconset1_20.png")
        Me.IconImageList.Images.SetKeyName(40, "iconset2_1.png")
        Me.IconImageList.Images.SetKeyName(41, "iconset2_2.png")
        Me.IconImageList.Images.SetKeyName(42, "iconset2_3.png")
        Me.IconImageList.Images.SetKeyName(43, "iconset2_4.png")
        Me.IconImageList.Images.SetKeyName(44, "iconset2_5.png")
        Me.IconImageList.Images.SetKeyName(45, "iconset2_6.png")
        Me.IconImageList.Images.SetKeyName(46, "iconset2_7.png")
        Me.IconImageList.Images.SetKeyName(47, "iconset2_8.png")
        Me.IconImageList.Images.SetKeyName(48, "iconset2_9.png")
        Me.IconImageList.Images.SetKeyName(49, "iconset2_10.png")
        Me.IconImageList.Images.SetKeyName(50, "iconset2_11.png")
        Me.IconImageList.Images.SetKeyName(51, "iconset2_12.png")
        Me.IconImageList.Images.SetKeyName(52, "iconset2_13.png")
        Me.IconImageList.Images.SetKeyName(53, "iconset2_14.png")
        Me.IconImageList.Images.SetKeyName(54, "iconset2_15.png")
        Me.IconImageList.Images.SetKeyName(55, "iconset2_16.png")
        Me.IconImageList.Images.SetKeyName(56, "iconset2_17.png")
        Me.IconImageList.Images.SetKeyName(57, "iconset2_18.png")
        Me.IconImageList.Images.SetKeyName(58, "iconset2_19.png")
        Me.IconImageList.Images.SetKeyName(59, "iconset2_20.png")
        Me.IconImageList.Images.SetKeyName(60, "iconset3_1.ico")
        Me.IconImageList.Images.SetKeyName(61, "iconset3_2.ico")
        Me.IconImageList.Images.SetKeyName(62, "iconset3_3.ico")
        Me.IconImageList.Images.SetKeyName(63, "iconset3_4.ico")
        Me.IconImageList.Images.SetKeyName(64, "iconset3_5.ico")
        Me.IconImageList.Images.SetKeyName(65, "iconset3_6.ico")
        Me.IconImageList.Images.SetKeyName(66, "iconset3_7.ico")
        Me.IconImageList.Images.SetKeyName(67, "iconset3_8.ico")
        Me.IconImageList.Images.SetKeyName(68, "iconset3_9.ico")
        Me.IconImageList.Images.SetKeyName(69, "iconset3_10.ico")
        Me.IconImageList.Images.SetKeyName(70, "iconset3_11.ico")
        Me.IconImageList.Images.SetKeyName(71, "iconset3_12.ico")
        Me.IconImageList.Images.SetKeyName(72, "iconset3_13.ico")
        Me.IconImageList.Images.SetKeyName(73, "iconset3_14.ico")
        Me.IconImageList.Images.SetKeyName(74, "iconset3_15.ico")
        Me.IconImageList.Images.SetKeyName(75, "iconset3_16.ico")
        Me.IconImageList.Images.SetKeyName(76, "iconset3_17.ico")
        Me.IconImageList.Images.SetKeyName(77, "iconset3_18.ico")
        Me.IconImageList.Images.SetKeyName(78, "iconset3_19.ico")
        Me.IconImageList.Images.SetKeyName(79, "iconset3_20.ico")
        '
        'Panel18
        '
        Panel18.BackColor = System.Drawing.Color.Transparent
        Panel18.Controls.Add(Me.CheckBoxAllowFieldTruncation)
        Panel18.Dock = System.Windows.Forms.DockStyle.Top
        Panel18.Location = New System.Drawing.Point(3, 416)
        Panel18.Name = "Panel18"
        Panel18.Size = New System.Drawing.Size(497, 24)
        Panel18.TabIndex = 42
        '
        'CheckBoxAllowFieldTruncation
        '
        Me.CheckBoxAllowFieldTruncation.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAllowFieldTruncation.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxAllowFieldTruncation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxAllowFieldTruncation.Location = New System.Drawing.Point(0, 0)
        Me.CheckBoxAllowFieldTruncation.Name = "CheckBoxAllowFieldTruncation"
        Me.CheckBoxAllowFieldTruncation.Size = New System.Drawing.Size(497, 24)
        Me.CheckBoxAllowFieldTruncation.TabIndex = 30
        Me.CheckBoxAllowFieldTruncation.Text = "Allow Field Truncation"
        Me.CheckBoxAllowFieldTruncation.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxAllowFieldTruncation.UseVisualStyleBackColor = False
        '
        'UiGroupBox5
        '
        Me.UiGroupBox5.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBox5.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBox5.Controls.Add(Me.UiButtonOk)
        Me.UiGroupBox5.Controls.Add(Me.UiButtonProxyServerSettings)
        Me.UiGroupBox5.Controls.Add(Me.HelpIcon7)
        Me.UiGroupBox5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox5.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox5.Location = New System.Drawing.Point(0, 633)
        Me.UiGroupBox5.Name = "UiGroupBox5"
        Me.UiGroupBox5.Size = New System.Drawing.Size(505, 39)
        Me.UiGroupBox5.TabIndex = 18
        Me.UiGroupBox5.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Location = New System.Drawing.Point(427, 6)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 16
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonOk
        '
        Me.UiButtonOk.HighlightActiveButton = False
        Me.UiButtonOk.Location = New System.Drawing.Point(348, 6)
        Me.UiButtonOk.Name = "UiButtonOk"
        Me.UiButtonOk.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonOk.TabIndex = 16
        Me.UiButtonOk.Text = "OK"
        Me.UiButtonOk.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonProxyServerSettings
        '
        Me.UiButtonProxyServerSettings.HighlightActiveButton = False
        Me.UiButtonProxyServerSettings.Location = New System.Drawing.Point(3, 7)
        Me.UiButtonProxyServerSettings.Name = "UiButtonProxyServerSettings"
        Me.UiButtonProxyServerSettings.Size = New System.Drawing.Size(118, 23)
        Me.UiButtonProxyServerSettings.TabIndex = 15
        Me.UiButtonProxyServerSettings.Text = "Proxy Server Settings"
        Me.UiButtonProxyServerSettings.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon7
        '
        Me.HelpIcon7.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon7.IconHelpText = resources.GetString("HelpIcon7.IconHelpText")
        Me.HelpIcon7.IconIndex = 141
        Me.HelpIcon7.IconNumber = 6
        Me.HelpIcon7.Location = New System.Drawing.Point(132, 6)
        Me.HelpIcon7.Name = "HelpIcon7"
        Me.HelpIcon7.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon7.TabIndex = 14
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        '
        'UiTabPage3
        '
        Me.UiTabPage3.Controls.Add(Me.UiGroupBox14)
        Me.UiTabPage3.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage3.Name = "UiTabPage3"
        Me.UiTabPage3.Size = New System.Drawing.Size(503, 531)
        Me.UiTabPage3.TabStop = True
        Me.UiTabPage3.Text = "CSV File Options"
        '
        'UiGroupBox14
        '
        Me.UiGroupBox14.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBox14.Controls.Add(Me.HelpIcon9)
        Me.UiGroupBox14.Controls.Add(Me.CheckBoxCSVdoubleQuotes)
        Me.UiGroupBox14.Controls.Add(Me.Label5)
        Me.UiGroupBox14.Controls.Add(Me.UiComboBoxTextQualifier)
        Me.UiGroupBox14.Controls.Add(Me.Label4)
        Me.UiGroupBox14.Controls.Add(Me.UiComboBoxEncoding)
        Me.UiGroupBox14.Controls.Add(Me.Label3)
        Me.UiGroupBox14.Controls.Add(Me.UiComboBoxCSVsep)
        Me.UiGroupBox14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox14.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox14.Name = "UiGroupBox14"
        Me.UiGroupBox14.Size = New System.Drawing.Size(503, 531)
        Me.UiGroupBox14.TabIndex = 7
        Me.UiGroupBox14.Text = "CSV File Options"
        Me.UiGroupBox14.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon9
        '
        Me.HelpIcon9.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon9.IconHelpText = resources.GetString("HelpIcon9.IconHelpText")
        Me.HelpIcon9.IconIndex = 151
        Me.HelpIcon9.IconNumber = 1
        Me.HelpIcon9.Location = New System.Drawing.Point(301, 41)
        Me.HelpIcon9.Name = "HelpIcon9"
        Me.HelpIcon9.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon9.TabIndex = 32
        '
        'CheckBoxCSVdoubleQuotes
        '
        Me.CheckBoxCSVdoubleQuotes.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxCSVdoubleQuotes.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxCSVdoubleQuotes.Location = New System.Drawing.Point(11, 93)
        Me.CheckBoxCSVdoubleQuotes.Name = "CheckBoxCSVdoubleQuotes"
        Me.CheckBoxCSVdoubleQuotes.Size = New System.Drawing.Size(486, 24)
        Me.CheckBoxCSVdoubleQuotes.TabIndex = 31
        Me.CheckBoxCSVdoubleQuotes.Text = "Force Text Qualifier on Exported Strings"
        Me.CheckBoxCSVdoubleQuotes.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxCSVdoubleQuotes.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(11, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 19)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Text Qualifier"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UiComboBoxTextQualifier
        '
        Me.UiComboBoxTextQualifier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        UIComboBoxItem15.FormatStyle.Alpha = 0
        UIComboBoxItem15.IsSeparator = False
        UIComboBoxItem15.Text = """"
        UIComboBoxItem15.Value = """"
        UIComboBoxItem16.FormatStyle.Alpha = 0
        UIComboBoxItem16.IsSeparator = False
        UIComboBoxItem16.Text = "'"
        UIComboBoxItem16.Value = "'"
        Me.UiComboBoxTextQualifier.Items.AddRange(New Janus.Windows.EditControls.UIComboBoxItem() {UIComboBoxItem15, UIComboBoxItem16})
        Me.UiComboBoxTextQualifier.Location = New System.Drawing.Point(345, 67)
        Me.UiComboBoxTextQualifier.Name = "UiComboBoxTextQualifier"
        Me.UiComboBoxTextQualifier.SelectedIndex = 0
        Me.UiComboBoxTextQualifier.Size = New System.Drawing.Size(152, 20)
        Me.UiComboBoxTextQualifier.TabIndex = 29
        Me.UiComboBoxTextQualifier.Text = """"
        Me.UiComboBoxTextQualifier.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(11, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Encoding:"
        '
        'UiComboBoxEncoding
        '
        Me.UiComboBoxEncoding.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        UIComboBoxItem17.FormatStyle.Alpha = 0
        UIComboBoxItem17.IsSeparator = False
        UIComboBoxItem17.Text = "UTF8"
        UIComboBoxItem18.FormatStyle.Alpha = 0
        UIComboBoxItem18.IsSeparator = False
        UIComboBoxItem18.Text = "Default"
        UIComboBoxItem19.FormatStyle.Alpha = 0
        UIComboBoxItem19.IsSeparator = False
        UIComboBoxItem19.Text = "Unicode"
        UIComboBoxItem20.FormatStyle.Alpha = 0
        UIComboBoxItem20.IsSeparator = False
        UIComboBoxItem20.Text = "ASCII"
        UIComboBoxItem25.FormatStyle.Alpha = 0
        UIComboBoxItem25.IsSeparator = False
        UIComboBoxItem25.Text = "BigEndianUnicode"
        UIComboBoxItem26.FormatStyle.Alpha = 0
        UIComboBoxItem26.IsSeparator = False
        UIComboBoxItem26.Text = "UTF32"
        UIComboBoxItem29.FormatStyle.Alpha = 0
        UIComboBoxItem29.IsSeparator = False
        UIComboBoxItem29.Text = "UTF7"
        Me.UiComboBoxEncoding.Items.AddRange(New Janus.Windows.EditControls.UIComboBoxItem() {UIComboBoxItem17, UIComboBoxItem18, UIComboBoxItem19, UIComboBoxItem20, UIComboBoxItem25, UIComboBoxItem26, UIComboBoxItem29})
        Me.UiComboBoxEncoding.Location = New System.Drawing.Point(345, 41)
        Me.UiComboBoxEncoding.Name = "UiComboBoxEncoding"
        Me.UiComboBoxEncoding.SelectedIndex = 0
        Me.UiComboBoxEncoding.Size = New System.Drawing.Size(152, 20)
        Me.UiComboBoxEncoding.TabIndex = 27
        Me.UiComboBoxEncoding.Text = "UTF8"
        Me.UiComboBoxEncoding.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(11, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 19)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "CSV Separator"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UiComboBoxCSVsep
        '
        Me.UiComboBoxCSVsep.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        UIComboBoxItem27.FormatStyle.Alpha = 0
        UIComboBoxItem27.IsSeparator = False
        UIComboBoxItem27.Text = "Comma"
        UIComboBoxItem27.Value = "Comma"
        UIComboBoxItem28.FormatStyle.Alpha = 0
        UIComboBoxItem28.IsSeparator = False
        UIComboBoxItem28.Text = "Tab"
        UIComboBoxItem28.Value = "Tab"
        Me.UiComboBoxCSVsep.Items.AddRange(New Janus.Windows.EditControls.UIComboBoxItem() {UIComboBoxItem27, UIComboBoxItem28})
        Me.UiComboBoxCSVsep.Location = New System.Drawing.Point(345, 15)
        Me.UiComboBoxCSVsep.Name = "UiComboBoxCSVsep"
        Me.UiComboBoxCSVsep.SelectedIndex = 0
        Me.UiComboBoxCSVsep.Size = New System.Drawing.Size(152, 20)
        Me.UiComboBoxCSVsep.TabIndex = 25
        Me.UiComboBoxCSVsep.Text = "Comma"
        Me.UiComboBoxCSVsep.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage2
        '
        Me.UiTabPage2.Controls.Add(Me.UiGroupBox10)
        Me.UiTabPage2.Controls.Add(Me.UiGroupBox13)
        Me.UiTabPage2.Controls.Add(Me.UiGroupBox12)
        Me.UiTabPage2.Controls.Add(Me.UiGroupBox11)
        Me.UiTabPage2.Controls.Add(Me.UiGroupBox9)
        Me.UiTabPage2.Controls.Add(Me.UiGroupBox8)
        Me.UiTabPage2.Controls.Add(Me.UiGroupBox7)
        Me.UiTabPage2.Controls.Add(Me.UiGroupBox6)
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(503, 611)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Text = "File Paths"
        '
        'UiGroupBox10
        '
        Me.UiGroupBox10.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBox10.Controls.Add(Me.HelpIcon10)
        Me.UiGroupBox10.Controls.Add(Me.UiButtonExportRegSettings)
        Me.UiGroupBox10.Controls.Add(Me.TextBoxReplaceList)
        Me.UiGroupBox10.Controls.Add(Me.UiButtonReplaceList)
        Me.UiGroupBox10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox10.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBox10.Location = New System.Drawing.Point(0, 335)
        Me.UiGroupBox10.Name = "UiGroupBox10"
        Me.UiGroupBox10.Size = New System.Drawing.Size(503, 276)
        Me.UiGroupBox10.TabIndex = 19
        Me.UiGroupBox10.Text = "Replace List Directory"
        Me.UiGroupBox10.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonExportRegSettings
        '
        Me.UiButtonExportRegSettings.HighlightActiveButton = False
        Me.UiButtonExportRegSettings.Location = New System.Drawing.Point(3, 52)
        Me.UiButtonExportRegSettings.Name = "UiButtonExportRegSettings"
        Me.UiButtonExportRegSettings.Size = New System.Drawing.Size(144, 23)
        Me.UiButtonExportRegSettings.TabIndex = 14
        Me.UiButtonExportRegSettings.Text = "Export Registry Settings"
        Me.UiButtonExportRegSettings.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxReplaceList
        '
        Me.TextBoxReplaceList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxReplaceList.Location = New System.Drawing.Point(3, 17)
        Me.TextBoxReplaceList.Name = "TextBoxReplaceList"
        Me.TextBoxReplaceList.Size = New System.Drawing.Size(419, 20)
        Me.TextBoxReplaceList.TabIndex = 8
        '
        'UiButtonReplaceList
        '
        Me.UiButtonReplaceList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonReplaceList.HighlightActiveButton = False
        Me.UiButtonReplaceList.Location = New System.Drawing.Point(424, 15)
        Me.UiButtonReplaceList.Name = "UiButtonReplaceList"
        Me.UiButtonReplaceList.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonReplaceList.TabIndex = 13
        Me.UiButtonReplaceList.Text = "Pick"
        Me.UiButtonReplaceList.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox13
        '
        Me.UiGroupBox13.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBox13.Controls.Add(Me.TextBoxROScenario)
        Me.UiGroupBox13.Controls.Add(Me.UiButtonROPick)
        Me.UiGroupBox13.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox13.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBox13.Location = New System.Drawing.Point(0, 290)
        Me.UiGroupBox13.Name = "UiGroupBox13"
        Me.UiGroupBox13.Size = New System.Drawing.Size(503, 45)
        Me.UiGroupBox13.TabIndex = 20
        Me.UiGroupBox13.Text = "Reassign Ownership Scenario Directory"
        Me.UiGroupBox13.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxROScenario
        '
        Me.TextBoxROScenario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxROScenario.Location = New System.Drawing.Point(3, 17)
        Me.TextBoxROScenario.Name = "TextBoxROScenario"
        Me.TextBoxROScenario.Size = New System.Drawing.Size(419, 20)
        Me.TextBoxROScenario.TabIndex = 8
        '
        'UiButtonROPick
        '
        Me.UiButtonROPick.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonROPick.HighlightActiveButton = False
        Me.UiButtonROPick.Location = New System.Drawing.Point(424, 15)
        Me.UiButtonROPick.Name = "UiButtonROPick"
        Me.UiButtonROPick.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonROPick.TabIndex = 13
        Me.UiButtonROPick.Text = "Pick"
        Me.UiButtonROPick.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox12
        '
        Me.UiGroupBox12.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBox12.Controls.Add(Me.TextBoxMassImpactScenario)
        Me.UiGroupBox12.Controls.Add(Me.UiButtonMassImpactScenario)
        Me.UiGroupBox12.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox12.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBox12.Location = New System.Drawing.Point(0, 245)
        Me.UiGroupBox12.Name = "UiGroupBox12"
        Me.UiGroupBox12.Size = New System.Drawing.Size(503, 45)
        Me.UiGroupBox12.TabIndex = 19
        Me.UiGroupBox12.Text = "MassImpact Scenario Directory"
        Me.UiGroupBox12.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxMassImpactScenario
        '
        Me.TextBoxMassImpactScenario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxMassImpactScenario.Location = New System.Drawing.Point(3, 17)
        Me.TextBoxMassImpactScenario.Name = "TextBoxMassImpactScenario"
        Me.TextBoxMassImpactScenario.Size = New System.Drawing.Size(419, 20)
        Me.TextBoxMassImpactScenario.TabIndex = 8
        '
        'UiButtonMassImpactScenario
        '
        Me.UiButtonMassImpactScenario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonMassImpactScenario.HighlightActiveButton = False
        Me.UiButtonMassImpactScenario.Location = New System.Drawing.Point(424, 15)
        Me.UiButtonMassImpactScenario.Name = "UiButtonMassImpactScenario"
        Me.UiButtonMassImpactScenario.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonMassImpactScenario.TabIndex = 13
        Me.UiButtonMassImpactScenario.Text = "Pick"
        Me.UiButtonMassImpactScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox11
        '
        Me.UiGroupBox11.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBox11.Controls.Add(Me.TextBoxCache)
        Me.UiGroupBox11.Controls.Add(Me.UiButtonCache)
        Me.UiGroupBox11.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox11.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBox11.Location = New System.Drawing.Point(0, 200)
        Me.UiGroupBox11.Name = "UiGroupBox11"
        Me.UiGroupBox11.Size = New System.Drawing.Size(503, 45)
        Me.UiGroupBox11.TabIndex = 19
        Me.UiGroupBox11.Text = "Cache Directory"
        Me.UiGroupBox11.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxCache
        '
        Me.TextBoxCache.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxCache.Location = New System.Drawing.Point(3, 17)
        Me.TextBoxCache.Name = "TextBoxCache"
        Me.TextBoxCache.Size = New System.Drawing.Size(419, 20)
        Me.TextBoxCache.TabIndex = 8
        '
        'UiButtonCache
        '
        Me.UiButtonCache.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCache.HighlightActiveButton = False
        Me.UiButtonCache.Location = New System.Drawing.Point(425, 15)
        Me.UiButtonCache.Name = "UiButtonCache"
        Me.UiButtonCache.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCache.TabIndex = 13
        Me.UiButtonCache.Text = "Pick"
        Me.UiButtonCache.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox9
        '
        Me.UiGroupBox9.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBox9.Controls.Add(Me.HelpIcon8)
        Me.UiGroupBox9.Controls.Add(Me.UiCheckBoxOrgByOrg)
        Me.UiGroupBox9.Controls.Add(Me.TextBoxLogFile)
        Me.UiGroupBox9.Controls.Add(Me.UiButtonLogFile)
        Me.UiGroupBox9.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox9.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBox9.Location = New System.Drawing.Point(0, 135)
        Me.UiGroupBox9.Name = "UiGroupBox9"
        Me.UiGroupBox9.Size = New System.Drawing.Size(503, 65)
        Me.UiGroupBox9.TabIndex = 18
        Me.UiGroupBox9.Text = "Log File Directory"
        Me.UiGroupBox9.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon8
        '
        Me.HelpIcon8.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon8.IconHelpText = resources.GetString("HelpIcon8.IconHelpText")
        Me.HelpIcon8.IconIndex = 142
        Me.HelpIcon8.IconNumber = 1
        Me.HelpIcon8.Location = New System.Drawing.Point(131, 42)
        Me.HelpIcon8.Name = "HelpIcon8"
        Me.HelpIcon8.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon8.TabIndex = 14
        '
        'UiCheckBoxOrgByOrg
        '
        Me.UiCheckBoxOrgByOrg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiCheckBoxOrgByOrg.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxOrgByOrg.Location = New System.Drawing.Point(184, 43)
        Me.UiCheckBoxOrgByOrg.Name = "UiCheckBoxOrgByOrg"
        Me.UiCheckBoxOrgByOrg.Size = New System.Drawing.Size(316, 23)
        Me.UiCheckBoxOrgByOrg.TabIndex = 16
        Me.UiCheckBoxOrgByOrg.Text = "Organize Log and Restore files by Salesforce Organization ID"
        Me.UiCheckBoxOrgByOrg.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxLogFile
        '
        Me.TextBoxLogFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxLogFile.Location = New System.Drawing.Point(3, 17)
        Me.TextBoxLogFile.Name = "TextBoxLogFile"
        Me.TextBoxLogFile.Size = New System.Drawing.Size(419, 20)
        Me.TextBoxLogFile.TabIndex = 14
        '
        'UiButtonLogFile
        '
        Me.UiButtonLogFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonLogFile.HighlightActiveButton = False
        Me.UiButtonLogFile.Location = New System.Drawing.Point(424, 15)
        Me.UiButtonLogFile.Name = "UiButtonLogFile"
        Me.UiButtonLogFile.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonLogFile.TabIndex = 15
        Me.UiButtonLogFile.Text = "Pick"
        Me.UiButtonLogFile.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox8
        '
        Me.UiGroupBox8.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBox8.Controls.Add(Me.TextBoxMasterRule)
        Me.UiGroupBox8.Controls.Add(Me.UiButtonMasterRule)
        Me.UiGroupBox8.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox8.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBox8.Location = New System.Drawing.Point(0, 90)
        Me.UiGroupBox8.Name = "UiGroupBox8"
        Me.UiGroupBox8.Size = New System.Drawing.Size(503, 45)
        Me.UiGroupBox8.TabIndex = 17
        Me.UiGroupBox8.Text = "Master Rule Directory"
        Me.UiGroupBox8.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxMasterRule
        '
        Me.TextBoxMasterRule.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxMasterRule.Location = New System.Drawing.Point(3, 17)
        Me.TextBoxMasterRule.Name = "TextBoxMasterRule"
        Me.TextBoxMasterRule.Size = New System.Drawing.Size(419, 20)
        Me.TextBoxMasterRule.TabIndex = 14
        '
        'UiButtonMasterRule
        '
        Me.UiButtonMasterRule.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonMasterRule.HighlightActiveButton = False
        Me.UiButtonMasterRule.Location = New System.Drawing.Point(424, 15)
        Me.UiButtonMasterRule.Name = "UiButtonMasterRule"
        Me.UiButtonMasterRule.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonMasterRule.TabIndex = 15
        Me.UiButtonMasterRule.Text = "Pick"
        Me.UiButtonMasterRule.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox7
        '
        Me.UiGroupBox7.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBox7.Controls.Add(Me.TextBoxScenario)
        Me.UiGroupBox7.Controls.Add(Me.UiButtonScenario)
        Me.UiGroupBox7.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox7.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBox7.Location = New System.Drawing.Point(0, 45)
        Me.UiGroupBox7.Name = "UiGroupBox7"
        Me.UiGroupBox7.Size = New System.Drawing.Size(503, 45)
        Me.UiGroupBox7.TabIndex = 16
        Me.UiGroupBox7.Text = "Single Table Dedupe Scenario Directory"
        Me.UiGroupBox7.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxScenario
        '
        Me.TextBoxScenario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxScenario.Location = New System.Drawing.Point(3, 17)
        Me.TextBoxScenario.Name = "TextBoxScenario"
        Me.TextBoxScenario.Size = New System.Drawing.Size(419, 20)
        Me.TextBoxScenario.TabIndex = 14
        '
        'UiButtonScenario
        '
        Me.UiButtonScenario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonScenario.HighlightActiveButton = False
        Me.UiButtonScenario.Location = New System.Drawing.Point(424, 15)
        Me.UiButtonScenario.Name = "UiButtonScenario"
        Me.UiButtonScenario.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonScenario.TabIndex = 15
        Me.UiButtonScenario.Text = "Pick"
        Me.UiButtonScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox6
        '
        Me.UiGroupBox6.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBox6.Controls.Add(Me.TextBoxRestoreFile)
        Me.UiGroupBox6.Controls.Add(Me.UiButtonRestoreFile)
        Me.UiGroupBox6.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox6.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBox6.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox6.Name = "UiGroupBox6"
        Me.UiGroupBox6.Size = New System.Drawing.Size(503, 45)
        Me.UiGroupBox6.TabIndex = 15
        Me.UiGroupBox6.Text = "Restore File Directory"
        Me.UiGroupBox6.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxRestoreFile
        '
        Me.TextBoxRestoreFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxRestoreFile.Location = New System.Drawing.Point(3, 16)
        Me.TextBoxRestoreFile.Name = "TextBoxRestoreFile"
        Me.TextBoxRestoreFile.Size = New System.Drawing.Size(419, 20)
        Me.TextBoxRestoreFile.TabIndex = 14
        '
        'UiButtonRestoreFile
        '
        Me.UiButtonRestoreFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonRestoreFile.HighlightActiveButton = False
        Me.UiButtonRestoreFile.Location = New System.Drawing.Point(426, 14)
        Me.UiButtonRestoreFile.Name = "UiButtonRestoreFile"
        Me.UiButtonRestoreFile.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonRestoreFile.TabIndex = 15
        Me.UiButtonRestoreFile.Text = "Pick"
        Me.UiButtonRestoreFile.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Controls.Add(Me.UiGroupBox3)
        Me.UiTabPage1.Controls.Add(Me.UiGroupBox2)
        Me.UiTabPage1.Controls.Add(Me.UiGroupBox1)
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(503, 611)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Text = "General Settings"
        '
        'UiGroupBox3
        '
        Me.UiGroupBox3.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBox3.Controls.Add(Me.HelpIcon6)
        Me.UiGroupBox3.Controls.Add(Me.ComboBoxFileExtension)
        Me.UiGroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox3.Location = New System.Drawing.Point(0, 554)
        Me.UiGroupBox3.Name = "UiGroupBox3"
        Me.UiGroupBox3.Size = New System.Drawing.Size(503, 57)
        Me.UiGroupBox3.TabIndex = 5
        Me.UiGroupBox3.Text = "Default Restore/IdSave/Export File Extension"
        Me.UiGroupBox3.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon6
        '
        Me.HelpIcon6.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon6.IconHelpText = resources.GetString("HelpIcon6.IconHelpText")
        Me.HelpIcon6.IconIndex = 140
        Me.HelpIcon6.IconNumber = 5
        Me.HelpIcon6.Location = New System.Drawing.Point(235, 0)
        Me.HelpIcon6.Name = "HelpIcon6"
        Me.HelpIcon6.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon6.TabIndex = 14
        '
        'ComboBoxFileExtension
        '
        Me.ComboBoxFileExtension.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxFileExtension.Items.AddRange(New Object() {"csv", "accdb", "xls", "xlsx"})
        Me.ComboBoxFileExtension.Location = New System.Drawing.Point(6, 19)
        Me.ComboBoxFileExtension.Name = "ComboBoxFileExtension"
        Me.ComboBoxFileExtension.Size = New System.Drawing.Size(491, 21)
        Me.ComboBoxFileExtension.TabIndex = 0
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBox2.Controls.Add(Me.HelpIcon4)
        Me.UiGroupBox2.Controls.Add(Me.CheckBoxUseAssRule)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 512)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(503, 42)
        Me.UiGroupBox2.TabIndex = 4
        Me.UiGroupBox2.Text = "Default Assignment Rule"
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon4
        '
        Me.HelpIcon4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon4.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon4.IconHelpText = resources.GetString("HelpIcon4.IconHelpText")
        Me.HelpIcon4.IconIndex = 138
        Me.HelpIcon4.IconNumber = 4
        Me.HelpIcon4.Location = New System.Drawing.Point(458, 12)
        Me.HelpIcon4.Name = "HelpIcon4"
        Me.HelpIcon4.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon4.TabIndex = 14
        '
        'CheckBoxUseAssRule
        '
        Me.CheckBoxUseAssRule.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxUseAssRule.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBoxUseAssRule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckBoxUseAssRule.Location = New System.Drawing.Point(3, 16)
        Me.CheckBoxUseAssRule.Name = "CheckBoxUseAssRule"
        Me.CheckBoxUseAssRule.Size = New System.Drawing.Size(497, 23)
        Me.CheckBoxUseAssRule.TabIndex = 7
        Me.CheckBoxUseAssRule.Text = "Use Default Lead/Case/Territory Assignment Rule"
        Me.CheckBoxUseAssRule.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxUseAssRule.UseVisualStyleBackColor = False
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBox1.Controls.Add(Panel7)
        Me.UiGroupBox1.Controls.Add(Panel5)
        Me.UiGroupBox1.Controls.Add(Panel18)
        Me.UiGroupBox1.Controls.Add(Panel16)
        Me.UiGroupBox1.Controls.Add(Panel14)
        Me.UiGroupBox1.Controls.Add(Panel9)
        Me.UiGroupBox1.Controls.Add(Panel15)
        Me.UiGroupBox1.Controls.Add(Panel11)
        Me.UiGroupBox1.Controls.Add(Panel10)
        Me.UiGroupBox1.Controls.Add(Panel13)
        Me.UiGroupBox1.Controls.Add(Panel4)
        Me.UiGroupBox1.Controls.Add(Panel1)
        Me.UiGroupBox1.Controls.Add(Panel17)
        Me.UiGroupBox1.Controls.Add(Panel3)
        Me.UiGroupBox1.Controls.Add(Panel2)
        Me.UiGroupBox1.Controls.Add(Panel8)
        Me.UiGroupBox1.Controls.Add(PanelLcBatch)
        Me.UiGroupBox1.Controls.Add(PanelStdDefaultMergeSize)
        Me.UiGroupBox1.Controls.Add(Panel12)
        Me.UiGroupBox1.Controls.Add(Panel6)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(503, 512)
        Me.UiGroupBox1.TabIndex = 3
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTab1
        '
        Me.UiTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiTab1.Location = New System.Drawing.Point(0, 0)
        Me.UiTab1.Name = "UiTab1"
        Me.UiTab1.Size = New System.Drawing.Size(505, 633)
        Me.UiTab1.TabIndex = 17
        Me.UiTab1.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage1, Me.UiTabPage2, Me.UiTabPage3})
        Me.UiTab1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon10
        '
        Me.HelpIcon10.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon10.IconHelpText = resources.GetString("HelpIcon10.IconHelpText")
        Me.HelpIcon10.IconIndex = 224
        Me.HelpIcon10.IconNumber = 1
        Me.HelpIcon10.Location = New System.Drawing.Point(162, 51)
        Me.HelpIcon10.Name = "HelpIcon10"
        Me.HelpIcon10.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon10.TabIndex = 15
        '
        'Options
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(505, 672)
        Me.Controls.Add(Me.UiTab1)
        Me.Controls.Add(Me.UiGroupBox5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(320, 200)
        Me.Name = "Options"
        Me.Text = "Options"
        Panel6.ResumeLayout(False)
        Panel6.PerformLayout()
        Panel12.ResumeLayout(False)
        PanelStdDefaultMergeSize.ResumeLayout(False)
        PanelStdDefaultMergeSize.PerformLayout()
        PanelLcBatch.ResumeLayout(False)
        PanelLcBatch.PerformLayout()
        Panel8.ResumeLayout(False)
        Panel8.PerformLayout()
        Panel2.ResumeLayout(False)
        Panel3.ResumeLayout(False)
        Panel17.ResumeLayout(False)
        Panel1.ResumeLayout(False)
        Panel4.ResumeLayout(False)
        Panel13.ResumeLayout(False)
        Panel10.ResumeLayout(False)
        Panel11.ResumeLayout(False)
        Panel15.ResumeLayout(False)
        Panel9.ResumeLayout(False)
        Panel14.ResumeLayout(False)
        Panel16.ResumeLayout(False)
        Panel5.ResumeLayout(False)
        Panel7.ResumeLayout(False)
        Panel7.PerformLayout()
        Panel18.ResumeLayout(False)
        CType(Me.UiGroupBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox5.ResumeLayout(False)
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTabPage3.ResumeLayout(False)
        CType(Me.UiGroupBox14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox14.ResumeLayout(False)
        Me.UiTabPage2.ResumeLayout(False)
        CType(Me.UiGroupBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox10.ResumeLayout(False)
        Me.UiGroupBox10.PerformLayout()
        CType(Me.UiGroupBox13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox13.ResumeLayout(False)
        Me.UiGroupBox13.PerformLayout()
        CType(Me.UiGroupBox12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox12.ResumeLayout(False)
        Me.UiGroupBox12.PerformLayout()
        CType(Me.UiGroupBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox11.ResumeLayout(False)
        Me.UiGroupBox11.PerformLayout()
        CType(Me.UiGroupBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox9.ResumeLayout(False)
        Me.UiGroupBox9.PerformLayout()
        CType(Me.UiGroupBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox8.ResumeLayout(False)
        Me.UiGroupBox8.PerformLayout()
        CType(Me.UiGroupBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox7.ResumeLayout(False)
        Me.UiGroupBox7.PerformLayout()
        CType(Me.UiGroupBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox6.ResumeLayout(False)
        Me.UiGroupBox6.PerformLayout()
        Me.UiTabPage1.ResumeLayout(False)
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox3.ResumeLayout(False)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTab1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

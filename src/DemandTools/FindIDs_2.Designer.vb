Partial Class FindIDs_2
  Inherits System.Windows.Forms.UserControl

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FindIDs_2))
    Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme
    Me.UiGroupBoxControl = New Janus.Windows.EditControls.UIGroupBox
    Me.helpIcon_190 = New HelpIcon
    Me.UiButtonSaveScenario = New Janus.Windows.EditControls.UIButton
    Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
    Me.UiButtonClearScenario = New Janus.Windows.EditControls.UIButton
    Me.UiButtonLoadScenario = New Janus.Windows.EditControls.UIButton
    Me.UiButtonPrev = New Janus.Windows.EditControls.UIButton
    Me.UiButtonNext = New Janus.Windows.EditControls.UIButton
    Me.__Page01 = New Janus.Windows.EditControls.UIGroupBox
    Me.HelpIcon1 = New HelpIcon
    Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox
    Me.UiGroupBoxFieldsToShow = New Janus.Windows.EditControls.UIGroupBox
    Me.HelpIcon4 = New HelpIcon
    Me.FieldSelection1 = New DemandTools.FieldSelection
    Me.UiGroupBoxSelectObject = New Janus.Windows.EditControls.UIGroupBox
    Me.HelpIcon3 = New HelpIcon
    Me.TextBoxShortScenarioDescription = New System.Windows.Forms.TextBox
    Me.label_STD_ShortDescription = New System.Windows.Forms.Label
    Me.Label3 = New System.Windows.Forms.Label
    Me.UiComboBoxChangeObject = New Janus.Windows.EditControls.UIComboBox
    Me.UiButtonUseObject = New Janus.Windows.EditControls.UIButton
    Me.Splitter1 = New System.Windows.Forms.Splitter
    Me.__DataImport1 = New ZenneNor.DataFileLoader2008
    Me.UiGroupBox6 = New Janus.Windows.EditControls.UIGroupBox
    Me.HelpIcon11 = New HelpIcon
    Me.UiCheckBoxUseBulk = New Janus.Windows.EditControls.UICheckBox
    Me.__Page02 = New Janus.Windows.EditControls.UIGroupBox
    Me.Splitter3 = New System.Windows.Forms.Splitter
    Me.UiGroupBox3 = New Janus.Windows.EditControls.UIGroupBox
    Me.UiTabMatch = New Janus.Windows.UI.Tab.UITab
    Me.UiGroupBox4 = New Janus.Windows.EditControls.UIGroupBox
    Me.HelpIcon8 = New HelpIcon
    Me.UiButtonReplaceListEdit = New Janus.Windows.EditControls.UIButton
    Me.HelpIcon9 = New HelpIcon
    Me.UiButtonNickNameList = New Janus.Windows.EditControls.UIButton
    Me.UiButtonAddMatch = New Janus.Windows.EditControls.UIButton
    Me.UiGroupBoxWhere = New Janus.Windows.EditControls.UIGroupBox
    Me.wc3 = New DemandTools.WhereCond3
    Me.PanelObjectConditions = New System.Windows.Forms.Panel
    Me.HelpIcon7 = New HelpIcon
    Me.RadioButtonUseAll = New System.Windows.Forms.RadioButton
    Me.RadioButtonUseConditions = New System.Windows.Forms.RadioButton
    Me.Splitter2 = New System.Windows.Forms.Splitter
    Me.__Page04 = New Janus.Windows.EditControls.UIGroupBox
    Me.__Page03 = New Janus.Windows.EditControls.UIGroupBox
    Me.UiGroupBoxGridHolder = New Janus.Windows.EditControls.UIGroupBox
    Me.FindGridEx1 = New DemandTools.FindGridEx
    Me.GridEXFIDS = New Janus.Windows.GridEX.GridEX
    Me.UiGroupBoxGridControl = New Janus.Windows.EditControls.UIGroupBox
    Me.UiButtonMatchReport = New Janus.Windows.EditControls.UIButton
    Me.HelpIcon5 = New HelpIcon
    Me.CheckBoxGridFit = New Janus.Windows.EditControls.UICheckBox
    Me.UiButtonCheckNone = New Janus.Windows.EditControls.UIButton
    Me.UiButtonCheckAll = New Janus.Windows.EditControls.UIButton
    Me.UiButtonExpand = New Janus.Windows.EditControls.UIButton
    Me.UiButtonCollapse = New Janus.Windows.EditControls.UIButton
    Me.UiButtonFindMatches = New Janus.Windows.EditControls.UIButton
    Me.UiGroupBox5 = New Janus.Windows.EditControls.UIGroupBox
    Me.HelpIcon6 = New HelpIcon
    Me.UiGroupBox8 = New Janus.Windows.EditControls.UIGroupBox
    Me.HelpIcon10 = New HelpIcon
    Me.UiButtonExportData = New Janus.Windows.EditControls.UIButton
    Me.UiGroupBox9 = New Janus.Windows.EditControls.UIGroupBox
    Me.UiCheckBoxAppendTime = New Janus.Windows.EditControls.UICheckBox
    Me.UiCheckBoxAppendDate = New Janus.Windows.EditControls.UICheckBox
    Me.UiGroupBoxMultiple = New Janus.Windows.EditControls.UIGroupBox
    Me.LabelExportKeys = New System.Windows.Forms.Label
    Me.UiRadioButtonSettingsMultiAllMatchSteps = New Janus.Windows.EditControls.UIRadioButton
    Me.Label1 = New System.Windows.Forms.Label
    Me.UiRadioButtonSettingsMultiFirstMatchStep = New Janus.Windows.EditControls.UIRadioButton
    Me.IntegerMultiNumberMatches = New Janus.Windows.GridEX.EditControls.IntegerUpDown
    Me.UiGroupBoxSingle = New Janus.Windows.EditControls.UIGroupBox
    Me.UiCheckBoxSaveNonMatches = New Janus.Windows.EditControls.UICheckBox
    Me.UiRadioButtonSettingsAllMatchSteps = New Janus.Windows.EditControls.UIRadioButton
    Me.UiRadioButtonSettingsFirstMatchStep = New Janus.Windows.EditControls.UIRadioButton
    Me.UiRadioButtonSettingsSingleMatch = New Janus.Windows.EditControls.UIRadioButton
    Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox
    Me.UiRadioButtonMultiMatch = New Janus.Windows.EditControls.UIRadioButton
    Me.UiRadioButtonSingleMatch = New Janus.Windows.EditControls.UIRadioButton
    Me.SaveFileFids = New System.Windows.Forms.SaveFileDialog
    Me.SaveFileScenario = New System.Windows.Forms.SaveFileDialog
    Me.OpenFileScenario = New System.Windows.Forms.OpenFileDialog
    Me.TimerShowStatus = New System.Windows.Forms.Timer(Me.components)
    Me.MasterMenu = New System.Windows.Forms.ContextMenu
    Me.TimerShowStatusBulk = New System.Windows.Forms.Timer(Me.components)
    Me.StatusCtl = New DemandTools.StatusNewUI
    CType(Me.UiGroupBoxControl, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBoxControl.SuspendLayout()
    CType(Me.__Page01, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.__Page01.SuspendLayout()
    CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBox1.SuspendLayout()
    CType(Me.UiGroupBoxFieldsToShow, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBoxFieldsToShow.SuspendLayout()
    CType(Me.UiGroupBoxSelectObject, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBoxSelectObject.SuspendLayout()
    CType(Me.UiGroupBox6, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBox6.SuspendLayout()
    CType(Me.__Page02, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.__Page02.SuspendLayout()
    CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBox3.SuspendLayout()
    CType(Me.UiTabMatch, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBox4.SuspendLayout()
    CType(Me.UiGroupBoxWhere, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBoxWhere.SuspendLayout()
    Me.PanelObjectConditions.SuspendLayout()
    CType(Me.__Page04, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.__Page03, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.__Page03.SuspendLayout()
    CType(Me.UiGroupBoxGridHolder, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBoxGridHolder.SuspendLayout()
    CType(Me.GridEXFIDS, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.UiGroupBoxGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBoxGridControl.SuspendLayout()
    CType(Me.UiGroupBox5, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBox5.SuspendLayout()
    CType(Me.UiGroupBox8, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBox8.SuspendLayout()
    CType(Me.UiGroupBox9, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBox9.SuspendLayout()
    CType(Me.UiGroupBoxMultiple, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBoxMultiple.SuspendLayout()
    CType(Me.UiGroupBoxSingle, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBoxSingle.SuspendLayout()
    CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBox2.SuspendLayout()
    Me.SuspendLayout()
    '
    'UiGroupBoxControl
    '
    Me.UiGroupBoxControl.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBoxControl.Controls.Add(Me.helpIcon_190)
    Me.UiGroupBoxControl.Controls.Add(Me.UiButtonSaveScenario)
    Me.UiGroupBoxControl.Controls.Add(Me.UiButtonClearScenario)
    Me.UiGroupBoxControl.Controls.Add(Me.UiButtonLoadScenario)
    Me.UiGroupBoxControl.Controls.Add(Me.UiButtonPrev)
    Me.UiGroupBoxControl.Controls.Add(Me.UiButtonNext)
    Me.UiGroupBoxControl.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.UiGroupBoxControl.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
    Me.UiGroupBoxControl.Location = New System.Drawing.Point(0, 596)
    Me.UiGroupBoxControl.Name = "UiGroupBoxControl"
    Me.UiGroupBoxControl.Size = New System.Drawing.Size(1023, 31)
    Me.UiGroupBoxControl.TabIndex = 3
    Me.UiGroupBoxControl.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'helpIcon_190
    '
    Me.helpIcon_190.BackColor = System.Drawing.Color.Transparent
    Me.helpIcon_190.IconHelpText = resources.GetString("helpIcon_190.IconHelpText")
    Me.helpIcon_190.IconIndex = 195
    Me.helpIcon_190.IconNumber = 0
    Me.helpIcon_190.Location = New System.Drawing.Point(351, 4)
    Me.helpIcon_190.Name = "helpIcon_190"
    Me.helpIcon_190.Size = New System.Drawing.Size(24, 24)
    Me.helpIcon_190.TabIndex = 5
    '
    'UiButtonSaveScenario
    '
    Me.UiButtonSaveScenario.HighlightActiveButton = False
    Me.UiButtonSaveScenario.Icon = CType(resources.GetObject("UiButtonSaveScenario.Icon"), System.Drawing.Icon)
    Me.UiButtonSaveScenario.Location = New System.Drawing.Point(121, 4)
    Me.UiButtonSaveScenario.Name = "UiButtonSaveScenario"
    Me.UiButtonSaveScenario.Size = New System.Drawing.Size(109, 22)
    Me.UiButtonSaveScenario.TabIndex = 4
    Me.UiButtonSaveScenario.Text = "Save Scenario"
    Me.UiButtonSaveScenario.VisualStyleManager = Me.VisualStyleManagerMain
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
    'UiButtonClearScenario
    '
    Me.UiButtonClearScenario.HighlightActiveButton = False
    Me.UiButtonClearScenario.Icon = CType(resources.GetObject("UiButtonClearScenario.Icon"), System.Drawing.Icon)
    Me.UiButtonClearScenario.Location = New System.Drawing.Point(236, 4)
    Me.UiButtonClearScenario.Name = "UiButtonClearScenario"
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
    Me.UiButtonLoadScenario.Size = New System.Drawing.Size(109, 22)
    Me.UiButtonLoadScenario.TabIndex = 2
    Me.UiButtonLoadScenario.Text = "Load Scenario"
    Me.UiButtonLoadScenario.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiButtonPrev
    '
    Me.UiButtonPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.UiButtonPrev.HighlightActiveButton = False
    Me.UiButtonPrev.Location = New System.Drawing.Point(562, 3)
    Me.UiButtonPrev.Name = "UiButtonPrev"
    Me.UiButtonPrev.Size = New System.Drawing.Size(226, 23)
    Me.UiButtonPrev.TabIndex = 1
    Me.UiButtonPrev.Text = "UiButton2"
    Me.UiButtonPrev.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiButtonNext
    '
    Me.UiButtonNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.UiButtonNext.HighlightActiveButton = False
    Me.UiButtonNext.Location = New System.Drawing.Point(794, 3)
    Me.UiButtonNext.Name = "UiButtonNext"
    Me.UiButtonNext.Size = New System.Drawing.Size(226, 23)
    Me.UiButtonNext.TabIndex = 0
    Me.UiButtonNext.Text = "UiButton1"
    Me.UiButtonNext.VisualStyleManager = Me.VisualStyleManagerMain
    '
    '__Page01
    '
    Me.__Page01.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.__Page01.Controls.Add(Me.HelpIcon1)
    Me.__Page01.Controls.Add(Me.UiGroupBox1)
    Me.__Page01.Controls.Add(Me.Splitter1)
    Me.__Page01.Controls.Add(Me.__DataImport1)
    Me.__Page01.Controls.Add(Me.UiGroupBox6)
    Me.__Page01.Dock = System.Windows.Forms.DockStyle.Fill
    Me.__Page01.Location = New System.Drawing.Point(0, 0)
    Me.__Page01.Name = "__Page01"
    Me.__Page01.Size = New System.Drawing.Size(1023, 596)
    Me.__Page01.TabIndex = 4
    Me.__Page01.Text = "Step 1 - Input data and field selection"
    Me.__Page01.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'HelpIcon1
    '
    Me.HelpIcon1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
    Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
    Me.HelpIcon1.IconIndex = 1
    Me.HelpIcon1.IconNumber = 2
    Me.HelpIcon1.Location = New System.Drawing.Point(999, 52)
    Me.HelpIcon1.Name = "HelpIcon1"
    Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
    Me.HelpIcon1.TabIndex = 5
    '
    'UiGroupBox1
    '
    Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBox1.Controls.Add(Me.UiGroupBoxFieldsToShow)
    Me.UiGroupBox1.Controls.Add(Me.UiGroupBoxSelectObject)
    Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.UiGroupBox1.Location = New System.Drawing.Point(3, 233)
    Me.UiGroupBox1.Name = "UiGroupBox1"
    Me.UiGroupBox1.Size = New System.Drawing.Size(1017, 360)
    Me.UiGroupBox1.TabIndex = 2
    Me.UiGroupBox1.Text = "Object and Field Selection"
    Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiGroupBoxFieldsToShow
    '
    Me.UiGroupBoxFieldsToShow.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBoxFieldsToShow.Controls.Add(Me.HelpIcon4)
    Me.UiGroupBoxFieldsToShow.Controls.Add(Me.FieldSelection1)
    Me.UiGroupBoxFieldsToShow.Dock = System.Windows.Forms.DockStyle.Fill
    Me.UiGroupBoxFieldsToShow.Location = New System.Drawing.Point(3, 75)
    Me.UiGroupBoxFieldsToShow.Name = "UiGroupBoxFieldsToShow"
    Me.UiGroupBoxFieldsToShow.Size = New System.Drawing.Size(1011, 282)
    Me.UiGroupBoxFieldsToShow.TabIndex = 4
    Me.UiGroupBoxFieldsToShow.Text = "Select fields to show on final output file"
    Me.UiGroupBoxFieldsToShow.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'HelpIcon4
    '
    Me.HelpIcon4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.HelpIcon4.BackColor = System.Drawing.Color.Transparent
    Me.HelpIcon4.IconHelpText = resources.GetString("HelpIcon4.IconHelpText")
    Me.HelpIcon4.IconIndex = 4
    Me.HelpIcon4.IconNumber = 4
    Me.HelpIcon4.Location = New System.Drawing.Point(981, 19)
    Me.HelpIcon4.Name = "HelpIcon4"
    Me.HelpIcon4.Size = New System.Drawing.Size(24, 24)
    Me.HelpIcon4.TabIndex = 1
    '
    'FieldSelection1
    '
    Me.FieldSelection1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FieldSelection1.FieldObject = Nothing
    Me.FieldSelection1.HideFieldName = False
    Me.FieldSelection1.Location = New System.Drawing.Point(3, 16)
    Me.FieldSelection1.Name = "FieldSelection1"
    Me.FieldSelection1.ShowRelationships = True
    Me.FieldSelection1.Size = New System.Drawing.Size(1005, 263)
    Me.FieldSelection1.TabIndex = 0
    '
    'UiGroupBoxSelectObject
    '
    Me.UiGroupBoxSelectObject.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBoxSelectObject.Controls.Add(Me.HelpIcon3)
    Me.UiGroupBoxSelectObject.Controls.Add(Me.TextBoxShortScenarioDescription)
    Me.UiGroupBoxSelectObject.Controls.Add(Me.label_STD_ShortDescription)
    Me.UiGroupBoxSelectObject.Controls.Add(Me.Label3)
    Me.UiGroupBoxSelectObject.Controls.Add(Me.UiComboBoxChangeObject)
    Me.UiGroupBoxSelectObject.Controls.Add(Me.UiButtonUseObject)
    Me.UiGroupBoxSelectObject.Dock = System.Windows.Forms.DockStyle.Top
    Me.UiGroupBoxSelectObject.Location = New System.Drawing.Point(3, 16)
    Me.UiGroupBoxSelectObject.Name = "UiGroupBoxSelectObject"
    Me.UiGroupBoxSelectObject.Size = New System.Drawing.Size(1011, 59)
    Me.UiGroupBoxSelectObject.TabIndex = 3
    Me.UiGroupBoxSelectObject.Text = "Select Object to Use"
    Me.UiGroupBoxSelectObject.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'HelpIcon3
    '
    Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
    Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
    Me.HelpIcon3.IconIndex = 2
    Me.HelpIcon3.IconNumber = 3
    Me.HelpIcon3.Location = New System.Drawing.Point(410, 18)
    Me.HelpIcon3.Name = "HelpIcon3"
    Me.HelpIcon3.Size = New System.Drawing.Size(24, 24)
    Me.HelpIcon3.TabIndex = 6
    '
    'TextBoxShortScenarioDescription
    '
    Me.TextBoxShortScenarioDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TextBoxShortScenarioDescription.Location = New System.Drawing.Point(562, 22)
    Me.TextBoxShortScenarioDescription.Name = "TextBoxShortScenarioDescription"
    Me.TextBoxShortScenarioDescription.Size = New System.Drawing.Size(443, 20)
    Me.TextBoxShortScenarioDescription.TabIndex = 24
    '
    'label_STD_ShortDescription
    '
    Me.label_STD_ShortDescription.AutoSize = True
    Me.label_STD_ShortDescription.BackColor = System.Drawing.Color.Transparent
    Me.label_STD_ShortDescription.Location = New System.Drawing.Point(448, 26)
    Me.label_STD_ShortDescription.Name = "label_STD_ShortDescription"
    Me.label_STD_ShortDescription.Size = New System.Drawing.Size(108, 13)
    Me.label_STD_ShortDescription.TabIndex = 23
    Me.label_STD_ShortDescription.Text = "Scenario Description:"
    '
    'Label3
    '
    Me.Label3.BackColor = System.Drawing.Color.Transparent
    Me.Label3.Location = New System.Drawing.Point(12, 25)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(133, 16)
    Me.Label3.TabIndex = 5
    Me.Label3.Text = "Salesforce object to use"
    '
    'UiComboBoxChangeObject
    '
    Me.UiComboBoxChangeObject.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
    Me.UiComboBoxChangeObject.Location = New System.Drawing.Point(151, 21)
    Me.UiComboBoxChangeObject.Name = "UiComboBoxChangeObject"
    Me.UiComboBoxChangeObject.Size = New System.Drawing.Size(160, 20)
    Me.UiComboBoxChangeObject.TabIndex = 4
    Me.UiComboBoxChangeObject.Text = "None Selected"
    Me.UiComboBoxChangeObject.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiButtonUseObject
    '
    Me.UiButtonUseObject.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.CheckButton
    Me.UiButtonUseObject.HighlightActiveButton = False
    Me.UiButtonUseObject.Location = New System.Drawing.Point(317, 21)
    Me.UiButtonUseObject.Name = "UiButtonUseObject"
    Me.UiButtonUseObject.Size = New System.Drawing.Size(90, 18)
    Me.UiButtonUseObject.TabIndex = 3
    Me.UiButtonUseObject.Text = "Use Object"
    Me.UiButtonUseObject.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'Splitter1
    '
    Me.Splitter1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
    Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
    Me.Splitter1.Location = New System.Drawing.Point(3, 230)
    Me.Splitter1.Name = "Splitter1"
    Me.Splitter1.Size = New System.Drawing.Size(1017, 3)
    Me.Splitter1.TabIndex = 3
    Me.Splitter1.TabStop = False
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
    Me.__DataImport1.Location = New System.Drawing.Point(3, 51)
    Me.__DataImport1.Name = "__DataImport1"
    Me.__DataImport1.ReadAsUtf8 = False
    Me.__DataImport1.ShowPrompts = True
    Me.__DataImport1.Size = New System.Drawing.Size(1017, 179)
    Me.__DataImport1.TabIndex = 4
    Me.__DataImport1.TablePrefix = ""
    Me.__DataImport1.TableRowCount = 0
    '
    'UiGroupBox6
    '
    Me.UiGroupBox6.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBox6.Controls.Add(Me.HelpIcon11)
    Me.UiGroupBox6.Controls.Add(Me.UiCheckBoxUseBulk)
    Me.UiGroupBox6.Dock = System.Windows.Forms.DockStyle.Top
    Me.UiGroupBox6.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
    Me.UiGroupBox6.Location = New System.Drawing.Point(3, 16)
    Me.UiGroupBox6.Name = "UiGroupBox6"
    Me.UiGroupBox6.Size = New System.Drawing.Size(1017, 35)
    Me.UiGroupBox6.TabIndex = 5
    Me.UiGroupBox6.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'HelpIcon11
    '
    Me.HelpIcon11.BackColor = System.Drawing.Color.Transparent
    Me.HelpIcon11.IconHelpText = resources.GetString("HelpIcon11.IconHelpText")
    Me.HelpIcon11.IconIndex = 176
    Me.HelpIcon11.IconNumber = 1
    Me.HelpIcon11.Location = New System.Drawing.Point(306, 5)
    Me.HelpIcon11.Name = "HelpIcon11"
    Me.HelpIcon11.Size = New System.Drawing.Size(24, 24)
    Me.HelpIcon11.TabIndex = 5
    '
    'UiCheckBoxUseBulk
    '
    Me.UiCheckBoxUseBulk.BackColor = System.Drawing.Color.Transparent
    Me.UiCheckBoxUseBulk.Location = New System.Drawing.Point(18, 9)
    Me.UiCheckBoxUseBulk.Name = "UiCheckBoxUseBulk"
    Me.UiCheckBoxUseBulk.Size = New System.Drawing.Size(296, 15)
    Me.UiCheckBoxUseBulk.TabIndex = 25
    Me.UiCheckBoxUseBulk.Text = "Use Bulk API (CSV only, no preview, larger data sets)"
    Me.UiCheckBoxUseBulk.UseCompatibleTextRendering = True
    Me.UiCheckBoxUseBulk.VisualStyleManager = Me.VisualStyleManagerMain
    '
    '__Page02
    '
    Me.__Page02.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.__Page02.Controls.Add(Me.Splitter3)
    Me.__Page02.Controls.Add(Me.UiGroupBox3)
    Me.__Page02.Controls.Add(Me.UiGroupBoxWhere)
    Me.__Page02.Controls.Add(Me.Splitter2)
    Me.__Page02.Dock = System.Windows.Forms.DockStyle.Fill
    Me.__Page02.Location = New System.Drawing.Point(0, 0)
    Me.__Page02.Name = "__Page02"
    Me.__Page02.Size = New System.Drawing.Size(1023, 596)
    Me.__Page02.TabIndex = 5
    Me.__Page02.Text = "Step 2 - Conditions and Mapping"
    Me.__Page02.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'Splitter3
    '
    Me.Splitter3.BackColor = System.Drawing.SystemColors.ActiveCaption
    Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Top
    Me.Splitter3.Location = New System.Drawing.Point(3, 271)
    Me.Splitter3.Name = "Splitter3"
    Me.Splitter3.Size = New System.Drawing.Size(1017, 3)
    Me.Splitter3.TabIndex = 6
    Me.Splitter3.TabStop = False
    '
    'UiGroupBox3
    '
    Me.UiGroupBox3.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBox3.Controls.Add(Me.UiTabMatch)
    Me.UiGroupBox3.Controls.Add(Me.UiGroupBox4)
    Me.UiGroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.UiGroupBox3.Location = New System.Drawing.Point(3, 271)
    Me.UiGroupBox3.Name = "UiGroupBox3"
    Me.UiGroupBox3.Size = New System.Drawing.Size(1017, 322)
    Me.UiGroupBox3.TabIndex = 5
    Me.UiGroupBox3.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiTabMatch
    '
    Me.UiTabMatch.Dock = System.Windows.Forms.DockStyle.Fill
    Me.UiTabMatch.Location = New System.Drawing.Point(3, 62)
    Me.UiTabMatch.Name = "UiTabMatch"
    Me.UiTabMatch.Size = New System.Drawing.Size(1011, 257)
    Me.UiTabMatch.TabIndex = 1
    Me.UiTabMatch.TabStripAlignment = Janus.Windows.UI.Tab.TabStripAlignment.Left
    Me.UiTabMatch.TextOrientation = Janus.Windows.UI.Tab.TextOrientation.Rotate270Degrees
    Me.UiTabMatch.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiGroupBox4
    '
    Me.UiGroupBox4.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBox4.Controls.Add(Me.HelpIcon8)
    Me.UiGroupBox4.Controls.Add(Me.UiButtonReplaceListEdit)
    Me.UiGroupBox4.Controls.Add(Me.HelpIcon9)
    Me.UiGroupBox4.Controls.Add(Me.UiButtonNickNameList)
    Me.UiGroupBox4.Controls.Add(Me.UiButtonAddMatch)
    Me.UiGroupBox4.Dock = System.Windows.Forms.DockStyle.Top
    Me.UiGroupBox4.Location = New System.Drawing.Point(3, 8)
    Me.UiGroupBox4.Name = "UiGroupBox4"
    Me.UiGroupBox4.Size = New System.Drawing.Size(1011, 54)
    Me.UiGroupBox4.TabIndex = 0
    Me.UiGroupBox4.Text = "Comparison Match Conditions"
    Me.UiGroupBox4.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'HelpIcon8
    '
    Me.HelpIcon8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.HelpIcon8.BackColor = System.Drawing.Color.Transparent
    Me.HelpIcon8.IconHelpText = resources.GetString("HelpIcon8.IconHelpText")
    Me.HelpIcon8.IconIndex = 8
    Me.HelpIcon8.IconNumber = 6
    Me.HelpIcon8.Location = New System.Drawing.Point(663, 20)
    Me.HelpIcon8.Name = "HelpIcon8"
    Me.HelpIcon8.Size = New System.Drawing.Size(24, 24)
    Me.HelpIcon8.TabIndex = 3
    '
    'UiButtonReplaceListEdit
    '
    Me.UiButtonReplaceListEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.UiButtonReplaceListEdit.HighlightActiveButton = False
    Me.UiButtonReplaceListEdit.Location = New System.Drawing.Point(693, 21)
    Me.UiButtonReplaceListEdit.Name = "UiButtonReplaceListEdit"
    Me.UiButtonReplaceListEdit.Size = New System.Drawing.Size(152, 23)
    Me.UiButtonReplaceListEdit.TabIndex = 2
    Me.UiButtonReplaceListEdit.Text = "Edit Account Cleaning  List"
    Me.UiButtonReplaceListEdit.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'HelpIcon9
    '
    Me.HelpIcon9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.HelpIcon9.BackColor = System.Drawing.Color.Transparent
    Me.HelpIcon9.IconHelpText = resources.GetString("HelpIcon9.IconHelpText")
    Me.HelpIcon9.IconIndex = 111
    Me.HelpIcon9.IconNumber = 8
    Me.HelpIcon9.Location = New System.Drawing.Point(167, 22)
    Me.HelpIcon9.Name = "HelpIcon9"
    Me.HelpIcon9.Size = New System.Drawing.Size(24, 24)
    Me.HelpIcon9.TabIndex = 2
    '
    'UiButtonNickNameList
    '
    Me.UiButtonNickNameList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.UiButtonNickNameList.HighlightActiveButton = False
    Me.UiButtonNickNameList.Location = New System.Drawing.Point(853, 21)
    Me.UiButtonNickNameList.Name = "UiButtonNickNameList"
    Me.UiButtonNickNameList.Size = New System.Drawing.Size(152, 23)
    Me.UiButtonNickNameList.TabIndex = 1
    Me.UiButtonNickNameList.Text = "Edit Nickname List"
    Me.UiButtonNickNameList.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiButtonAddMatch
    '
    Me.UiButtonAddMatch.HighlightActiveButton = False
    Me.UiButtonAddMatch.Location = New System.Drawing.Point(13, 21)
    Me.UiButtonAddMatch.Name = "UiButtonAddMatch"
    Me.UiButtonAddMatch.Size = New System.Drawing.Size(149, 23)
    Me.UiButtonAddMatch.TabIndex = 0
    Me.UiButtonAddMatch.Text = "Add Matching Step"
    Me.UiButtonAddMatch.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiGroupBoxWhere
    '
    Me.UiGroupBoxWhere.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBoxWhere.Controls.Add(Me.wc3)
    Me.UiGroupBoxWhere.Controls.Add(Me.PanelObjectConditions)
    Me.UiGroupBoxWhere.Dock = System.Windows.Forms.DockStyle.Top
    Me.UiGroupBoxWhere.Location = New System.Drawing.Point(3, 19)
    Me.UiGroupBoxWhere.Name = "UiGroupBoxWhere"
    Me.UiGroupBoxWhere.Size = New System.Drawing.Size(1017, 252)
    Me.UiGroupBoxWhere.TabIndex = 2
    Me.UiGroupBoxWhere.Text = "Records to compare to"
    Me.UiGroupBoxWhere.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'wc3
    '
    Me.wc3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.wc3.Location = New System.Drawing.Point(3, 16)
    Me.wc3.Name = "wc3"
    Me.wc3.Size = New System.Drawing.Size(899, 233)
    Me.wc3.TabIndex = 3
    Me.wc3.wc_ExpertMode = False
    Me.wc3.wc_Object = Nothing
    Me.wc3.wc_ShowRelatedFields = True
    Me.wc3.wc_WhereDataSet = Nothing
    '
    'PanelObjectConditions
    '
    Me.PanelObjectConditions.BackColor = System.Drawing.Color.Transparent
    Me.PanelObjectConditions.Controls.Add(Me.HelpIcon7)
    Me.PanelObjectConditions.Controls.Add(Me.RadioButtonUseAll)
    Me.PanelObjectConditions.Controls.Add(Me.RadioButtonUseConditions)
    Me.PanelObjectConditions.Dock = System.Windows.Forms.DockStyle.Right
    Me.PanelObjectConditions.Location = New System.Drawing.Point(902, 16)
    Me.PanelObjectConditions.Name = "PanelObjectConditions"
    Me.PanelObjectConditions.Size = New System.Drawing.Size(112, 233)
    Me.PanelObjectConditions.TabIndex = 2
    '
    'HelpIcon7
    '
    Me.HelpIcon7.BackColor = System.Drawing.Color.Transparent
    Me.HelpIcon7.IconHelpText = resources.GetString("HelpIcon7.IconHelpText")
    Me.HelpIcon7.IconIndex = 7
    Me.HelpIcon7.IconNumber = 5
    Me.HelpIcon7.Location = New System.Drawing.Point(40, 72)
    Me.HelpIcon7.Name = "HelpIcon7"
    Me.HelpIcon7.Size = New System.Drawing.Size(24, 24)
    Me.HelpIcon7.TabIndex = 1
    '
    'RadioButtonUseAll
    '
    Me.RadioButtonUseAll.Checked = True
    Me.RadioButtonUseAll.Location = New System.Drawing.Point(13, 17)
    Me.RadioButtonUseAll.Name = "RadioButtonUseAll"
    Me.RadioButtonUseAll.Size = New System.Drawing.Size(72, 24)
    Me.RadioButtonUseAll.TabIndex = 0
    Me.RadioButtonUseAll.TabStop = True
    Me.RadioButtonUseAll.Text = "Use all"
    '
    'RadioButtonUseConditions
    '
    Me.RadioButtonUseConditions.Location = New System.Drawing.Point(13, 38)
    Me.RadioButtonUseConditions.Name = "RadioButtonUseConditions"
    Me.RadioButtonUseConditions.Size = New System.Drawing.Size(96, 24)
    Me.RadioButtonUseConditions.TabIndex = 0
    Me.RadioButtonUseConditions.Text = "Use conditions"
    '
    'Splitter2
    '
    Me.Splitter2.BackColor = System.Drawing.SystemColors.InactiveCaptionText
    Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
    Me.Splitter2.Location = New System.Drawing.Point(3, 16)
    Me.Splitter2.Name = "Splitter2"
    Me.Splitter2.Size = New System.Drawing.Size(1017, 3)
    Me.Splitter2.TabIndex = 4
    Me.Splitter2.TabStop = False
    '
    '__Page04
    '
    Me.__Page04.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.__Page04.Dock = System.Windows.Forms.DockStyle.Fill
    Me.__Page04.Location = New System.Drawing.Point(0, 0)
    Me.__Page04.Name = "__Page04"
    Me.__Page04.Size = New System.Drawing.Size(1023, 596)
    Me.__Page04.TabIndex = 6
    Me.__Page04.Text = "Page 4 - Results"
    Me.__Page04.VisualStyleManager = Me.VisualStyleManagerMain
    '
    '__Page03
    '
    Me.__Page03.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.__Page03.Controls.Add(Me.UiGroupBoxGridHolder)
    Me.__Page03.Controls.Add(Me.UiGroupBox5)
    Me.__Page03.Dock = System.Windows.Forms.DockStyle.Fill
    Me.__Page03.Location = New System.Drawing.Point(0, 0)
    Me.__Page03.Name = "__Page03"
    Me.__Page03.Size = New System.Drawing.Size(1023, 596)
    Me.__Page03.TabIndex = 7
    Me.__Page03.Text = "Step 3 - Export Options / Grid Display"
    Me.__Page03.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiGroupBoxGridHolder
    '
    Me.UiGroupBoxGridHolder.Controls.Add(Me.FindGridEx1)
    Me.UiGroupBoxGridHolder.Controls.Add(Me.GridEXFIDS)
    Me.UiGroupBoxGridHolder.Controls.Add(Me.UiGroupBoxGridControl)
    Me.UiGroupBoxGridHolder.Dock = System.Windows.Forms.DockStyle.Fill
    Me.UiGroupBoxGridHolder.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
    Me.UiGroupBoxGridHolder.Location = New System.Drawing.Point(3, 16)
    Me.UiGroupBoxGridHolder.Name = "UiGroupBoxGridHolder"
    Me.UiGroupBoxGridHolder.Size = New System.Drawing.Size(1017, 393)
    Me.UiGroupBoxGridHolder.TabIndex = 2
    Me.UiGroupBoxGridHolder.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'FindGridEx1
    '
    Me.FindGridEx1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.FindGridEx1.Location = New System.Drawing.Point(380, 134)
    Me.FindGridEx1.Name = "FindGridEx1"
    Me.FindGridEx1.Size = New System.Drawing.Size(262, 45)
    Me.FindGridEx1.SurpressColumnHeaderClickEvent = False
    Me.FindGridEx1.TabIndex = 2
    Me.FindGridEx1.Visible = False
    '
    'GridEXFIDS
    '
    Me.GridEXFIDS.Dock = System.Windows.Forms.DockStyle.Fill
    Me.GridEXFIDS.Location = New System.Drawing.Point(0, 0)
    Me.GridEXFIDS.Name = "GridEXFIDS"
    Me.GridEXFIDS.OfficeCustomColor = System.Drawing.Color.GreenYellow
    Me.GridEXFIDS.Size = New System.Drawing.Size(1017, 350)
    Me.GridEXFIDS.TabIndex = 1
    Me.GridEXFIDS.UseCompatibleTextRendering = True
    Me.GridEXFIDS.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2010
    Me.GridEXFIDS.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiGroupBoxGridControl
    '
    Me.UiGroupBoxGridControl.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.TabPageLines
    Me.UiGroupBoxGridControl.Controls.Add(Me.UiButtonMatchReport)
    Me.UiGroupBoxGridControl.Controls.Add(Me.HelpIcon5)
    Me.UiGroupBoxGridControl.Controls.Add(Me.CheckBoxGridFit)
    Me.UiGroupBoxGridControl.Controls.Add(Me.UiButtonCheckNone)
    Me.UiGroupBoxGridControl.Controls.Add(Me.UiButtonCheckAll)
    Me.UiGroupBoxGridControl.Controls.Add(Me.UiButtonExpand)
    Me.UiGroupBoxGridControl.Controls.Add(Me.UiButtonCollapse)
    Me.UiGroupBoxGridControl.Controls.Add(Me.UiButtonFindMatches)
    Me.UiGroupBoxGridControl.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.UiGroupBoxGridControl.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
    Me.UiGroupBoxGridControl.Location = New System.Drawing.Point(0, 350)
    Me.UiGroupBoxGridControl.Name = "UiGroupBoxGridControl"
    Me.UiGroupBoxGridControl.Size = New System.Drawing.Size(1017, 43)
    Me.UiGroupBoxGridControl.TabIndex = 0
    Me.UiGroupBoxGridControl.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiButtonMatchReport
    '
    Me.UiButtonMatchReport.HighlightActiveButton = False
    Me.UiButtonMatchReport.Location = New System.Drawing.Point(239, 2)
    Me.UiButtonMatchReport.Name = "UiButtonMatchReport"
    Me.UiButtonMatchReport.Size = New System.Drawing.Size(103, 16)
    Me.UiButtonMatchReport.TabIndex = 8
    Me.UiButtonMatchReport.Text = "Match Report"
    Me.UiButtonMatchReport.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'HelpIcon5
    '
    Me.HelpIcon5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.HelpIcon5.BackColor = System.Drawing.Color.Transparent
    Me.HelpIcon5.IconHelpText = resources.GetString("HelpIcon5.IconHelpText")
    Me.HelpIcon5.IconIndex = 113
    Me.HelpIcon5.IconNumber = 10
    Me.HelpIcon5.Location = New System.Drawing.Point(885, 6)
    Me.HelpIcon5.Name = "HelpIcon5"
    Me.HelpIcon5.Size = New System.Drawing.Size(24, 24)
    Me.HelpIcon5.TabIndex = 7
    '
    'CheckBoxGridFit
    '
    Me.CheckBoxGridFit.BackColor = System.Drawing.Color.Transparent
    Me.CheckBoxGridFit.Location = New System.Drawing.Point(176, 0)
    Me.CheckBoxGridFit.Name = "CheckBoxGridFit"
    Me.CheckBoxGridFit.Size = New System.Drawing.Size(104, 23)
    Me.CheckBoxGridFit.TabIndex = 6
    Me.CheckBoxGridFit.Text = "Fit Grid"
    Me.CheckBoxGridFit.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiButtonCheckNone
    '
    Me.UiButtonCheckNone.HighlightActiveButton = False
    Me.UiButtonCheckNone.Location = New System.Drawing.Point(84, 22)
    Me.UiButtonCheckNone.Name = "UiButtonCheckNone"
    Me.UiButtonCheckNone.Size = New System.Drawing.Size(75, 16)
    Me.UiButtonCheckNone.TabIndex = 5
    Me.UiButtonCheckNone.Text = "Uncheck All"
    Me.UiButtonCheckNone.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiButtonCheckAll
    '
    Me.UiButtonCheckAll.HighlightActiveButton = False
    Me.UiButtonCheckAll.Location = New System.Drawing.Point(84, 2)
    Me.UiButtonCheckAll.Name = "UiButtonCheckAll"
    Me.UiButtonCheckAll.Size = New System.Drawing.Size(75, 16)
    Me.UiButtonCheckAll.TabIndex = 4
    Me.UiButtonCheckAll.Text = "Check All"
    Me.UiButtonCheckAll.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiButtonExpand
    '
    Me.UiButtonExpand.HighlightActiveButton = False
    Me.UiButtonExpand.Location = New System.Drawing.Point(3, 2)
    Me.UiButtonExpand.Name = "UiButtonExpand"
    Me.UiButtonExpand.Size = New System.Drawing.Size(75, 16)
    Me.UiButtonExpand.TabIndex = 3
    Me.UiButtonExpand.Text = "Expand All"
    Me.UiButtonExpand.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiButtonCollapse
    '
    Me.UiButtonCollapse.HighlightActiveButton = False
    Me.UiButtonCollapse.Location = New System.Drawing.Point(3, 22)
    Me.UiButtonCollapse.Name = "UiButtonCollapse"
    Me.UiButtonCollapse.Size = New System.Drawing.Size(75, 16)
    Me.UiButtonCollapse.TabIndex = 2
    Me.UiButtonCollapse.Text = "Collapse All"
    Me.UiButtonCollapse.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiButtonFindMatches
    '
    Me.UiButtonFindMatches.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.UiButtonFindMatches.HighlightActiveButton = False
    Me.UiButtonFindMatches.Icon = CType(resources.GetObject("UiButtonFindMatches.Icon"), System.Drawing.Icon)
    Me.UiButtonFindMatches.Location = New System.Drawing.Point(915, 6)
    Me.UiButtonFindMatches.Name = "UiButtonFindMatches"
    Me.UiButtonFindMatches.Size = New System.Drawing.Size(99, 23)
    Me.UiButtonFindMatches.TabIndex = 0
    Me.UiButtonFindMatches.Text = "Find Matches"
    Me.UiButtonFindMatches.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiGroupBox5
    '
    Me.UiGroupBox5.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBox5.Controls.Add(Me.HelpIcon6)
    Me.UiGroupBox5.Controls.Add(Me.UiGroupBox8)
    Me.UiGroupBox5.Controls.Add(Me.UiGroupBoxMultiple)
    Me.UiGroupBox5.Controls.Add(Me.UiGroupBoxSingle)
    Me.UiGroupBox5.Controls.Add(Me.UiGroupBox2)
    Me.UiGroupBox5.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.UiGroupBox5.Location = New System.Drawing.Point(3, 409)
    Me.UiGroupBox5.Name = "UiGroupBox5"
    Me.UiGroupBox5.Size = New System.Drawing.Size(1017, 184)
    Me.UiGroupBox5.TabIndex = 1
    Me.UiGroupBox5.Text = "Export Options"
    Me.UiGroupBox5.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'HelpIcon6
    '
    Me.HelpIcon6.BackColor = System.Drawing.Color.Transparent
    Me.HelpIcon6.IconHelpText = resources.GetString("HelpIcon6.IconHelpText")
    Me.HelpIcon6.IconIndex = 115
    Me.HelpIcon6.IconNumber = 11
    Me.HelpIcon6.Location = New System.Drawing.Point(108, 10)
    Me.HelpIcon6.Name = "HelpIcon6"
    Me.HelpIcon6.Size = New System.Drawing.Size(24, 24)
    Me.HelpIcon6.TabIndex = 1
    '
    'UiGroupBox8
    '
    Me.UiGroupBox8.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBox8.Controls.Add(Me.HelpIcon10)
    Me.UiGroupBox8.Controls.Add(Me.UiButtonExportData)
    Me.UiGroupBox8.Controls.Add(Me.UiGroupBox9)
    Me.UiGroupBox8.Dock = System.Windows.Forms.DockStyle.Fill
    Me.UiGroupBox8.Location = New System.Drawing.Point(665, 64)
    Me.UiGroupBox8.Name = "UiGroupBox8"
    Me.UiGroupBox8.Size = New System.Drawing.Size(349, 117)
    Me.UiGroupBox8.TabIndex = 2
    Me.UiGroupBox8.Text = "Export file"
    Me.UiGroupBox8.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'HelpIcon10
    '
    Me.HelpIcon10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.HelpIcon10.BackColor = System.Drawing.Color.Transparent
    Me.HelpIcon10.IconHelpText = resources.GetString("HelpIcon10.IconHelpText")
    Me.HelpIcon10.IconIndex = 10
    Me.HelpIcon10.IconNumber = 12
    Me.HelpIcon10.Location = New System.Drawing.Point(237, 48)
    Me.HelpIcon10.Name = "HelpIcon10"
    Me.HelpIcon10.Size = New System.Drawing.Size(24, 24)
    Me.HelpIcon10.TabIndex = 29
    '
    'UiButtonExportData
    '
    Me.UiButtonExportData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.UiButtonExportData.HighlightActiveButton = False
    Me.UiButtonExportData.Location = New System.Drawing.Point(160, 19)
    Me.UiButtonExportData.Name = "UiButtonExportData"
    Me.UiButtonExportData.Size = New System.Drawing.Size(183, 23)
    Me.UiButtonExportData.TabIndex = 28
    Me.UiButtonExportData.Text = "Export Data"
    Me.UiButtonExportData.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiGroupBox9
    '
    Me.UiGroupBox9.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBox9.Controls.Add(Me.UiCheckBoxAppendTime)
    Me.UiGroupBox9.Controls.Add(Me.UiCheckBoxAppendDate)
    Me.UiGroupBox9.Location = New System.Drawing.Point(6, 19)
    Me.UiGroupBox9.Name = "UiGroupBox9"
    Me.UiGroupBox9.Size = New System.Drawing.Size(171, 67)
    Me.UiGroupBox9.TabIndex = 27
    Me.UiGroupBox9.Text = "Export File Name Additions"
    Me.UiGroupBox9.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiCheckBoxAppendTime
    '
    Me.UiCheckBoxAppendTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.UiCheckBoxAppendTime.BackColor = System.Drawing.Color.Transparent
    Me.UiCheckBoxAppendTime.Location = New System.Drawing.Point(6, 39)
    Me.UiCheckBoxAppendTime.Name = "UiCheckBoxAppendTime"
    Me.UiCheckBoxAppendTime.Size = New System.Drawing.Size(158, 23)
    Me.UiCheckBoxAppendTime.TabIndex = 0
    Me.UiCheckBoxAppendTime.Text = "Append Time (hhmmss)"
    Me.UiCheckBoxAppendTime.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiCheckBoxAppendDate
    '
    Me.UiCheckBoxAppendDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.UiCheckBoxAppendDate.BackColor = System.Drawing.Color.Transparent
    Me.UiCheckBoxAppendDate.Location = New System.Drawing.Point(6, 14)
    Me.UiCheckBoxAppendDate.Name = "UiCheckBoxAppendDate"
    Me.UiCheckBoxAppendDate.Size = New System.Drawing.Size(158, 23)
    Me.UiCheckBoxAppendDate.TabIndex = 0
    Me.UiCheckBoxAppendDate.Text = "Append Date (yyyymmdd)"
    Me.UiCheckBoxAppendDate.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiGroupBoxMultiple
    '
    Me.UiGroupBoxMultiple.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBoxMultiple.Controls.Add(Me.LabelExportKeys)
    Me.UiGroupBoxMultiple.Controls.Add(Me.UiRadioButtonSettingsMultiAllMatchSteps)
    Me.UiGroupBoxMultiple.Controls.Add(Me.Label1)
    Me.UiGroupBoxMultiple.Controls.Add(Me.UiRadioButtonSettingsMultiFirstMatchStep)
    Me.UiGroupBoxMultiple.Controls.Add(Me.IntegerMultiNumberMatches)
    Me.UiGroupBoxMultiple.Dock = System.Windows.Forms.DockStyle.Left
    Me.UiGroupBoxMultiple.Location = New System.Drawing.Point(280, 64)
    Me.UiGroupBoxMultiple.Name = "UiGroupBoxMultiple"
    Me.UiGroupBoxMultiple.Size = New System.Drawing.Size(385, 117)
    Me.UiGroupBoxMultiple.TabIndex = 1
    Me.UiGroupBoxMultiple.Text = "Multiple matches per line settings"
    Me.UiGroupBoxMultiple.Visible = False
    Me.UiGroupBoxMultiple.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'LabelExportKeys
    '
    Me.LabelExportKeys.BackColor = System.Drawing.Color.Transparent
    Me.LabelExportKeys.ForeColor = System.Drawing.Color.Red
    Me.LabelExportKeys.Location = New System.Drawing.Point(37, 91)
    Me.LabelExportKeys.Name = "LabelExportKeys"
    Me.LabelExportKeys.Size = New System.Drawing.Size(84, 20)
    Me.LabelExportKeys.TabIndex = 2
    Me.LabelExportKeys.Text = "Exporting Keys"
    Me.LabelExportKeys.UseCompatibleTextRendering = True
    Me.LabelExportKeys.Visible = False
    '
    'UiRadioButtonSettingsMultiAllMatchSteps
    '
    Me.UiRadioButtonSettingsMultiAllMatchSteps.BackColor = System.Drawing.Color.Transparent
    Me.UiRadioButtonSettingsMultiAllMatchSteps.Location = New System.Drawing.Point(26, 65)
    Me.UiRadioButtonSettingsMultiAllMatchSteps.Name = "UiRadioButtonSettingsMultiAllMatchSteps"
    Me.UiRadioButtonSettingsMultiAllMatchSteps.Size = New System.Drawing.Size(346, 23)
    Me.UiRadioButtonSettingsMultiAllMatchSteps.TabIndex = 0
    Me.UiRadioButtonSettingsMultiAllMatchSteps.Text = "Write all unique matches from all matched steps up to maximum"
    Me.UiRadioButtonSettingsMultiAllMatchSteps.UseCompatibleTextRendering = True
    Me.UiRadioButtonSettingsMultiAllMatchSteps.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.BackColor = System.Drawing.Color.Transparent
    Me.Label1.Location = New System.Drawing.Point(6, 25)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(196, 17)
    Me.Label1.TabIndex = 1
    Me.Label1.Text = "Maximum number of matches per line:"
    Me.Label1.UseCompatibleTextRendering = True
    '
    'UiRadioButtonSettingsMultiFirstMatchStep
    '
    Me.UiRadioButtonSettingsMultiFirstMatchStep.BackColor = System.Drawing.Color.Transparent
    Me.UiRadioButtonSettingsMultiFirstMatchStep.Checked = True
    Me.UiRadioButtonSettingsMultiFirstMatchStep.Location = New System.Drawing.Point(26, 42)
    Me.UiRadioButtonSettingsMultiFirstMatchStep.Name = "UiRadioButtonSettingsMultiFirstMatchStep"
    Me.UiRadioButtonSettingsMultiFirstMatchStep.Size = New System.Drawing.Size(346, 23)
    Me.UiRadioButtonSettingsMultiFirstMatchStep.TabIndex = 0
    Me.UiRadioButtonSettingsMultiFirstMatchStep.TabStop = True
    Me.UiRadioButtonSettingsMultiFirstMatchStep.Text = "Write all unique matches from first matched step up to maximum"
    Me.UiRadioButtonSettingsMultiFirstMatchStep.UseCompatibleTextRendering = True
    Me.UiRadioButtonSettingsMultiFirstMatchStep.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'IntegerMultiNumberMatches
    '
    Me.IntegerMultiNumberMatches.Location = New System.Drawing.Point(208, 21)
    Me.IntegerMultiNumberMatches.Maximum = 10
    Me.IntegerMultiNumberMatches.MaxLength = 2
    Me.IntegerMultiNumberMatches.Minimum = 1
    Me.IntegerMultiNumberMatches.Name = "IntegerMultiNumberMatches"
    Me.IntegerMultiNumberMatches.Size = New System.Drawing.Size(49, 20)
    Me.IntegerMultiNumberMatches.TabIndex = 0
    Me.IntegerMultiNumberMatches.UpDownStyle = Janus.Windows.GridEX.UpDownStyle.UpDownIntegerBox
    Me.IntegerMultiNumberMatches.Value = 5
    Me.IntegerMultiNumberMatches.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiGroupBoxSingle
    '
    Me.UiGroupBoxSingle.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBoxSingle.Controls.Add(Me.UiCheckBoxSaveNonMatches)
    Me.UiGroupBoxSingle.Controls.Add(Me.UiRadioButtonSettingsAllMatchSteps)
    Me.UiGroupBoxSingle.Controls.Add(Me.UiRadioButtonSettingsFirstMatchStep)
    Me.UiGroupBoxSingle.Controls.Add(Me.UiRadioButtonSettingsSingleMatch)
    Me.UiGroupBoxSingle.Dock = System.Windows.Forms.DockStyle.Left
    Me.UiGroupBoxSingle.Location = New System.Drawing.Point(3, 64)
    Me.UiGroupBoxSingle.Name = "UiGroupBoxSingle"
    Me.UiGroupBoxSingle.Size = New System.Drawing.Size(277, 117)
    Me.UiGroupBoxSingle.TabIndex = 1
    Me.UiGroupBoxSingle.Text = "Single match per line settings"
    Me.UiGroupBoxSingle.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiCheckBoxSaveNonMatches
    '
    Me.UiCheckBoxSaveNonMatches.BackColor = System.Drawing.Color.Transparent
    Me.UiCheckBoxSaveNonMatches.Location = New System.Drawing.Point(41, 91)
    Me.UiCheckBoxSaveNonMatches.Name = "UiCheckBoxSaveNonMatches"
    Me.UiCheckBoxSaveNonMatches.Size = New System.Drawing.Size(207, 23)
    Me.UiCheckBoxSaveNonMatches.TabIndex = 1
    Me.UiCheckBoxSaveNonMatches.Text = "Save file of non-matches"
    Me.UiCheckBoxSaveNonMatches.UseCompatibleTextRendering = True
    Me.UiCheckBoxSaveNonMatches.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiRadioButtonSettingsAllMatchSteps
    '
    Me.UiRadioButtonSettingsAllMatchSteps.BackColor = System.Drawing.Color.Transparent
    Me.UiRadioButtonSettingsAllMatchSteps.Location = New System.Drawing.Point(6, 65)
    Me.UiRadioButtonSettingsAllMatchSteps.Name = "UiRadioButtonSettingsAllMatchSteps"
    Me.UiRadioButtonSettingsAllMatchSteps.Size = New System.Drawing.Size(271, 24)
    Me.UiRadioButtonSettingsAllMatchSteps.TabIndex = 0
    Me.UiRadioButtonSettingsAllMatchSteps.Text = "Write all unique matches from all matched steps"
    Me.UiRadioButtonSettingsAllMatchSteps.UseCompatibleTextRendering = True
    Me.UiRadioButtonSettingsAllMatchSteps.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiRadioButtonSettingsFirstMatchStep
    '
    Me.UiRadioButtonSettingsFirstMatchStep.BackColor = System.Drawing.Color.Transparent
    Me.UiRadioButtonSettingsFirstMatchStep.Location = New System.Drawing.Point(6, 42)
    Me.UiRadioButtonSettingsFirstMatchStep.Name = "UiRadioButtonSettingsFirstMatchStep"
    Me.UiRadioButtonSettingsFirstMatchStep.Size = New System.Drawing.Size(271, 23)
    Me.UiRadioButtonSettingsFirstMatchStep.TabIndex = 0
    Me.UiRadioButtonSettingsFirstMatchStep.Text = "Write all unique matches from first matched step"
    Me.UiRadioButtonSettingsFirstMatchStep.UseCompatibleTextRendering = True
    Me.UiRadioButtonSettingsFirstMatchStep.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiRadioButtonSettingsSingleMatch
    '
    Me.UiRadioButtonSettingsSingleMatch.BackColor = System.Drawing.Color.Transparent
    Me.UiRadioButtonSettingsSingleMatch.Checked = True
    Me.UiRadioButtonSettingsSingleMatch.Location = New System.Drawing.Point(6, 19)
    Me.UiRadioButtonSettingsSingleMatch.Name = "UiRadioButtonSettingsSingleMatch"
    Me.UiRadioButtonSettingsSingleMatch.Size = New System.Drawing.Size(242, 23)
    Me.UiRadioButtonSettingsSingleMatch.TabIndex = 0
    Me.UiRadioButtonSettingsSingleMatch.TabStop = True
    Me.UiRadioButtonSettingsSingleMatch.Text = "Write first match ONLY"
    Me.UiRadioButtonSettingsSingleMatch.UseCompatibleTextRendering = True
    Me.UiRadioButtonSettingsSingleMatch.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiGroupBox2
    '
    Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBox2.Controls.Add(Me.UiRadioButtonMultiMatch)
    Me.UiGroupBox2.Controls.Add(Me.UiRadioButtonSingleMatch)
    Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Top
    Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.TopSingle
    Me.UiGroupBox2.Location = New System.Drawing.Point(3, 16)
    Me.UiGroupBox2.Name = "UiGroupBox2"
    Me.UiGroupBox2.Size = New System.Drawing.Size(1011, 48)
    Me.UiGroupBox2.TabIndex = 0
    Me.UiGroupBox2.Text = "Type of export file"
    Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiRadioButtonMultiMatch
    '
    Me.UiRadioButtonMultiMatch.BackColor = System.Drawing.Color.Transparent
    Me.UiRadioButtonMultiMatch.Checked = True
    Me.UiRadioButtonMultiMatch.Location = New System.Drawing.Point(206, 19)
    Me.UiRadioButtonMultiMatch.Name = "UiRadioButtonMultiMatch"
    Me.UiRadioButtonMultiMatch.Size = New System.Drawing.Size(289, 23)
    Me.UiRadioButtonMultiMatch.TabIndex = 0
    Me.UiRadioButtonMultiMatch.TabStop = True
    Me.UiRadioButtonMultiMatch.Text = "Multiple matches per line of export file"
    Me.UiRadioButtonMultiMatch.UseCompatibleTextRendering = True
    Me.UiRadioButtonMultiMatch.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiRadioButtonSingleMatch
    '
    Me.UiRadioButtonSingleMatch.BackColor = System.Drawing.Color.Transparent
    Me.UiRadioButtonSingleMatch.Location = New System.Drawing.Point(7, 19)
    Me.UiRadioButtonSingleMatch.Name = "UiRadioButtonSingleMatch"
    Me.UiRadioButtonSingleMatch.Size = New System.Drawing.Size(193, 23)
    Me.UiRadioButtonSingleMatch.TabIndex = 0
    Me.UiRadioButtonSingleMatch.Text = "Single match per line of export file"
    Me.UiRadioButtonSingleMatch.UseCompatibleTextRendering = True
    Me.UiRadioButtonSingleMatch.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'SaveFileFids
    '
    Me.SaveFileFids.DefaultExt = "csv"
    Me.SaveFileFids.Filter = "CSV files|*.csv"
    '
    'TimerShowStatus
    '
    Me.TimerShowStatus.Interval = 1000
    '
    'TimerShowStatusBulk
    '
    Me.TimerShowStatusBulk.Interval = 1000
    '
    'StatusCtl
    '
    Me.StatusCtl.BackColor = System.Drawing.SystemColors.Control
    Me.StatusCtl.IsCancelled = False
    Me.StatusCtl.Location = New System.Drawing.Point(200, 192)
    Me.StatusCtl.LowerLeftText = ""
    Me.StatusCtl.Name = "StatusCtl"
    Me.StatusCtl.NumRecordsText = "Total number of records read:"
    Me.StatusCtl.ShowLowerLeftText = False
    Me.StatusCtl.Size = New System.Drawing.Size(455, 229)
    Me.StatusCtl.Stat_currentValue = 0
    Me.StatusCtl.Stat_max = 100
    Me.StatusCtl.Stat_min = 0
    Me.StatusCtl.Stat_Status = ""
    Me.StatusCtl.Stat_totalTime = "0:00"
    Me.StatusCtl.StatusTitle = "Status"
    Me.StatusCtl.TabIndex = 9
    '
    'FindIDs_2
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
    Me.Controls.Add(Me.__Page01)
    Me.Controls.Add(Me.__Page03)
    Me.Controls.Add(Me.__Page02)
    Me.Controls.Add(Me.__Page04)
    Me.Controls.Add(Me.UiGroupBoxControl)
    Me.Controls.Add(Me.StatusCtl)
    Me.Name = "FindIDs_2"
    Me.Size = New System.Drawing.Size(1023, 627)
    CType(Me.UiGroupBoxControl, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBoxControl.ResumeLayout(False)
    CType(Me.__Page01, System.ComponentModel.ISupportInitialize).EndInit()
    Me.__Page01.ResumeLayout(False)
    CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBox1.ResumeLayout(False)
    CType(Me.UiGroupBoxFieldsToShow, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBoxFieldsToShow.ResumeLayout(False)
    CType(Me.UiGroupBoxSelectObject, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBoxSelectObject.ResumeLayout(False)
    Me.UiGroupBoxSelectObject.PerformLayout()
    CType(Me.UiGroupBox6, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBox6.ResumeLayout(False)
    CType(Me.__Page02, System.ComponentModel.ISupportInitialize).EndInit()
    Me.__Page02.ResumeLayout(False)
    CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBox3.ResumeLayout(False)
    CType(Me.UiTabMatch, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBox4.ResumeLayout(False)
    CType(Me.UiGroupBoxWhere, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBoxWhere.ResumeLayout(False)
    Me.PanelObjectConditions.ResumeLayout(False)
    CType(Me.__Page04, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.__Page03, System.ComponentModel.ISupportInitialize).EndInit()
    Me.__Page03.ResumeLayout(False)
    CType(Me.UiGroupBoxGridHolder, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBoxGridHolder.ResumeLayout(False)
    CType(Me.GridEXFIDS, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.UiGroupBoxGridControl, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBoxGridControl.ResumeLayout(False)
    CType(Me.UiGroupBox5, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBox5.ResumeLayout(False)
    CType(Me.UiGroupBox8, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBox8.ResumeLayout(False)
    CType(Me.UiGroupBox9, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBox9.ResumeLayout(False)
    CType(Me.UiGroupBoxMultiple, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBoxMultiple.ResumeLayout(False)
    Me.UiGroupBoxMultiple.PerformLayout()
    CType(Me.UiGroupBoxSingle, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBoxSingle.ResumeLayout(False)
    CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBox2.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
End Class

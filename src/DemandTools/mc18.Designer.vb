Partial Class mc18
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mc18))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.__Page1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBoxFieldsToShow = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon2 = New DemandTools.HelpIcon()
        Me.FieldSelection1 = New DemandTools.FieldSelection()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiGroupBoxSelectObject = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiComboBoxChangeObject = New Janus.Windows.EditControls.UIComboBox()
        Me.TextBoxShortScenarioDescription = New System.Windows.Forms.TextBox()
        Me.label_STD_ShortDescription = New System.Windows.Forms.Label()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UiButtonUseObject = New Janus.Windows.EditControls.UIButton()
        Me.__Page2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.wc3 = New DemandTools.WhereCond3()
        Me.HelpIcon4 = New DemandTools.HelpIcon()
        Me.UiGroupBoxSetCond = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon8 = New DemandTools.HelpIcon()
        Me.HelpIcon9 = New DemandTools.HelpIcon()
        Me.HelpIcon5 = New DemandTools.HelpIcon()
        Me.SetCond181 = New DemandTools.SetCond18()
        Me.__Control = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon3 = New DemandTools.HelpIcon()
        Me.UiButtonSaveScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonClearScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonLoadScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonPrev = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonNext = New Janus.Windows.EditControls.UIButton()
        Me.__Page3 = New Janus.Windows.EditControls.UIGroupBox()
        Me.FindGridEx1 = New DemandTools.FindGridEx()
        Me.HelpIcon6 = New DemandTools.HelpIcon()
        Me.GridEXResults = New Janus.Windows.GridEX.GridEX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UiGroupBoxInformation = New Janus.Windows.EditControls.UIGroupBox()
        Me.LabelObjectsFound = New System.Windows.Forms.Label()
        Me.LabelObjectsChange = New System.Windows.Forms.Label()
        Me.HelpIcon7 = New DemandTools.HelpIcon()
        Me.UiGroupBoxBulkOptions = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon11 = New DemandTools.HelpIcon()
        Me.UiCheckBoxAllFile = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxFailFile = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxSuccessFile = New Janus.Windows.EditControls.UICheckBox()
        Me.LabelBatchSize = New System.Windows.Forms.Label()
        Me.IntegerUpDownBulkSize = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.UiCheckBoxSerial = New Janus.Windows.EditControls.UICheckBox()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiCheckBoxUseBulk = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxUpdateUnchanged = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxProcessBlank = New Janus.Windows.EditControls.UICheckBox()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon10 = New DemandTools.HelpIcon()
        Me.UiButtonExportGridData = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonCheckAll = New Janus.Windows.EditControls.UIButton()
        Me.UiCheckBoxShowGroups = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxFitGrid = New Janus.Windows.EditControls.UICheckBox()
        Me.UiButtonUnCheckAll = New Janus.Windows.EditControls.UIButton()
        Me.dupeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileScenario = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileScenario = New System.Windows.Forms.SaveFileDialog()
        Me.SaveGrid = New System.Windows.Forms.SaveFileDialog()
        Me.MasterMenu = New System.Windows.Forms.ContextMenu()
        Me.DownloadStatus = New DemandTools.StatusNewUI()
        Me.BulkTimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.__Page1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.__Page1.SuspendLayout()
        CType(Me.UiGroupBoxFieldsToShow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxFieldsToShow.SuspendLayout()
        CType(Me.UiGroupBoxSelectObject, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxSelectObject.SuspendLayout()
        CType(Me.__Page2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.__Page2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.UiGroupBoxSetCond, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxSetCond.SuspendLayout()
        CType(Me.__Control, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.__Control.SuspendLayout()
        CType(Me.__Page3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.__Page3.SuspendLayout()
        CType(Me.GridEXResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.UiGroupBoxInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxInformation.SuspendLayout()
        CType(Me.UiGroupBoxBulkOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxBulkOptions.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        '__Page1
        '
        Me.__Page1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.__Page1.Controls.Add(Me.UiGroupBoxFieldsToShow)
        Me.__Page1.Controls.Add(Me.UiGroupBoxSelectObject)
        Me.__Page1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.__Page1.Location = New System.Drawing.Point(0, 0)
        Me.__Page1.Name = "__Page1"
        Me.__Page1.Size = New System.Drawing.Size(932, 629)
        Me.__Page1.TabIndex = 2
        Me.__Page1.Text = "Step 1 - Select Object to Update and Fields to Show"
        Me.__Page1.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        Me.__Page1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxFieldsToShow
        '
        Me.UiGroupBoxFieldsToShow.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxFieldsToShow.Controls.Add(Me.HelpIcon2)
        Me.UiGroupBoxFieldsToShow.Controls.Add(Me.FieldSelection1)
        Me.UiGroupBoxFieldsToShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxFieldsToShow.Location = New System.Drawing.Point(3, 73)
        Me.UiGroupBoxFieldsToShow.Name = "UiGroupBoxFieldsToShow"
        Me.UiGroupBoxFieldsToShow.Size = New System.Drawing.Size(926, 553)
        Me.UiGroupBoxFieldsToShow.TabIndex = 3
        Me.UiGroupBoxFieldsToShow.Text = "Select Fields to Show"
        Me.UiGroupBoxFieldsToShow.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon2
        '
        Me.HelpIcon2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 12
        Me.HelpIcon2.IconNumber = 2
        Me.HelpIcon2.Location = New System.Drawing.Point(894, 492)
        Me.HelpIcon2.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 1
        '
        'FieldSelection1
        '
        Me.FieldSelection1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldSelection1.FieldObject = Nothing
        Me.FieldSelection1.HideFieldName = False
        Me.FieldSelection1.Location = New System.Drawing.Point(3, 16)
        Me.FieldSelection1.Margin = New System.Windows.Forms.Padding(4)
        Me.FieldSelection1.Name = "FieldSelection1"
        Me.FieldSelection1.ShowRelationships = True
        Me.FieldSelection1.Size = New System.Drawing.Size(920, 534)
        Me.FieldSelection1.TabIndex = 0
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
        'UiGroupBoxSelectObject
        '
        Me.UiGroupBoxSelectObject.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxSelectObject.Controls.Add(Me.UiComboBoxChangeObject)
        Me.UiGroupBoxSelectObject.Controls.Add(Me.TextBoxShortScenarioDescription)
        Me.UiGroupBoxSelectObject.Controls.Add(Me.label_STD_ShortDescription)
        Me.UiGroupBoxSelectObject.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBoxSelectObject.Controls.Add(Me.Label3)
        Me.UiGroupBoxSelectObject.Controls.Add(Me.UiButtonUseObject)
        Me.UiGroupBoxSelectObject.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxSelectObject.Location = New System.Drawing.Point(3, 16)
        Me.UiGroupBoxSelectObject.Name = "UiGroupBoxSelectObject"
        Me.UiGroupBoxSelectObject.Size = New System.Drawing.Size(926, 57)
        Me.UiGroupBoxSelectObject.TabIndex = 2
        Me.UiGroupBoxSelectObject.Text = "Select Object to Update"
        Me.UiGroupBoxSelectObject.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiComboBoxChangeObject
        '
        Me.UiComboBoxChangeObject.Location = New System.Drawing.Point(154, 21)
        Me.UiComboBoxChangeObject.Name = "UiComboBoxChangeObject"
        Me.UiComboBoxChangeObject.Size = New System.Drawing.Size(140, 20)
        Me.UiComboBoxChangeObject.TabIndex = 4
        Me.UiComboBoxChangeObject.Text = "None Selected"
        Me.UiComboBoxChangeObject.UseCompatibleTextRendering = True
        Me.UiComboBoxChangeObject.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxShortScenarioDescription
        '
        Me.TextBoxShortScenarioDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxShortScenarioDescription.Location = New System.Drawing.Point(544, 22)
        Me.TextBoxShortScenarioDescription.Name = "TextBoxShortScenarioDescription"
        Me.TextBoxShortScenarioDescription.Size = New System.Drawing.Size(375, 20)
        Me.TextBoxShortScenarioDescription.TabIndex = 24
        '
        'label_STD_ShortDescription
        '
        Me.label_STD_ShortDescription.AutoSize = True
        Me.label_STD_ShortDescription.BackColor = System.Drawing.Color.Transparent
        Me.label_STD_ShortDescription.Location = New System.Drawing.Point(426, 25)
        Me.label_STD_ShortDescription.Name = "label_STD_ShortDescription"
        Me.label_STD_ShortDescription.Size = New System.Drawing.Size(112, 17)
        Me.label_STD_ShortDescription.TabIndex = 23
        Me.label_STD_ShortDescription.Text = "Scenario Description:"
        Me.label_STD_ShortDescription.UseCompatibleTextRendering = True
        '
        'HelpIcon1
        '
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 11
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(395, 20)
        Me.HelpIcon1.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(6, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Salesforce object to change:"
        Me.Label3.UseCompatibleTextRendering = True
        '
        'UiButtonUseObject
        '
        Me.UiButtonUseObject.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Push
        Me.UiButtonUseObject.HighlightActiveButton = False
        Me.UiButtonUseObject.Location = New System.Drawing.Point(300, 25)
        Me.UiButtonUseObject.Name = "UiButtonUseObject"
        Me.UiButtonUseObject.Size = New System.Drawing.Size(88, 16)
        Me.UiButtonUseObject.TabIndex = 3
        Me.UiButtonUseObject.Text = "Use Object"
        Me.UiButtonUseObject.UseCompatibleTextRendering = True
        Me.UiButtonUseObject.VisualStyleManager = Me.VisualStyleManagerMain
        '
        '__Page2
        '
        Me.__Page2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.__Page2.Controls.Add(Me.SplitContainer1)
        Me.__Page2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.__Page2.Location = New System.Drawing.Point(0, 0)
        Me.__Page2.Name = "__Page2"
        Me.__Page2.Size = New System.Drawing.Size(932, 629)
        Me.__Page2.TabIndex = 3
        Me.__Page2.Text = "Step 2 - Select Records to Change"
        Me.__Page2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 16)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.wc3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.HelpIcon4)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.UiGroupBoxSetCond)
        Me.SplitContainer1.Size = New System.Drawing.Size(926, 610)
        Me.SplitContainer1.SplitterDistance = 310
        Me.SplitContainer1.TabIndex = 2
        '
        'wc3
        '
        Me.wc3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wc3.Location = New System.Drawing.Point(0, 0)
        Me.wc3.Name = "wc3"
        Me.wc3.Size = New System.Drawing.Size(926, 310)
        Me.wc3.TabIndex = 3
        Me.wc3.wc_ExpertMode = False
        Me.wc3.wc_Object = Nothing
        Me.wc3.wc_ShowRelatedFields = True
        Me.wc3.wc_WhereDataSet = Nothing
        '
        'HelpIcon4
        '
        Me.HelpIcon4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon4.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon4.IconHelpText = resources.GetString("HelpIcon4.IconHelpText")
        Me.HelpIcon4.IconIndex = 14
        Me.HelpIcon4.IconNumber = 3
        Me.HelpIcon4.Location = New System.Drawing.Point(894, 14)
        Me.HelpIcon4.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon4.Name = "HelpIcon4"
        Me.HelpIcon4.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon4.TabIndex = 2
        '
        'UiGroupBoxSetCond
        '
        Me.UiGroupBoxSetCond.Controls.Add(Me.HelpIcon8)
        Me.UiGroupBoxSetCond.Controls.Add(Me.HelpIcon9)
        Me.UiGroupBoxSetCond.Controls.Add(Me.HelpIcon5)
        Me.UiGroupBoxSetCond.Controls.Add(Me.SetCond181)
        Me.UiGroupBoxSetCond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxSetCond.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxSetCond.Name = "UiGroupBoxSetCond"
        Me.UiGroupBoxSetCond.Size = New System.Drawing.Size(926, 296)
        Me.UiGroupBoxSetCond.TabIndex = 1
        Me.UiGroupBoxSetCond.Text = "Field Values on Found Records to Change"
        Me.UiGroupBoxSetCond.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon8
        '
        Me.HelpIcon8.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon8.IconHelpText = resources.GetString("HelpIcon8.IconHelpText")
        Me.HelpIcon8.IconIndex = 16
        Me.HelpIcon8.IconNumber = 5
        Me.HelpIcon8.Location = New System.Drawing.Point(364, 7)
        Me.HelpIcon8.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon8.Name = "HelpIcon8"
        Me.HelpIcon8.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon8.TabIndex = 2
        '
        'HelpIcon9
        '
        Me.HelpIcon9.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon9.IconHelpText = resources.GetString("HelpIcon9.IconHelpText")
        Me.HelpIcon9.IconIndex = 17
        Me.HelpIcon9.IconNumber = 6
        Me.HelpIcon9.Location = New System.Drawing.Point(469, 6)
        Me.HelpIcon9.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon9.Name = "HelpIcon9"
        Me.HelpIcon9.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon9.TabIndex = 3
        '
        'HelpIcon5
        '
        Me.HelpIcon5.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon5.IconHelpText = resources.GetString("HelpIcon5.IconHelpText")
        Me.HelpIcon5.IconIndex = 15
        Me.HelpIcon5.IconNumber = 4
        Me.HelpIcon5.Location = New System.Drawing.Point(199, 60)
        Me.HelpIcon5.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon5.Name = "HelpIcon5"
        Me.HelpIcon5.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon5.TabIndex = 1
        '
        'SetCond181
        '
        Me.SetCond181.BackColor = System.Drawing.Color.Transparent
        Me.SetCond181.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SetCond181.Location = New System.Drawing.Point(3, 16)
        Me.SetCond181.Margin = New System.Windows.Forms.Padding(4)
        Me.SetCond181.Name = "SetCond181"
        Me.SetCond181.sc_Object = ""
        Me.SetCond181.sc_SetDataSet = Nothing
        Me.SetCond181.Size = New System.Drawing.Size(920, 277)
        Me.SetCond181.TabIndex = 0
        '
        '__Control
        '
        Me.__Control.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.__Control.Controls.Add(Me.HelpIcon3)
        Me.__Control.Controls.Add(Me.UiButtonSaveScenario)
        Me.__Control.Controls.Add(Me.UiButtonClearScenario)
        Me.__Control.Controls.Add(Me.UiButtonLoadScenario)
        Me.__Control.Controls.Add(Me.UiButtonPrev)
        Me.__Control.Controls.Add(Me.UiButtonNext)
        Me.__Control.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.__Control.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.__Control.Location = New System.Drawing.Point(0, 629)
        Me.__Control.Name = "__Control"
        Me.__Control.Size = New System.Drawing.Size(932, 32)
        Me.__Control.TabIndex = 4
        Me.__Control.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        Me.__Control.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon3
        '
        Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
        Me.HelpIcon3.IconIndex = 13
        Me.HelpIcon3.IconNumber = 0
        Me.HelpIcon3.Location = New System.Drawing.Point(343, 4)
        Me.HelpIcon3.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon3.Name = "HelpIcon3"
        Me.HelpIcon3.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon3.TabIndex = 3
        '
        'UiButtonSaveScenario
        '
        Me.UiButtonSaveScenario.HighlightActiveButton = False
        Me.UiButtonSaveScenario.Icon = CType(resources.GetObject("UiButtonSaveScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonSaveScenario.Location = New System.Drawing.Point(118, 4)
        Me.UiButtonSaveScenario.Name = "UiButtonSaveScenario"
        Me.UiButtonSaveScenario.Size = New System.Drawing.Size(109, 22)
        Me.UiButtonSaveScenario.TabIndex = 1
        Me.UiButtonSaveScenario.Text = "Save Scenario"
        Me.UiButtonSaveScenario.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.UiButtonSaveScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClearScenario
        '
        Me.UiButtonClearScenario.HighlightActiveButton = False
        Me.UiButtonClearScenario.Icon = CType(resources.GetObject("UiButtonClearScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonClearScenario.Location = New System.Drawing.Point(233, 4)
        Me.UiButtonClearScenario.Name = "UiButtonClearScenario"
        Me.UiButtonClearScenario.Size = New System.Drawing.Size(109, 22)
        Me.UiButtonClearScenario.TabIndex = 1
        Me.UiButtonClearScenario.Text = "Clear Scenario"
        Me.UiButtonClearScenario.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.UiButtonClearScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonLoadScenario
        '
        Me.UiButtonLoadScenario.HighlightActiveButton = False
        Me.UiButtonLoadScenario.Icon = CType(resources.GetObject("UiButtonLoadScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonLoadScenario.Location = New System.Drawing.Point(3, 4)
        Me.UiButtonLoadScenario.Name = "UiButtonLoadScenario"
        Me.UiButtonLoadScenario.Size = New System.Drawing.Size(109, 22)
        Me.UiButtonLoadScenario.TabIndex = 1
        Me.UiButtonLoadScenario.Text = "Load Scenario"
        Me.UiButtonLoadScenario.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.UiButtonLoadScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonPrev
        '
        Me.UiButtonPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonPrev.HighlightActiveButton = False
        Me.UiButtonPrev.Location = New System.Drawing.Point(500, 3)
        Me.UiButtonPrev.Name = "UiButtonPrev"
        Me.UiButtonPrev.Size = New System.Drawing.Size(210, 23)
        Me.UiButtonPrev.TabIndex = 2
        Me.UiButtonPrev.Text = "Previous"
        Me.UiButtonPrev.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.UiButtonPrev.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonNext
        '
        Me.UiButtonNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonNext.HighlightActiveButton = False
        Me.UiButtonNext.Location = New System.Drawing.Point(716, 3)
        Me.UiButtonNext.Name = "UiButtonNext"
        Me.UiButtonNext.Size = New System.Drawing.Size(210, 23)
        Me.UiButtonNext.TabIndex = 1
        Me.UiButtonNext.Text = "Next"
        Me.UiButtonNext.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        Me.UiButtonNext.VisualStyleManager = Me.VisualStyleManagerMain
        '
        '__Page3
        '
        Me.__Page3.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.__Page3.Controls.Add(Me.FindGridEx1)
        Me.__Page3.Controls.Add(Me.HelpIcon6)
        Me.__Page3.Controls.Add(Me.GridEXResults)
        Me.__Page3.Controls.Add(Me.Panel1)
        Me.__Page3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.__Page3.Location = New System.Drawing.Point(0, 0)
        Me.__Page3.Name = "__Page3"
        Me.__Page3.Size = New System.Drawing.Size(932, 629)
        Me.__Page3.TabIndex = 5
        Me.__Page3.Text = "Step 3 - Review and Update Records"
        Me.__Page3.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'FindGridEx1
        '
        Me.FindGridEx1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FindGridEx1.Location = New System.Drawing.Point(281, 231)
        Me.FindGridEx1.Name = "FindGridEx1"
        Me.FindGridEx1.Size = New System.Drawing.Size(262, 45)
        Me.FindGridEx1.SurpressColumnHeaderClickEvent = False
        Me.FindGridEx1.TabIndex = 9
        Me.FindGridEx1.Visible = False
        '
        'HelpIcon6
        '
        Me.HelpIcon6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon6.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon6.IconHelpText = resources.GetString("HelpIcon6.IconHelpText")
        Me.HelpIcon6.IconIndex = 18
        Me.HelpIcon6.IconNumber = 7
        Me.HelpIcon6.Location = New System.Drawing.Point(905, 8)
        Me.HelpIcon6.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon6.Name = "HelpIcon6"
        Me.HelpIcon6.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon6.TabIndex = 8
        '
        'GridEXResults
        '
        Me.GridEXResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXResults.Location = New System.Drawing.Point(3, 16)
        Me.GridEXResults.Name = "GridEXResults"
        Me.GridEXResults.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXResults.Size = New System.Drawing.Size(926, 527)
        Me.GridEXResults.TabIndex = 1
        Me.GridEXResults.UseCompatibleTextRendering = True
        Me.GridEXResults.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXResults.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2003
        Me.GridEXResults.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.UiGroupBoxInformation)
        Me.Panel1.Controls.Add(Me.HelpIcon7)
        Me.Panel1.Controls.Add(Me.UiGroupBoxBulkOptions)
        Me.Panel1.Controls.Add(Me.UiGroupBox2)
        Me.Panel1.Controls.Add(Me.UiGroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 543)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(926, 83)
        Me.Panel1.TabIndex = 0
        '
        'UiGroupBoxInformation
        '
        Me.UiGroupBoxInformation.Controls.Add(Me.LabelObjectsFound)
        Me.UiGroupBoxInformation.Controls.Add(Me.LabelObjectsChange)
        Me.UiGroupBoxInformation.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBoxInformation.Location = New System.Drawing.Point(740, 0)
        Me.UiGroupBoxInformation.Name = "UiGroupBoxInformation"
        Me.UiGroupBoxInformation.Size = New System.Drawing.Size(210, 83)
        Me.UiGroupBoxInformation.TabIndex = 10
        Me.UiGroupBoxInformation.Text = "Information"
        Me.UiGroupBoxInformation.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelObjectsFound
        '
        Me.LabelObjectsFound.AutoSize = True
        Me.LabelObjectsFound.BackColor = System.Drawing.Color.Transparent
        Me.LabelObjectsFound.Location = New System.Drawing.Point(6, 19)
        Me.LabelObjectsFound.Name = "LabelObjectsFound"
        Me.LabelObjectsFound.Size = New System.Drawing.Size(83, 13)
        Me.LabelObjectsFound.TabIndex = 0
        Me.LabelObjectsFound.Text = "Records found: "
        '
        'LabelObjectsChange
        '
        Me.LabelObjectsChange.AutoSize = True
        Me.LabelObjectsChange.BackColor = System.Drawing.Color.Transparent
        Me.LabelObjectsChange.Location = New System.Drawing.Point(6, 40)
        Me.LabelObjectsChange.Name = "LabelObjectsChange"
        Me.LabelObjectsChange.Size = New System.Drawing.Size(101, 13)
        Me.LabelObjectsChange.TabIndex = 0
        Me.LabelObjectsChange.Text = "Records to change:"
        '
        'HelpIcon7
        '
        Me.HelpIcon7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon7.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon7.IconHelpText = resources.GetString("HelpIcon7.IconHelpText")
        Me.HelpIcon7.IconIndex = 19
        Me.HelpIcon7.IconNumber = 9
        Me.HelpIcon7.Location = New System.Drawing.Point(898, 54)
        Me.HelpIcon7.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon7.Name = "HelpIcon7"
        Me.HelpIcon7.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon7.TabIndex = 9
        '
        'UiGroupBoxBulkOptions
        '
        Me.UiGroupBoxBulkOptions.Controls.Add(Me.HelpIcon11)
        Me.UiGroupBoxBulkOptions.Controls.Add(Me.UiCheckBoxAllFile)
        Me.UiGroupBoxBulkOptions.Controls.Add(Me.UiCheckBoxFailFile)
        Me.UiGroupBoxBulkOptions.Controls.Add(Me.UiCheckBoxSuccessFile)
        Me.UiGroupBoxBulkOptions.Controls.Add(Me.LabelBatchSize)
        Me.UiGroupBoxBulkOptions.Controls.Add(Me.IntegerUpDownBulkSize)
        Me.UiGroupBoxBulkOptions.Controls.Add(Me.UiCheckBoxSerial)
        Me.UiGroupBoxBulkOptions.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBoxBulkOptions.Location = New System.Drawing.Point(436, 0)
        Me.UiGroupBoxBulkOptions.Name = "UiGroupBoxBulkOptions"
        Me.UiGroupBoxBulkOptions.Size = New System.Drawing.Size(304, 83)
        Me.UiGroupBoxBulkOptions.TabIndex = 6
        Me.UiGroupBoxBulkOptions.Text = "Bulk Update Settings"
        Me.UiGroupBoxBulkOptions.Visible = False
        Me.UiGroupBoxBulkOptions.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon11
        '
        Me.HelpIcon11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon11.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon11.IconHelpText = resources.GetString("HelpIcon11.IconHelpText")
        Me.HelpIcon11.IconIndex = 177
        Me.HelpIcon11.IconNumber = 0
        Me.HelpIcon11.Location = New System.Drawing.Point(280, 0)
        Me.HelpIcon11.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon11.Name = "HelpIcon11"
        Me.HelpIcon11.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon11.TabIndex = 10
        '
        'UiCheckBoxAllFile
        '
        Me.UiCheckBoxAllFile.Location = New System.Drawing.Point(140, 53)
        Me.UiCheckBoxAllFile.Name = "UiCheckBoxAllFile"
        Me.UiCheckBoxAllFile.Size = New System.Drawing.Size(160, 23)
        Me.UiCheckBoxAllFile.TabIndex = 43
        Me.UiCheckBoxAllFile.Text = "Combined Success/Error File"
        Me.UiCheckBoxAllFile.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxFailFile
        '
        Me.UiCheckBoxFailFile.Checked = True
        Me.UiCheckBoxFailFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UiCheckBoxFailFile.Location = New System.Drawing.Point(140, 31)
        Me.UiCheckBoxFailFile.Name = "UiCheckBoxFailFile"
        Me.UiCheckBoxFailFile.Size = New System.Drawing.Size(145, 23)
        Me.UiCheckBoxFailFile.TabIndex = 43
        Me.UiCheckBoxFailFile.Text = "Create Error File"
        Me.UiCheckBoxFailFile.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxSuccessFile
        '
        Me.UiCheckBoxSuccessFile.Checked = True
        Me.UiCheckBoxSuccessFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UiCheckBoxSuccessFile.Location = New System.Drawing.Point(140, 12)
        Me.UiCheckBoxSuccessFile.Name = "UiCheckBoxSuccessFile"
        Me.UiCheckBoxSuccessFile.Size = New System.Drawing.Size(145, 23)
        Me.UiCheckBoxSuccessFile.TabIndex = 43
        Me.UiCheckBoxSuccessFile.Text = "Create Success File"
        Me.UiCheckBoxSuccessFile.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelBatchSize
        '
        Me.LabelBatchSize.BackColor = System.Drawing.Color.Transparent
        Me.LabelBatchSize.Location = New System.Drawing.Point(3, 45)
        Me.LabelBatchSize.Name = "LabelBatchSize"
        Me.LabelBatchSize.Size = New System.Drawing.Size(62, 20)
        Me.LabelBatchSize.TabIndex = 42
        Me.LabelBatchSize.Text = "Batch Size:"
        '
        'IntegerUpDownBulkSize
        '
        Me.IntegerUpDownBulkSize.Location = New System.Drawing.Point(69, 40)
        Me.IntegerUpDownBulkSize.Maximum = 10000
        Me.IntegerUpDownBulkSize.Minimum = 1
        Me.IntegerUpDownBulkSize.Name = "IntegerUpDownBulkSize"
        Me.IntegerUpDownBulkSize.Size = New System.Drawing.Size(55, 20)
        Me.IntegerUpDownBulkSize.TabIndex = 41
        Me.IntegerUpDownBulkSize.Value = 5000
        Me.IntegerUpDownBulkSize.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxSerial
        '
        Me.UiCheckBoxSerial.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxSerial.Location = New System.Drawing.Point(6, 12)
        Me.UiCheckBoxSerial.Name = "UiCheckBoxSerial"
        Me.UiCheckBoxSerial.Size = New System.Drawing.Size(143, 23)
        Me.UiCheckBoxSerial.TabIndex = 40
        Me.UiCheckBoxSerial.Text = "Serial Mode (Slower)"
        Me.UiCheckBoxSerial.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox2.Controls.Add(Me.UiCheckBoxUseBulk)
        Me.UiGroupBox2.Controls.Add(Me.UiCheckBoxUpdateUnchanged)
        Me.UiGroupBox2.Controls.Add(Me.UiCheckBoxProcessBlank)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBox2.Location = New System.Drawing.Point(268, 0)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(168, 83)
        Me.UiGroupBox2.TabIndex = 4
        Me.UiGroupBox2.Text = "Update Control"
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxUseBulk
        '
        Me.UiCheckBoxUseBulk.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxUseBulk.Location = New System.Drawing.Point(6, 54)
        Me.UiCheckBoxUseBulk.Name = "UiCheckBoxUseBulk"
        Me.UiCheckBoxUseBulk.Size = New System.Drawing.Size(156, 21)
        Me.UiCheckBoxUseBulk.TabIndex = 3
        Me.UiCheckBoxUseBulk.Text = "Use Bulk API"
        Me.UiCheckBoxUseBulk.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxUpdateUnchanged
        '
        Me.UiCheckBoxUpdateUnchanged.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxUpdateUnchanged.Location = New System.Drawing.Point(6, 32)
        Me.UiCheckBoxUpdateUnchanged.Name = "UiCheckBoxUpdateUnchanged"
        Me.UiCheckBoxUpdateUnchanged.Size = New System.Drawing.Size(173, 21)
        Me.UiCheckBoxUpdateUnchanged.TabIndex = 3
        Me.UiCheckBoxUpdateUnchanged.Text = "Update Unchanged Records"
        Me.UiCheckBoxUpdateUnchanged.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxProcessBlank
        '
        Me.UiCheckBoxProcessBlank.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxProcessBlank.Location = New System.Drawing.Point(6, 13)
        Me.UiCheckBoxProcessBlank.Name = "UiCheckBoxProcessBlank"
        Me.UiCheckBoxProcessBlank.Size = New System.Drawing.Size(173, 21)
        Me.UiCheckBoxProcessBlank.TabIndex = 3
        Me.UiCheckBoxProcessBlank.Text = "Process Blank"
        Me.UiCheckBoxProcessBlank.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.HelpIcon10)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonExportGridData)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonCheckAll)
        Me.UiGroupBox1.Controls.Add(Me.UiCheckBoxShowGroups)
        Me.UiGroupBox1.Controls.Add(Me.UiCheckBoxFitGrid)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonUnCheckAll)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(268, 83)
        Me.UiGroupBox1.TabIndex = 3
        Me.UiGroupBox1.Text = "Grid Control"
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon10
        '
        Me.HelpIcon10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon10.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon10.IconHelpText = resources.GetString("HelpIcon10.IconHelpText")
        Me.HelpIcon10.IconIndex = 49
        Me.HelpIcon10.IconNumber = 8
        Me.HelpIcon10.Location = New System.Drawing.Point(243, 0)
        Me.HelpIcon10.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon10.Name = "HelpIcon10"
        Me.HelpIcon10.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon10.TabIndex = 10
        '
        'UiButtonExportGridData
        '
        Me.UiButtonExportGridData.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonExportGridData.HighlightActiveButton = False
        Me.UiButtonExportGridData.Location = New System.Drawing.Point(83, 40)
        Me.UiButtonExportGridData.Name = "UiButtonExportGridData"
        Me.UiButtonExportGridData.Size = New System.Drawing.Size(179, 23)
        Me.UiButtonExportGridData.TabIndex = 15
        Me.UiButtonExportGridData.Text = "Export Grid Data"
        Me.UiButtonExportGridData.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCheckAll
        '
        Me.UiButtonCheckAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonCheckAll.HighlightActiveButton = False
        Me.UiButtonCheckAll.Location = New System.Drawing.Point(3, 40)
        Me.UiButtonCheckAll.Name = "UiButtonCheckAll"
        Me.UiButtonCheckAll.Size = New System.Drawing.Size(74, 23)
        Me.UiButtonCheckAll.TabIndex = 14
        Me.UiButtonCheckAll.Text = "Check All"
        Me.UiButtonCheckAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxShowGroups
        '
        Me.UiCheckBoxShowGroups.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxShowGroups.Location = New System.Drawing.Point(167, 13)
        Me.UiCheckBoxShowGroups.Name = "UiCheckBoxShowGroups"
        Me.UiCheckBoxShowGroups.Size = New System.Drawing.Size(95, 21)
        Me.UiCheckBoxShowGroups.TabIndex = 13
        Me.UiCheckBoxShowGroups.Text = "Show Groups"
        Me.UiCheckBoxShowGroups.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxFitGrid
        '
        Me.UiCheckBoxFitGrid.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxFitGrid.Location = New System.Drawing.Point(91, 13)
        Me.UiCheckBoxFitGrid.Name = "UiCheckBoxFitGrid"
        Me.UiCheckBoxFitGrid.Size = New System.Drawing.Size(70, 21)
        Me.UiCheckBoxFitGrid.TabIndex = 12
        Me.UiCheckBoxFitGrid.Text = "Fit Grid"
        Me.UiCheckBoxFitGrid.UseCompatibleTextRendering = True
        Me.UiCheckBoxFitGrid.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonUnCheckAll
        '
        Me.UiButtonUnCheckAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonUnCheckAll.HighlightActiveButton = False
        Me.UiButtonUnCheckAll.Location = New System.Drawing.Point(3, 15)
        Me.UiButtonUnCheckAll.Name = "UiButtonUnCheckAll"
        Me.UiButtonUnCheckAll.Size = New System.Drawing.Size(74, 21)
        Me.UiButtonUnCheckAll.TabIndex = 11
        Me.UiButtonUnCheckAll.Text = "Uncheck All"
        Me.UiButtonUnCheckAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SaveGrid
        '
        Me.SaveGrid.DefaultExt = "xls"
        '
        'DownloadStatus
        '
        Me.DownloadStatus.BackColor = System.Drawing.SystemColors.Control
        Me.DownloadStatus.IsCancelled = False
        Me.DownloadStatus.Location = New System.Drawing.Point(100, 100)
        Me.DownloadStatus.LowerLeftText = ""
        Me.DownloadStatus.Name = "DownloadStatus"
        Me.DownloadStatus.NumRecordsText = "Total number of records read:"
        Me.DownloadStatus.ShowLowerLeftText = False
        Me.DownloadStatus.Size = New System.Drawing.Size(455, 229)
        Me.DownloadStatus.Stat_currentValue = 0
        Me.DownloadStatus.Stat_max = 100
        Me.DownloadStatus.Stat_min = 0
        Me.DownloadStatus.Stat_Status = ""
        Me.DownloadStatus.Stat_totalTime = "0:00"
        Me.DownloadStatus.StatusTitle = "Status"
        Me.DownloadStatus.TabIndex = 6
        '
        'BulkTimer
        '
        Me.BulkTimer.Interval = 1000
        '
        'mc18
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.__Page1)
        Me.Controls.Add(Me.__Page3)
        Me.Controls.Add(Me.__Page2)
        Me.Controls.Add(Me.__Control)
        Me.Controls.Add(Me.DownloadStatus)
        Me.Name = "mc18"
        Me.Size = New System.Drawing.Size(932, 661)
        CType(Me.__Page1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.__Page1.ResumeLayout(False)
        CType(Me.UiGroupBoxFieldsToShow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxFieldsToShow.ResumeLayout(False)
        CType(Me.UiGroupBoxSelectObject, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxSelectObject.ResumeLayout(False)
        Me.UiGroupBoxSelectObject.PerformLayout()
        CType(Me.__Page2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.__Page2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.UiGroupBoxSetCond, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxSetCond.ResumeLayout(False)
        CType(Me.__Control, System.ComponentModel.ISupportInitialize).EndInit()
        Me.__Control.ResumeLayout(False)
        CType(Me.__Page3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.__Page3.ResumeLayout(False)
        CType(Me.GridEXResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.UiGroupBoxInformation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxInformation.ResumeLayout(False)
        Me.UiGroupBoxInformation.PerformLayout()
        CType(Me.UiGroupBoxBulkOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxBulkOptions.ResumeLayout(False)
        Me.UiGroupBoxBulkOptions.PerformLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

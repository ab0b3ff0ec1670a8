Partial Class ReassignOwnerCtl
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReassignOwnerCtl))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiGroupBoxControl = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon5 = New DemandTools.HelpIcon()
        Me.UiButtonClearScenario = New Janus.Windows.EditControls.UIButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiButtonSaveScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonLoadScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonPrev = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonNext = New Janus.Windows.EditControls.UIButton()
        Me.__Page01 = New Janus.Windows.EditControls.UIGroupBox()
        Me._Step01SelectObjects = New Janus.Windows.EditControls.UIGroupBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.HelpIcon2 = New DemandTools.HelpIcon()
        Me.UiTab1 = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.WhereCond31 = New DemandTools.WhereCond3()
        Me.UiGroupBoxUseAllConditions = New Janus.Windows.EditControls.UIGroupBox()
        Me.RadioButtonLeadUseAll = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLeadUseConditions = New System.Windows.Forms.RadioButton()
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage()
        Me.DataFileLoader20081 = New ZenneNor.DataFileLoader2008()
        Me.UiGroupBoxIDFields = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon3 = New DemandTools.HelpIcon()
        Me.UiComboBoxSetOwnerField = New Janus.Windows.EditControls.UIComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.UiComboBoxIDField = New Janus.Windows.EditControls.UIComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me._Page01FieldToShow = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon4 = New DemandTools.HelpIcon()
        Me.FieldSelectionRO = New DemandTools.FieldSelection()
        Me._Step01ObjectSelection = New Janus.Windows.EditControls.UIGroupBox()
        Me.TextBoxShortScenarioDescription = New System.Windows.Forms.TextBox()
        Me.label_STD_ShortDescription = New System.Windows.Forms.Label()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.UiButtonUseObject = New Janus.Windows.EditControls.UIButton()
        Me.LabelSelectObject = New System.Windows.Forms.Label()
        Me.UiComboBoxRoObject = New Janus.Windows.EditControls.UIComboBox()
        Me.__Page02 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBox5 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon11 = New DemandTools.HelpIcon()
        Me.UiGroupBox10 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon12 = New DemandTools.HelpIcon()
        Me.UiCheckBoxShowNonStandard = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxCreateSummerEmail = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxCreateSummeryEvent = New Janus.Windows.EditControls.UICheckBox()
        Me.UiGroupBox7 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon7 = New DemandTools.HelpIcon()
        Me.UiGroupBox9 = New Janus.Windows.EditControls.UIGroupBox()
        Me.TextBoxComments = New System.Windows.Forms.TextBox()
        Me.TextBoxSubject = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UiGroupBox8 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiRadioButtonNoTask = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonSingleTask = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiGroupBox6 = New Janus.Windows.EditControls.UIGroupBox()
        Me.GridEXReassignOwners = New Janus.Windows.GridEX.GridEX()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.UiGroupBox3 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiTabMatch = New Janus.Windows.UI.Tab.UITab()
        Me.UiGroupBox4 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon8 = New DemandTools.HelpIcon()
        Me.UiButtonAddMatch = New Janus.Windows.EditControls.UIButton()
        Me.__Page03 = New Janus.Windows.EditControls.UIGroupBox()
        Me.FindGridEx1 = New DemandTools.FindGridEx()
        Me.GridEXResults = New Janus.Windows.GridEX.GridEX()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.HelpIcon13 = New DemandTools.HelpIcon()
        Me.HelpIcon6 = New DemandTools.HelpIcon()
        Me.UiGroupBox11 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonStats = New Janus.Windows.EditControls.UIButton()
        Me.LabelObjectsChange = New System.Windows.Forms.Label()
        Me.LabelObjectsFound = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.UiGroupBox13 = New Janus.Windows.EditControls.UIGroupBox()
        Me.ButtonCheckAll = New Janus.Windows.EditControls.UIButton()
        Me.ButtonUnCheckAll = New Janus.Windows.EditControls.UIButton()
        Me.ButtonExportGrid = New Janus.Windows.EditControls.UIButton()
        Me.HelpIcon10 = New DemandTools.HelpIcon()
        Me.CheckBoxShowGroup = New System.Windows.Forms.CheckBox()
        Me.CheckBoxGridFit = New System.Windows.Forms.CheckBox()
        Me.SaveFileScenario = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileScenario = New System.Windows.Forms.OpenFileDialog()
        Me.dupeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.dupeTimerRetrieve = New System.Windows.Forms.Timer(Me.components)
        Me.SaveGrid = New System.Windows.Forms.SaveFileDialog()
        Me.GetSubObjTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MasterMenu = New System.Windows.Forms.ContextMenu()
        Me.StatusCtl = New DemandTools.StatusNewUI()
        CType(Me.UiGroupBoxControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxControl.SuspendLayout()
        CType(Me.__Page01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.__Page01.SuspendLayout()
        CType(Me._Step01SelectObjects, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Step01SelectObjects.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTab1.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        CType(Me.UiGroupBoxUseAllConditions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxUseAllConditions.SuspendLayout()
        Me.UiTabPage2.SuspendLayout()
        CType(Me.UiGroupBoxIDFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxIDFields.SuspendLayout()
        CType(Me._Page01FieldToShow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Page01FieldToShow.SuspendLayout()
        CType(Me._Step01ObjectSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Step01ObjectSelection.SuspendLayout()
        CType(Me.__Page02, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.__Page02.SuspendLayout()
        CType(Me.UiGroupBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox5.SuspendLayout()
        CType(Me.UiGroupBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox10.SuspendLayout()
        CType(Me.UiGroupBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox7.SuspendLayout()
        CType(Me.UiGroupBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox9.SuspendLayout()
        CType(Me.UiGroupBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox8.SuspendLayout()
        CType(Me.UiGroupBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox6.SuspendLayout()
        CType(Me.GridEXReassignOwners, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox3.SuspendLayout()
        CType(Me.UiTabMatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox4.SuspendLayout()
        CType(Me.__Page03, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.__Page03.SuspendLayout()
        CType(Me.GridEXResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.UiGroupBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox11.SuspendLayout()
        CType(Me.UiGroupBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox13.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiGroupBoxControl
        '
        Me.UiGroupBoxControl.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxControl.Controls.Add(Me.HelpIcon5)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonClearScenario)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonSaveScenario)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonLoadScenario)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonPrev)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonNext)
        Me.UiGroupBoxControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxControl.FrameStyle = Janus.Windows.EditControls.FrameStyle.NoBorders
        Me.UiGroupBoxControl.Location = New System.Drawing.Point(0, 688)
        Me.UiGroupBoxControl.Name = "UiGroupBoxControl"
        Me.UiGroupBoxControl.Size = New System.Drawing.Size(906, 32)
        Me.UiGroupBoxControl.TabIndex = 0
        Me.UiGroupBoxControl.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon5
        '
        Me.HelpIcon5.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon5.IconHelpText = resources.GetString("HelpIcon5.IconHelpText")
        Me.HelpIcon5.IconIndex = 105
        Me.HelpIcon5.IconNumber = 0
        Me.HelpIcon5.Location = New System.Drawing.Point(351, 2)
        Me.HelpIcon5.Name = "HelpIcon5"
        Me.HelpIcon5.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon5.TabIndex = 19
        '
        'UiButtonClearScenario
        '
        Me.UiButtonClearScenario.HighlightActiveButton = False
        Me.UiButtonClearScenario.Image = CType(resources.GetObject("UiButtonClearScenario.Image"), System.Drawing.Image)
        Me.UiButtonClearScenario.Location = New System.Drawing.Point(233, 2)
        Me.UiButtonClearScenario.Name = "UiButtonClearScenario"
        Me.UiButtonClearScenario.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonClearScenario.TabIndex = 7
        Me.UiButtonClearScenario.Text = "Clear Scenario"
        Me.UiButtonClearScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.Blue2003
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'UiButtonSaveScenario
        '
        Me.UiButtonSaveScenario.HighlightActiveButton = False
        Me.UiButtonSaveScenario.Icon = CType(resources.GetObject("UiButtonSaveScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonSaveScenario.Location = New System.Drawing.Point(118, 3)
        Me.UiButtonSaveScenario.Name = "UiButtonSaveScenario"
        Me.UiButtonSaveScenario.Size = New System.Drawing.Size(109, 22)
        Me.UiButtonSaveScenario.TabIndex = 5
        Me.UiButtonSaveScenario.Text = "Save Scenario"
        Me.UiButtonSaveScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonLoadScenario
        '
        Me.UiButtonLoadScenario.HighlightActiveButton = False
        Me.UiButtonLoadScenario.Icon = CType(resources.GetObject("UiButtonLoadScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonLoadScenario.Location = New System.Drawing.Point(3, 3)
        Me.UiButtonLoadScenario.Name = "UiButtonLoadScenario"
        Me.UiButtonLoadScenario.Size = New System.Drawing.Size(109, 22)
        Me.UiButtonLoadScenario.TabIndex = 4
        Me.UiButtonLoadScenario.Text = "Load Scenario"
        Me.UiButtonLoadScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonPrev
        '
        Me.UiButtonPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonPrev.HighlightActiveButton = False
        Me.UiButtonPrev.Location = New System.Drawing.Point(477, 2)
        Me.UiButtonPrev.Name = "UiButtonPrev"
        Me.UiButtonPrev.Size = New System.Drawing.Size(210, 23)
        Me.UiButtonPrev.TabIndex = 6
        Me.UiButtonPrev.Text = "Previous"
        Me.UiButtonPrev.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonNext
        '
        Me.UiButtonNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonNext.HighlightActiveButton = False
        Me.UiButtonNext.Location = New System.Drawing.Point(693, 2)
        Me.UiButtonNext.Name = "UiButtonNext"
        Me.UiButtonNext.Size = New System.Drawing.Size(210, 23)
        Me.UiButtonNext.TabIndex = 3
        Me.UiButtonNext.Text = "Next"
        Me.UiButtonNext.VisualStyleManager = Me.VisualStyleManagerMain
        '
        '__Page01
        '
        Me.__Page01.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Gradient
        Me.__Page01.Controls.Add(Me._Step01SelectObjects)
        Me.__Page01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.__Page01.Location = New System.Drawing.Point(0, 0)
        Me.__Page01.Name = "__Page01"
        Me.__Page01.Size = New System.Drawing.Size(906, 688)
        Me.__Page01.TabIndex = 1
        Me.__Page01.Text = "Step 1 - Objects to Reassign"
        Me.__Page01.VisualStyleManager = Me.VisualStyleManagerMain
        '
        '_Step01SelectObjects
        '
        Me._Step01SelectObjects.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me._Step01SelectObjects.Controls.Add(Me.SplitContainer1)
        Me._Step01SelectObjects.Controls.Add(Me._Step01ObjectSelection)
        Me._Step01SelectObjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me._Step01SelectObjects.FrameStyle = Janus.Windows.EditControls.FrameStyle.NoBorders
        Me._Step01SelectObjects.Location = New System.Drawing.Point(3, 16)
        Me._Step01SelectObjects.Name = "_Step01SelectObjects"
        Me._Step01SelectObjects.Size = New System.Drawing.Size(900, 669)
        Me._Step01SelectObjects.TabIndex = 0
        Me._Step01SelectObjects.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 37)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.HelpIcon2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.UiTab1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me._Page01FieldToShow)
        Me.SplitContainer1.Size = New System.Drawing.Size(900, 632)
        Me.SplitContainer1.SplitterDistance = 331
        Me.SplitContainer1.TabIndex = 3
        '
        'HelpIcon2
        '
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 102
        Me.HelpIcon2.IconNumber = 2
        Me.HelpIcon2.Location = New System.Drawing.Point(0, 0)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 19
        '
        'UiTab1
        '
        Me.UiTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiTab1.Location = New System.Drawing.Point(0, 0)
        Me.UiTab1.Name = "UiTab1"
        Me.UiTab1.Size = New System.Drawing.Size(900, 331)
        Me.UiTab1.TabIndex = 1
        Me.UiTab1.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage1, Me.UiTabPage2})
        Me.UiTab1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Controls.Add(Me.WhereCond31)
        Me.UiTabPage1.Controls.Add(Me.UiGroupBoxUseAllConditions)
        Me.UiTabPage1.Key = "where"
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(898, 309)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Tag = "where"
        Me.UiTabPage1.Text = "Use Where Condition"
        '
        'WhereCond31
        '
        Me.WhereCond31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WhereCond31.Location = New System.Drawing.Point(0, 0)
        Me.WhereCond31.Name = "WhereCond31"
        Me.WhereCond31.Size = New System.Drawing.Size(781, 309)
        Me.WhereCond31.TabIndex = 2
        Me.WhereCond31.wc_ExpertMode = False
        Me.WhereCond31.wc_Object = Nothing
        Me.WhereCond31.wc_ShowRelatedFields = True
        Me.WhereCond31.wc_WhereDataSet = Nothing
        '
        'UiGroupBoxUseAllConditions
        '
        Me.UiGroupBoxUseAllConditions.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxUseAllConditions.Controls.Add(Me.RadioButtonLeadUseAll)
        Me.UiGroupBoxUseAllConditions.Controls.Add(Me.RadioButtonLeadUseConditions)
        Me.UiGroupBoxUseAllConditions.Dock = System.Windows.Forms.DockStyle.Right
        Me.UiGroupBoxUseAllConditions.Enabled = False
        Me.UiGroupBoxUseAllConditions.Location = New System.Drawing.Point(781, 0)
        Me.UiGroupBoxUseAllConditions.Name = "UiGroupBoxUseAllConditions"
        Me.UiGroupBoxUseAllConditions.Size = New System.Drawing.Size(117, 309)
        Me.UiGroupBoxUseAllConditions.TabIndex = 1
        Me.UiGroupBoxUseAllConditions.Text = "Records to Reassign"
        Me.UiGroupBoxUseAllConditions.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'RadioButtonLeadUseAll
        '
        Me.RadioButtonLeadUseAll.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonLeadUseAll.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonLeadUseAll.Name = "RadioButtonLeadUseAll"
        Me.RadioButtonLeadUseAll.Size = New System.Drawing.Size(72, 21)
        Me.RadioButtonLeadUseAll.TabIndex = 2
        Me.RadioButtonLeadUseAll.Text = "Use all"
        Me.RadioButtonLeadUseAll.UseVisualStyleBackColor = False
        '
        'RadioButtonLeadUseConditions
        '
        Me.RadioButtonLeadUseConditions.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonLeadUseConditions.Checked = True
        Me.RadioButtonLeadUseConditions.Location = New System.Drawing.Point(6, 46)
        Me.RadioButtonLeadUseConditions.Name = "RadioButtonLeadUseConditions"
        Me.RadioButtonLeadUseConditions.Size = New System.Drawing.Size(96, 21)
        Me.RadioButtonLeadUseConditions.TabIndex = 1
        Me.RadioButtonLeadUseConditions.TabStop = True
        Me.RadioButtonLeadUseConditions.Text = "Use conditions"
        Me.RadioButtonLeadUseConditions.UseVisualStyleBackColor = False
        '
        'UiTabPage2
        '
        Me.UiTabPage2.Controls.Add(Me.DataFileLoader20081)
        Me.UiTabPage2.Controls.Add(Me.UiGroupBoxIDFields)
        Me.UiTabPage2.Key = "file"
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(898, 309)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Tag = "file"
        Me.UiTabPage2.Text = "Use Record ID's From File"
        '
        'DataFileLoader20081
        '
        Me.DataFileLoader20081.ConnectionString = ""
        Me.DataFileLoader20081.DataFileName = ""
        Me.DataFileLoader20081.DataFileNameFull = ""
        Me.DataFileLoader20081.DataImportDataSet = Nothing
        Me.DataFileLoader20081.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataFileLoader20081.DontLoadData = False
        Me.DataFileLoader20081.Enabled = False
        Me.DataFileLoader20081.Extension = ""
        Me.DataFileLoader20081.isDataLoaded = False
        Me.DataFileLoader20081.LoadError = False
        Me.DataFileLoader20081.LoadErrorMsg = Nothing
        Me.DataFileLoader20081.Location = New System.Drawing.Point(0, 0)
        Me.DataFileLoader20081.Name = "DataFileLoader20081"
        Me.DataFileLoader20081.ReadAsUtf8 = False
        Me.DataFileLoader20081.ShowPrompts = True
        Me.DataFileLoader20081.Size = New System.Drawing.Size(898, 269)
        Me.DataFileLoader20081.TabIndex = 31
        Me.DataFileLoader20081.TablePrefix = ""
        Me.DataFileLoader20081.TableRowCount = 0
        '
        'UiGroupBoxIDFields
        '
        Me.UiGroupBoxIDFields.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxIDFields.Controls.Add(Me.HelpIcon3)
        Me.UiGroupBoxIDFields.Controls.Add(Me.UiComboBoxSetOwnerField)
        Me.UiGroupBoxIDFields.Controls.Add(Me.Label4)
        Me.UiGroupBoxIDFields.Controls.Add(Me.UiComboBoxIDField)
        Me.UiGroupBoxIDFields.Controls.Add(Me.Label1)
        Me.UiGroupBoxIDFields.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxIDFields.Enabled = False
        Me.UiGroupBoxIDFields.Location = New System.Drawing.Point(0, 269)
        Me.UiGroupBoxIDFields.Name = "UiGroupBoxIDFields"
        Me.UiGroupBoxIDFields.Size = New System.Drawing.Size(898, 40)
        Me.UiGroupBoxIDFields.TabIndex = 30
        Me.UiGroupBoxIDFields.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon3
        '
        Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
        Me.HelpIcon3.IconIndex = 103
        Me.HelpIcon3.IconNumber = 0
        Me.HelpIcon3.Location = New System.Drawing.Point(338, 10)
        Me.HelpIcon3.Name = "HelpIcon3"
        Me.HelpIcon3.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon3.TabIndex = 19
        '
        'UiComboBoxSetOwnerField
        '
        Me.UiComboBoxSetOwnerField.Location = New System.Drawing.Point(510, 11)
        Me.UiComboBoxSetOwnerField.Name = "UiComboBoxSetOwnerField"
        Me.UiComboBoxSetOwnerField.Size = New System.Drawing.Size(221, 20)
        Me.UiComboBoxSetOwnerField.TabIndex = 0
        Me.UiComboBoxSetOwnerField.Text = "Select OwnerID Field"
        Me.UiComboBoxSetOwnerField.UseCompatibleTextRendering = True
        Me.UiComboBoxSetOwnerField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(368, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(141, 17)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Optional field for OwnerID: "
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.UseCompatibleTextRendering = True
        '
        'UiComboBoxIDField
        '
        Me.UiComboBoxIDField.Location = New System.Drawing.Point(112, 11)
        Me.UiComboBoxIDField.Name = "UiComboBoxIDField"
        Me.UiComboBoxIDField.Size = New System.Drawing.Size(221, 20)
        Me.UiComboBoxIDField.TabIndex = 0
        Me.UiComboBoxIDField.Text = "Select ID Field"
        Me.UiComboBoxIDField.UseCompatibleTextRendering = True
        Me.UiComboBoxIDField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(6, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Field for Record ID: "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.UseCompatibleTextRendering = True
        '
        '_Page01FieldToShow
        '
        Me._Page01FieldToShow.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Gradient
        Me._Page01FieldToShow.Controls.Add(Me.HelpIcon4)
        Me._Page01FieldToShow.Controls.Add(Me.FieldSelectionRO)
        Me._Page01FieldToShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me._Page01FieldToShow.Location = New System.Drawing.Point(0, 0)
        Me._Page01FieldToShow.Name = "_Page01FieldToShow"
        Me._Page01FieldToShow.Size = New System.Drawing.Size(900, 297)
        Me._Page01FieldToShow.TabIndex = 2
        Me._Page01FieldToShow.Text = "Fields to Display in Final Output"
        Me._Page01FieldToShow.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon4
        '
        Me.HelpIcon4.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon4.IconHelpText = resources.GetString("HelpIcon4.IconHelpText")
        Me.HelpIcon4.IconIndex = 104
        Me.HelpIcon4.IconNumber = 3
        Me.HelpIcon4.Location = New System.Drawing.Point(170, 2)
        Me.HelpIcon4.Name = "HelpIcon4"
        Me.HelpIcon4.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon4.TabIndex = 19
        '
        'FieldSelectionRO
        '
        Me.FieldSelectionRO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldSelectionRO.FieldObject = Nothing
        Me.FieldSelectionRO.HideFieldName = False
        Me.FieldSelectionRO.Location = New System.Drawing.Point(3, 16)
        Me.FieldSelectionRO.Name = "FieldSelectionRO"
        Me.FieldSelectionRO.ShowRelationships = True
        Me.FieldSelectionRO.Size = New System.Drawing.Size(894, 278)
        Me.FieldSelectionRO.TabIndex = 0
        '
        '_Step01ObjectSelection
        '
        Me._Step01ObjectSelection.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Gradient
        Me._Step01ObjectSelection.Controls.Add(Me.TextBoxShortScenarioDescription)
        Me._Step01ObjectSelection.Controls.Add(Me.label_STD_ShortDescription)
        Me._Step01ObjectSelection.Controls.Add(Me.HelpIcon1)
        Me._Step01ObjectSelection.Controls.Add(Me.UiButtonUseObject)
        Me._Step01ObjectSelection.Controls.Add(Me.LabelSelectObject)
        Me._Step01ObjectSelection.Controls.Add(Me.UiComboBoxRoObject)
        Me._Step01ObjectSelection.Dock = System.Windows.Forms.DockStyle.Top
        Me._Step01ObjectSelection.FrameStyle = Janus.Windows.EditControls.FrameStyle.NoBorders
        Me._Step01ObjectSelection.Location = New System.Drawing.Point(0, 0)
        Me._Step01ObjectSelection.Name = "_Step01ObjectSelection"
        Me._Step01ObjectSelection.Size = New System.Drawing.Size(900, 37)
        Me._Step01ObjectSelection.TabIndex = 0
        Me._Step01ObjectSelection.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxShortScenarioDescription
        '
        Me.TextBoxShortScenarioDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxShortScenarioDescription.Location = New System.Drawing.Point(616, 8)
        Me.TextBoxShortScenarioDescription.Name = "TextBoxShortScenarioDescription"
        Me.TextBoxShortScenarioDescription.Size = New System.Drawing.Size(278, 20)
        Me.TextBoxShortScenarioDescription.TabIndex = 22
        '
        'label_STD_ShortDescription
        '
        Me.label_STD_ShortDescription.AutoSize = True
        Me.label_STD_ShortDescription.BackColor = System.Drawing.Color.Transparent
        Me.label_STD_ShortDescription.Location = New System.Drawing.Point(502, 11)
        Me.label_STD_ShortDescription.Name = "label_STD_ShortDescription"
        Me.label_STD_ShortDescription.Size = New System.Drawing.Size(112, 17)
        Me.label_STD_ShortDescription.TabIndex = 21
        Me.label_STD_ShortDescription.Text = "Scenario Description:"
        Me.label_STD_ShortDescription.UseCompatibleTextRendering = True
        '
        'HelpIcon1
        '
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 101
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(463, 10)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 19
        '
        'UiButtonUseObject
        '
        Me.UiButtonUseObject.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Toggle
        Me.UiButtonUseObject.HighlightActiveButton = False
        Me.UiButtonUseObject.Location = New System.Drawing.Point(369, 9)
        Me.UiButtonUseObject.Name = "UiButtonUseObject"
        Me.UiButtonUseObject.Size = New System.Drawing.Size(88, 16)
        Me.UiButtonUseObject.TabIndex = 4
        Me.UiButtonUseObject.Text = "Use Object"
        Me.UiButtonUseObject.UseCompatibleTextRendering = True
        Me.UiButtonUseObject.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelSelectObject
        '
        Me.LabelSelectObject.AutoSize = True
        Me.LabelSelectObject.BackColor = System.Drawing.Color.Transparent
        Me.LabelSelectObject.Location = New System.Drawing.Point(8, 9)
        Me.LabelSelectObject.Name = "LabelSelectObject"
        Me.LabelSelectObject.Size = New System.Drawing.Size(198, 17)
        Me.LabelSelectObject.TabIndex = 1
        Me.LabelSelectObject.Text = "Select Object to Reassign Ownership: "
        Me.LabelSelectObject.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelSelectObject.UseCompatibleTextRendering = True
        '
        'UiComboBoxRoObject
        '
        Me.UiComboBoxRoObject.Location = New System.Drawing.Point(212, 7)
        Me.UiComboBoxRoObject.Name = "UiComboBoxRoObject"
        Me.UiComboBoxRoObject.Size = New System.Drawing.Size(151, 20)
        Me.UiComboBoxRoObject.TabIndex = 0
        Me.UiComboBoxRoObject.Text = "Select Object"
        Me.UiComboBoxRoObject.UseCompatibleTextRendering = True
        Me.UiComboBoxRoObject.VisualStyleManager = Me.VisualStyleManagerMain
        '
        '__Page02
        '
        Me.__Page02.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.__Page02.Controls.Add(Me.UiGroupBox5)
        Me.__Page02.Controls.Add(Me.Splitter1)
        Me.__Page02.Controls.Add(Me.UiGroupBox3)
        Me.__Page02.Dock = System.Windows.Forms.DockStyle.Fill
        Me.__Page02.Location = New System.Drawing.Point(0, 0)
        Me.__Page02.Name = "__Page02"
        Me.__Page02.Size = New System.Drawing.Size(906, 688)
        Me.__Page02.TabIndex = 2
        Me.__Page02.Text = "Step 2 - Reassignment Constraints"
        Me.__Page02.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox5
        '
        Me.UiGroupBox5.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox5.Controls.Add(Me.HelpIcon11)
        Me.UiGroupBox5.Controls.Add(Me.UiGroupBox10)
        Me.UiGroupBox5.Controls.Add(Me.UiGroupBox7)
        Me.UiGroupBox5.Controls.Add(Me.UiGroupBox6)
        Me.UiGroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox5.Location = New System.Drawing.Point(3, 326)
        Me.UiGroupBox5.Name = "UiGroupBox5"
        Me.UiGroupBox5.Size = New System.Drawing.Size(900, 359)
        Me.UiGroupBox5.TabIndex = 1
        Me.UiGroupBox5.Text = "Reassign Options"
        Me.UiGroupBox5.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon11
        '
        Me.HelpIcon11.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon11.IconHelpText = resources.GetString("HelpIcon11.IconHelpText")
        Me.HelpIcon11.IconIndex = 108
        Me.HelpIcon11.IconNumber = 6
        Me.HelpIcon11.Location = New System.Drawing.Point(140, 3)
        Me.HelpIcon11.Name = "HelpIcon11"
        Me.HelpIcon11.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon11.TabIndex = 21
        '
        'UiGroupBox10
        '
        Me.UiGroupBox10.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox10.Controls.Add(Me.HelpIcon12)
        Me.UiGroupBox10.Controls.Add(Me.UiCheckBoxShowNonStandard)
        Me.UiGroupBox10.Controls.Add(Me.UiCheckBoxCreateSummerEmail)
        Me.UiGroupBox10.Controls.Add(Me.UiCheckBoxCreateSummeryEvent)
        Me.UiGroupBox10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox10.FrameStyle = Janus.Windows.EditControls.FrameStyle.WhiteBorder
        Me.UiGroupBox10.Location = New System.Drawing.Point(720, 16)
        Me.UiGroupBox10.Name = "UiGroupBox10"
        Me.UiGroupBox10.Size = New System.Drawing.Size(177, 340)
        Me.UiGroupBox10.TabIndex = 2
        Me.UiGroupBox10.Text = "Options"
        Me.UiGroupBox10.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon12
        '
        Me.HelpIcon12.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon12.IconHelpText = resources.GetString("HelpIcon12.IconHelpText")
        Me.HelpIcon12.IconIndex = 117
        Me.HelpIcon12.IconNumber = 8
        Me.HelpIcon12.Location = New System.Drawing.Point(62, 0)
        Me.HelpIcon12.Name = "HelpIcon12"
        Me.HelpIcon12.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon12.TabIndex = 21
        '
        'UiCheckBoxShowNonStandard
        '
        Me.UiCheckBoxShowNonStandard.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxShowNonStandard.Location = New System.Drawing.Point(6, 75)
        Me.UiCheckBoxShowNonStandard.Name = "UiCheckBoxShowNonStandard"
        Me.UiCheckBoxShowNonStandard.Size = New System.Drawing.Size(214, 21)
        Me.UiCheckBoxShowNonStandard.TabIndex = 1
        Me.UiCheckBoxShowNonStandard.Text = "Show Non-Standard Users"
        Me.UiCheckBoxShowNonStandard.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxCreateSummerEmail
        '
        Me.UiCheckBoxCreateSummerEmail.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxCreateSummerEmail.Location = New System.Drawing.Point(6, 48)
        Me.UiCheckBoxCreateSummerEmail.Name = "UiCheckBoxCreateSummerEmail"
        Me.UiCheckBoxCreateSummerEmail.Size = New System.Drawing.Size(214, 21)
        Me.UiCheckBoxCreateSummerEmail.TabIndex = 1
        Me.UiCheckBoxCreateSummerEmail.Text = "Send a summary Email"
        Me.UiCheckBoxCreateSummerEmail.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxCreateSummeryEvent
        '
        Me.UiCheckBoxCreateSummeryEvent.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxCreateSummeryEvent.Location = New System.Drawing.Point(6, 19)
        Me.UiCheckBoxCreateSummeryEvent.Name = "UiCheckBoxCreateSummeryEvent"
        Me.UiCheckBoxCreateSummeryEvent.Size = New System.Drawing.Size(214, 23)
        Me.UiCheckBoxCreateSummeryEvent.TabIndex = 1
        Me.UiCheckBoxCreateSummeryEvent.Text = "Create a summary Event"
        Me.UiCheckBoxCreateSummeryEvent.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox7
        '
        Me.UiGroupBox7.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox7.Controls.Add(Me.HelpIcon7)
        Me.UiGroupBox7.Controls.Add(Me.UiGroupBox9)
        Me.UiGroupBox7.Controls.Add(Me.UiGroupBox8)
        Me.UiGroupBox7.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBox7.FrameStyle = Janus.Windows.EditControls.FrameStyle.WhiteBorder
        Me.UiGroupBox7.Location = New System.Drawing.Point(433, 16)
        Me.UiGroupBox7.Name = "UiGroupBox7"
        Me.UiGroupBox7.Size = New System.Drawing.Size(287, 340)
        Me.UiGroupBox7.TabIndex = 1
        Me.UiGroupBox7.Text = "Task Creation"
        Me.UiGroupBox7.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon7
        '
        Me.HelpIcon7.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon7.IconHelpText = resources.GetString("HelpIcon7.IconHelpText")
        Me.HelpIcon7.IconIndex = 116
        Me.HelpIcon7.IconNumber = 7
        Me.HelpIcon7.Location = New System.Drawing.Point(91, 0)
        Me.HelpIcon7.Name = "HelpIcon7"
        Me.HelpIcon7.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon7.TabIndex = 21
        '
        'UiGroupBox9
        '
        Me.UiGroupBox9.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox9.Controls.Add(Me.TextBoxComments)
        Me.UiGroupBox9.Controls.Add(Me.TextBoxSubject)
        Me.UiGroupBox9.Controls.Add(Me.Label3)
        Me.UiGroupBox9.Controls.Add(Me.Label2)
        Me.UiGroupBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox9.Location = New System.Drawing.Point(0, 77)
        Me.UiGroupBox9.Name = "UiGroupBox9"
        Me.UiGroupBox9.Size = New System.Drawing.Size(287, 260)
        Me.UiGroupBox9.TabIndex = 1
        Me.UiGroupBox9.Text = "Task Settings"
        Me.UiGroupBox9.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxComments
        '
        Me.TextBoxComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxComments.Enabled = False
        Me.TextBoxComments.Location = New System.Drawing.Point(75, 45)
        Me.TextBoxComments.Multiline = True
        Me.TextBoxComments.Name = "TextBoxComments"
        Me.TextBoxComments.Size = New System.Drawing.Size(206, 209)
        Me.TextBoxComments.TabIndex = 2
        '
        'TextBoxSubject
        '
        Me.TextBoxSubject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSubject.Enabled = False
        Me.TextBoxSubject.Location = New System.Drawing.Point(52, 19)
        Me.TextBoxSubject.Name = "TextBoxSubject"
        Me.TextBoxSubject.Size = New System.Drawing.Size(229, 20)
        Me.TextBoxSubject.TabIndex = 0
        Me.TextBoxSubject.Text = "Ownership reassigned"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(6, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 14)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Comments:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(6, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Subject:"
        '
        'UiGroupBox8
        '
        Me.UiGroupBox8.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox8.Controls.Add(Me.UiRadioButtonNoTask)
        Me.UiGroupBox8.Controls.Add(Me.UiRadioButtonSingleTask)
        Me.UiGroupBox8.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox8.FrameStyle = Janus.Windows.EditControls.FrameStyle.NoBorders
        Me.UiGroupBox8.Location = New System.Drawing.Point(0, 16)
        Me.UiGroupBox8.Name = "UiGroupBox8"
        Me.UiGroupBox8.Size = New System.Drawing.Size(287, 61)
        Me.UiGroupBox8.TabIndex = 0
        Me.UiGroupBox8.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonNoTask
        '
        Me.UiRadioButtonNoTask.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonNoTask.Checked = True
        Me.UiRadioButtonNoTask.Location = New System.Drawing.Point(7, 26)
        Me.UiRadioButtonNoTask.Name = "UiRadioButtonNoTask"
        Me.UiRadioButtonNoTask.Size = New System.Drawing.Size(228, 23)
        Me.UiRadioButtonNoTask.TabIndex = 0
        Me.UiRadioButtonNoTask.TabStop = True
        Me.UiRadioButtonNoTask.Text = "Do not create any Tasks"
        Me.UiRadioButtonNoTask.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonSingleTask
        '
        Me.UiRadioButtonSingleTask.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonSingleTask.Location = New System.Drawing.Point(7, 3)
        Me.UiRadioButtonSingleTask.Name = "UiRadioButtonSingleTask"
        Me.UiRadioButtonSingleTask.Size = New System.Drawing.Size(228, 23)
        Me.UiRadioButtonSingleTask.TabIndex = 0
        Me.UiRadioButtonSingleTask.Text = "Create a completed task for each change"
        Me.UiRadioButtonSingleTask.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox6
        '
        Me.UiGroupBox6.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox6.Controls.Add(Me.GridEXReassignOwners)
        Me.UiGroupBox6.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBox6.FrameStyle = Janus.Windows.EditControls.FrameStyle.WhiteBorder
        Me.UiGroupBox6.Location = New System.Drawing.Point(3, 16)
        Me.UiGroupBox6.Name = "UiGroupBox6"
        Me.UiGroupBox6.Padding = New System.Windows.Forms.Padding(3)
        Me.UiGroupBox6.Size = New System.Drawing.Size(430, 340)
        Me.UiGroupBox6.TabIndex = 0
        Me.UiGroupBox6.Text = "Reassign Sub Objects"
        Me.UiGroupBox6.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'GridEXReassignOwners
        '
        Me.GridEXReassignOwners.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXReassignOwners.Location = New System.Drawing.Point(3, 19)
        Me.GridEXReassignOwners.Name = "GridEXReassignOwners"
        Me.GridEXReassignOwners.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXReassignOwners.Size = New System.Drawing.Size(424, 315)
        Me.GridEXReassignOwners.TabIndex = 0
        Me.GridEXReassignOwners.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXReassignOwners.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(3, 324)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(900, 2)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'UiGroupBox3
        '
        Me.UiGroupBox3.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox3.Controls.Add(Me.UiTabMatch)
        Me.UiGroupBox3.Controls.Add(Me.UiGroupBox4)
        Me.UiGroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox3.Location = New System.Drawing.Point(3, 16)
        Me.UiGroupBox3.Name = "UiGroupBox3"
        Me.UiGroupBox3.Size = New System.Drawing.Size(900, 308)
        Me.UiGroupBox3.TabIndex = 0
        Me.UiGroupBox3.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabMatch
        '
        Me.UiTabMatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiTabMatch.Location = New System.Drawing.Point(3, 62)
        Me.UiTabMatch.Name = "UiTabMatch"
        Me.UiTabMatch.Size = New System.Drawing.Size(894, 243)
        Me.UiTabMatch.TabIndex = 1
        Me.UiTabMatch.TabStripAlignment = Janus.Windows.UI.Tab.TabStripAlignment.Left
        Me.UiTabMatch.TextOrientation = Janus.Windows.UI.Tab.TextOrientation.Rotate270
        Me.UiTabMatch.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox4
        '
        Me.UiGroupBox4.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox4.Controls.Add(Me.HelpIcon8)
        Me.UiGroupBox4.Controls.Add(Me.UiButtonAddMatch)
        Me.UiGroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox4.Location = New System.Drawing.Point(3, 8)
        Me.UiGroupBox4.Name = "UiGroupBox4"
        Me.UiGroupBox4.Size = New System.Drawing.Size(894, 54)
        Me.UiGroupBox4.TabIndex = 0
        Me.UiGroupBox4.Text = "Reassignment Match Conditions"
        Me.UiGroupBox4.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon8
        '
        Me.HelpIcon8.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon8.IconHelpText = resources.GetString("HelpIcon8.IconHelpText")
        Me.HelpIcon8.IconIndex = 106
        Me.HelpIcon8.IconNumber = 4
        Me.HelpIcon8.Location = New System.Drawing.Point(179, 21)
        Me.HelpIcon8.Name = "HelpIcon8"
        Me.HelpIcon8.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon8.TabIndex = 19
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
        '__Page03
        '
        Me.__Page03.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.__Page03.Controls.Add(Me.FindGridEx1)
        Me.__Page03.Controls.Add(Me.GridEXResults)
        Me.__Page03.Controls.Add(Me.Panel1)
        Me.__Page03.Dock = System.Windows.Forms.DockStyle.Fill
        Me.__Page03.Location = New System.Drawing.Point(0, 0)
        Me.__Page03.Name = "__Page03"
        Me.__Page03.Size = New System.Drawing.Size(906, 688)
        Me.__Page03.TabIndex = 3
        Me.__Page03.Text = "Step 3 - Confirmation"
        Me.__Page03.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'FindGridEx1
        '
        Me.FindGridEx1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FindGridEx1.Location = New System.Drawing.Point(310, 281)
        Me.FindGridEx1.Name = "FindGridEx1"
        Me.FindGridEx1.Size = New System.Drawing.Size(262, 45)
        Me.FindGridEx1.SurpressColumnHeaderClickEvent = False
        Me.FindGridEx1.TabIndex = 4
        Me.FindGridEx1.Visible = False
        '
        'GridEXResults
        '
        Me.GridEXResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXResults.Location = New System.Drawing.Point(3, 16)
        Me.GridEXResults.Name = "GridEXResults"
        Me.GridEXResults.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXResults.Size = New System.Drawing.Size(900, 599)
        Me.GridEXResults.TabIndex = 3
        Me.GridEXResults.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXResults.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.HelpIcon13)
        Me.Panel1.Controls.Add(Me.HelpIcon6)
        Me.Panel1.Controls.Add(Me.UiGroupBox11)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.UiGroupBox13)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 615)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(900, 70)
        Me.Panel1.TabIndex = 2
        '
        'HelpIcon13
        '
        Me.HelpIcon13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon13.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon13.IconHelpText = resources.GetString("HelpIcon13.IconHelpText")
        Me.HelpIcon13.IconIndex = 118
        Me.HelpIcon13.IconNumber = 11
        Me.HelpIcon13.Location = New System.Drawing.Point(843, 41)
        Me.HelpIcon13.Name = "HelpIcon13"
        Me.HelpIcon13.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon13.TabIndex = 8
        '
        'HelpIcon6
        '
        Me.HelpIcon6.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon6.IconHelpText = resources.GetString("HelpIcon6.IconHelpText")
        Me.HelpIcon6.IconIndex = 110
        Me.HelpIcon6.IconNumber = 10
        Me.HelpIcon6.Location = New System.Drawing.Point(495, 6)
        Me.HelpIcon6.Name = "HelpIcon6"
        Me.HelpIcon6.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon6.TabIndex = 8
        '
        'UiGroupBox11
        '
        Me.UiGroupBox11.Controls.Add(Me.UiButtonStats)
        Me.UiGroupBox11.Controls.Add(Me.LabelObjectsChange)
        Me.UiGroupBox11.Controls.Add(Me.LabelObjectsFound)
        Me.UiGroupBox11.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBox11.Location = New System.Drawing.Point(260, 0)
        Me.UiGroupBox11.Name = "UiGroupBox11"
        Me.UiGroupBox11.Size = New System.Drawing.Size(227, 70)
        Me.UiGroupBox11.TabIndex = 6
        Me.UiGroupBox11.Text = "Information"
        Me.UiGroupBox11.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonStats
        '
        Me.UiButtonStats.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonStats.Location = New System.Drawing.Point(6, 44)
        Me.UiButtonStats.Name = "UiButtonStats"
        Me.UiButtonStats.Size = New System.Drawing.Size(149, 20)
        Me.UiButtonStats.TabIndex = 1
        Me.UiButtonStats.Text = "Object Distribution Report"
        Me.UiButtonStats.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelObjectsChange
        '
        Me.LabelObjectsChange.AutoSize = True
        Me.LabelObjectsChange.Location = New System.Drawing.Point(6, 28)
        Me.LabelObjectsChange.Name = "LabelObjectsChange"
        Me.LabelObjectsChange.Size = New System.Drawing.Size(101, 13)
        Me.LabelObjectsChange.TabIndex = 0
        Me.LabelObjectsChange.Text = "Records to change:"
        '
        'LabelObjectsFound
        '
        Me.LabelObjectsFound.AutoSize = True
        Me.LabelObjectsFound.Location = New System.Drawing.Point(6, 15)
        Me.LabelObjectsFound.Name = "LabelObjectsFound"
        Me.LabelObjectsFound.Size = New System.Drawing.Size(83, 13)
        Me.LabelObjectsFound.TabIndex = 0
        Me.LabelObjectsFound.Text = "Records found: "
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(255, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(5, 70)
        Me.Panel3.TabIndex = 7
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(250, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(5, 70)
        Me.Panel2.TabIndex = 5
        '
        'UiGroupBox13
        '
        Me.UiGroupBox13.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBox13.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox13.Controls.Add(Me.ButtonCheckAll)
        Me.UiGroupBox13.Controls.Add(Me.ButtonUnCheckAll)
        Me.UiGroupBox13.Controls.Add(Me.ButtonExportGrid)
        Me.UiGroupBox13.Controls.Add(Me.HelpIcon10)
        Me.UiGroupBox13.Controls.Add(Me.CheckBoxShowGroup)
        Me.UiGroupBox13.Controls.Add(Me.CheckBoxGridFit)
        Me.UiGroupBox13.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBox13.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox13.Name = "UiGroupBox13"
        Me.UiGroupBox13.Size = New System.Drawing.Size(250, 70)
        Me.UiGroupBox13.TabIndex = 3
        Me.UiGroupBox13.Text = "Grid Control"
        Me.UiGroupBox13.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ButtonCheckAll
        '
        Me.ButtonCheckAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCheckAll.HighlightActiveButton = False
        Me.ButtonCheckAll.Location = New System.Drawing.Point(6, 42)
        Me.ButtonCheckAll.Name = "ButtonCheckAll"
        Me.ButtonCheckAll.Size = New System.Drawing.Size(67, 22)
        Me.ButtonCheckAll.TabIndex = 13
        Me.ButtonCheckAll.Text = "Check All"
        Me.ButtonCheckAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ButtonUnCheckAll
        '
        Me.ButtonUnCheckAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonUnCheckAll.HighlightActiveButton = False
        Me.ButtonUnCheckAll.Location = New System.Drawing.Point(6, 15)
        Me.ButtonUnCheckAll.Name = "ButtonUnCheckAll"
        Me.ButtonUnCheckAll.Size = New System.Drawing.Size(67, 22)
        Me.ButtonUnCheckAll.TabIndex = 12
        Me.ButtonUnCheckAll.Text = "Uncheck All"
        Me.ButtonUnCheckAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ButtonExportGrid
        '
        Me.ButtonExportGrid.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonExportGrid.HighlightActiveButton = False
        Me.ButtonExportGrid.Location = New System.Drawing.Point(104, 42)
        Me.ButtonExportGrid.Name = "ButtonExportGrid"
        Me.ButtonExportGrid.Size = New System.Drawing.Size(102, 22)
        Me.ButtonExportGrid.TabIndex = 11
        Me.ButtonExportGrid.Text = "Export Grid Data"
        Me.ButtonExportGrid.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon10
        '
        Me.HelpIcon10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon10.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon10.IconHelpText = resources.GetString("HelpIcon10.IconHelpText")
        Me.HelpIcon10.IconIndex = 109
        Me.HelpIcon10.IconNumber = 9
        Me.HelpIcon10.Location = New System.Drawing.Point(225, 0)
        Me.HelpIcon10.Name = "HelpIcon10"
        Me.HelpIcon10.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon10.TabIndex = 10
        '
        'CheckBoxShowGroup
        '
        Me.CheckBoxShowGroup.AutoSize = True
        Me.CheckBoxShowGroup.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxShowGroup.Location = New System.Drawing.Point(152, 22)
        Me.CheckBoxShowGroup.Name = "CheckBoxShowGroup"
        Me.CheckBoxShowGroup.Size = New System.Drawing.Size(90, 17)
        Me.CheckBoxShowGroup.TabIndex = 2
        Me.CheckBoxShowGroup.Text = "Show Groups"
        Me.CheckBoxShowGroup.UseVisualStyleBackColor = False
        '
        'CheckBoxGridFit
        '
        Me.CheckBoxGridFit.AutoSize = True
        Me.CheckBoxGridFit.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxGridFit.Location = New System.Drawing.Point(87, 21)
        Me.CheckBoxGridFit.Name = "CheckBoxGridFit"
        Me.CheckBoxGridFit.Size = New System.Drawing.Size(59, 17)
        Me.CheckBoxGridFit.TabIndex = 2
        Me.CheckBoxGridFit.Text = "Fit Grid"
        Me.CheckBoxGridFit.UseVisualStyleBackColor = False
        '
        'SaveGrid
        '
        Me.SaveGrid.DefaultExt = "xls"
        '
        'StatusCtl
        '
        Me.StatusCtl.BackColor = System.Drawing.SystemColors.Control
        Me.StatusCtl.IsCancelled = False
        Me.StatusCtl.Location = New System.Drawing.Point(248, 150)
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
        Me.StatusCtl.TabIndex = 8
        '
        'ReassignOwnerCtl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.__Page01)
        Me.Controls.Add(Me.__Page02)
        Me.Controls.Add(Me.__Page03)
        Me.Controls.Add(Me.StatusCtl)
        Me.Controls.Add(Me.UiGroupBoxControl)
        Me.Name = "ReassignOwnerCtl"
        Me.Size = New System.Drawing.Size(906, 720)
        CType(Me.UiGroupBoxControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxControl.ResumeLayout(False)
        CType(Me.__Page01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.__Page01.ResumeLayout(False)
        CType(Me._Step01SelectObjects, System.ComponentModel.ISupportInitialize).EndInit()
        Me._Step01SelectObjects.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTab1.ResumeLayout(False)
        Me.UiTabPage1.ResumeLayout(False)
        CType(Me.UiGroupBoxUseAllConditions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxUseAllConditions.ResumeLayout(False)
        Me.UiTabPage2.ResumeLayout(False)
        CType(Me.UiGroupBoxIDFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxIDFields.ResumeLayout(False)
        Me.UiGroupBoxIDFields.PerformLayout()
        CType(Me._Page01FieldToShow, System.ComponentModel.ISupportInitialize).EndInit()
        Me._Page01FieldToShow.ResumeLayout(False)
        CType(Me._Step01ObjectSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me._Step01ObjectSelection.ResumeLayout(False)
        Me._Step01ObjectSelection.PerformLayout()
        CType(Me.__Page02, System.ComponentModel.ISupportInitialize).EndInit()
        Me.__Page02.ResumeLayout(False)
        CType(Me.UiGroupBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox5.ResumeLayout(False)
        CType(Me.UiGroupBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox10.ResumeLayout(False)
        CType(Me.UiGroupBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox7.ResumeLayout(False)
        CType(Me.UiGroupBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox9.ResumeLayout(False)
        Me.UiGroupBox9.PerformLayout()
        CType(Me.UiGroupBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox8.ResumeLayout(False)
        CType(Me.UiGroupBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox6.ResumeLayout(False)
        CType(Me.GridEXReassignOwners, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox3.ResumeLayout(False)
        CType(Me.UiTabMatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox4.ResumeLayout(False)
        CType(Me.__Page03, System.ComponentModel.ISupportInitialize).EndInit()
        Me.__Page03.ResumeLayout(False)
        CType(Me.GridEXResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.UiGroupBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox11.ResumeLayout(False)
        Me.UiGroupBox11.PerformLayout()
        CType(Me.UiGroupBox13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox13.ResumeLayout(False)
        Me.UiGroupBox13.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class

Partial Class LeadConverstionCtl
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LeadConverstionCtl))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Dim TreeViewFormatStyle1 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape1 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Me.UiGroupBoxNextPrev = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIGroupBoxRightControl = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonLoadScenario = New Janus.Windows.EditControls.UIButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.TextBoxShortScenarioDescription = New System.Windows.Forms.TextBox()
        Me.UiButtonClearScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSaveScenario = New Janus.Windows.EditControls.UIButton()
        Me.HelpIcon8 = New DemandTools.HelpIcon()
        Me.label_STD_ShortDescription = New System.Windows.Forms.Label()
        Me.UiButtonRunScenario = New Janus.Windows.EditControls.UIButton()
        Me.uIGroupBox3 = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIGroupBoxNextPrevBox = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonNext = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonPrev = New Janus.Windows.EditControls.UIButton()
        Me.__uIGroupBoxStep1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBoxContAcctWhere = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon15 = New DemandTools.HelpIcon()
        Me.uITabContactAccountCompare = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.WhereCondContacts = New DemandTools.WhereCond3()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiRadioButtonContactUseConditions = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonContactDoNotUse = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonContactUseAll = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage()
        Me.WhereCondAccounts = New DemandTools.WhereCond3()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiRadioButtonAccountUseConditions = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonAccountDoNotUse = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonAccountUseAll = New Janus.Windows.EditControls.UIRadioButton()
        Me.splSplitter2 = New System.Windows.Forms.Splitter()
        Me.uIGroupBoxLeadWhere = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon16 = New DemandTools.HelpIcon()
        Me.uITabSelectLeads = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage5 = New Janus.Windows.UI.Tab.UITabPage()
        Me.uIGroupBoxLeadWhereContainer = New Janus.Windows.EditControls.UIGroupBox()
        Me.whereCondLeads = New DemandTools.WhereCond3()
        Me.uIGroupBoxLeadWhereControl = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon14 = New DemandTools.HelpIcon()
        Me.UiRadioButtonLeadUseConditions = New Janus.Windows.EditControls.UIRadioButton()
        Me.uIRadioButtonLeadUseAll = New Janus.Windows.EditControls.UIRadioButton()
        Me.uIGroupBoxBulkControl = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiTabPage6 = New Janus.Windows.UI.Tab.UITabPage()
        Me.HelpIcon2 = New DemandTools.HelpIcon()
        Me.uICheckBoxLimitByCampaignStatus = New Janus.Windows.EditControls.UICheckBox()
        Me.uIComboBoxLeadCampaignStatus = New Janus.Windows.EditControls.UIComboBox()
        Me.selectCampaignComboLead = New DemandTools.SelectCampaignCombo()
        Me.lblLabelCampaignName = New System.Windows.Forms.Label()
        Me.UiTabPage7 = New Janus.Windows.UI.Tab.UITabPage()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.dataFileLoader2008FromFile = New ZenneNor.DataFileLoader2008()
        Me.uIGroupBoxFileFields = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon3 = New DemandTools.HelpIcon()
        Me.UiComboBoxMatchingField = New Janus.Windows.EditControls.UIComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.UiComboBoxLeadIDField = New Janus.Windows.EditControls.UIComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UiTabPage8 = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiGroupBox15 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon5 = New DemandTools.HelpIcon()
        Me.TextBoxDupeBlocker = New System.Windows.Forms.TextBox()
        Me.UiGroupBox16 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon4 = New DemandTools.HelpIcon()
        Me.uICheckBoxUseBulk = New Janus.Windows.EditControls.UICheckBox()
        Me.__uIGroupBoxStep4 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon11 = New DemandTools.HelpIcon()
        Me.gridEXLeadConvert = New Janus.Windows.GridEX.GridEX()
        Me.uIGroupBoxScreen4Control = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIButtonFindMatches = New Janus.Windows.EditControls.UIButton()
        Me.HelpIcon13 = New DemandTools.HelpIcon()
        Me.HelpIcon12 = New DemandTools.HelpIcon()
        Me.UiGroupBoxInformation = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIButtonAccountIdToLeadField = New Janus.Windows.EditControls.UIButton()
        Me.uIButtonReport = New Janus.Windows.EditControls.UIButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.uIGroupBoxStatus = New Janus.Windows.EditControls.UIGroupBox()
        Me.conversionStatus1 = New DemandTools.ConversionStatus()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UiGroupBoxExport = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonExportData = New Janus.Windows.EditControls.UIButton()
        Me.UiContextMenuExportGrid = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.CommandCheckAll = New Janus.Windows.UI.CommandBars.UICommand("CommandCheckAll")
        Me.CommandCheckNone = New Janus.Windows.UI.CommandBars.UICommand("CommandCheckNone")
        Me.CommandContactMatches = New Janus.Windows.UI.CommandBars.UICommand("CommandContactMatches")
        Me.CommandAccountMatches = New Janus.Windows.UI.CommandBars.UICommand("CommandAccountMatches")
        Me.CommandFinalMatches = New Janus.Windows.UI.CommandBars.UICommand("CommandFinalMatches")
        Me.CommandExportAll = New Janus.Windows.UI.CommandBars.UICommand("CommandExportAll")
        Me.CommandExportChecked = New Janus.Windows.UI.CommandBars.UICommand("CommandExportChecked")
        Me.CommandExportFormatted = New Janus.Windows.UI.CommandBars.UICommand("CommandExportFormatted")
        Me.UiContextMenuCheckMatches = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.CommandCheckAll4 = New Janus.Windows.UI.CommandBars.UICommand("CommandCheckAll")
        Me.CommandCheckNone4 = New Janus.Windows.UI.CommandBars.UICommand("CommandCheckNone")
        Me.CommandContactMatches4 = New Janus.Windows.UI.CommandBars.UICommand("CommandContactMatches")
        Me.CommandAccountMatches4 = New Janus.Windows.UI.CommandBars.UICommand("CommandAccountMatches")
        Me.CommandFinalMatches4 = New Janus.Windows.UI.CommandBars.UICommand("CommandFinalMatches")
        Me.UiContextMenuExportMatches = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.CommandExportAll3 = New Janus.Windows.UI.CommandBars.UICommand("CommandExportAll")
        Me.CommandExportChecked3 = New Janus.Windows.UI.CommandBars.UICommand("CommandExportChecked")
        Me.CommandExportFormatted3 = New Janus.Windows.UI.CommandBars.UICommand("CommandExportFormatted")
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.UiButtonCheckItems = New Janus.Windows.EditControls.UIButton()
        Me.CommandExportAll2 = New Janus.Windows.UI.CommandBars.UICommand("CommandExportAll")
        Me.CommandExportChecked2 = New Janus.Windows.UI.CommandBars.UICommand("CommandExportChecked")
        Me.CommandExportFormatted2 = New Janus.Windows.UI.CommandBars.UICommand("CommandExportFormatted")
        Me.pnlPanelSpacer = New System.Windows.Forms.Panel()
        Me.uIGroupBoxCheck = New Janus.Windows.EditControls.UIGroupBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.uIGroupBoxGridDisplay = New Janus.Windows.EditControls.UIGroupBox()
        Me.uICheckBoxFitGrid = New Janus.Windows.EditControls.UICheckBox()
        Me.uICheckBoxColourMatches = New Janus.Windows.EditControls.UICheckBox()
        Me.uICheckBoxColourUsers = New Janus.Windows.EditControls.UICheckBox()
        Me.UiButtonCollapseAll = New Janus.Windows.EditControls.UIButton()
        Me.uIButtonExpandAll = New Janus.Windows.EditControls.UIButton()
        Me.uICheckBoxRepeatHeaders = New Janus.Windows.EditControls.UICheckBox()
        Me.statusNewUILeadMain = New DemandTools.StatusNewUI()
        Me.StatusNewUIContacts = New DemandTools.StatusNewUI()
        Me.StatusNewUIAccounts = New DemandTools.StatusNewUI()
        Me.findGridEx1 = New DemandTools.FindGridEx()
        Me.CommandCheckAll3 = New Janus.Windows.UI.CommandBars.UICommand("CommandCheckAll")
        Me.CommandCheckNone3 = New Janus.Windows.UI.CommandBars.UICommand("CommandCheckNone")
        Me.CommandContactMatches3 = New Janus.Windows.UI.CommandBars.UICommand("CommandContactMatches")
        Me.CommandAccountMatches3 = New Janus.Windows.UI.CommandBars.UICommand("CommandAccountMatches")
        Me.CommandFinalMatches3 = New Janus.Windows.UI.CommandBars.UICommand("CommandFinalMatches")
        Me.CommandExportAll1 = New Janus.Windows.UI.CommandBars.UICommand("CommandExportAll")
        Me.CommandExportChecked1 = New Janus.Windows.UI.CommandBars.UICommand("CommandExportChecked")
        Me.CommandExportFormatted1 = New Janus.Windows.UI.CommandBars.UICommand("CommandExportFormatted")
        Me.CommandCheckAll1 = New Janus.Windows.UI.CommandBars.UICommand("CommandCheckAll")
        Me.CommandCheckNone1 = New Janus.Windows.UI.CommandBars.UICommand("CommandCheckNone")
        Me.CommandContactMatches1 = New Janus.Windows.UI.CommandBars.UICommand("CommandContactMatches")
        Me.CommandAccountMatches1 = New Janus.Windows.UI.CommandBars.UICommand("CommandAccountMatches")
        Me.CommandFinalMatches1 = New Janus.Windows.UI.CommandBars.UICommand("CommandFinalMatches")
        Me.__uIGroupBoxStep2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon7 = New DemandTools.HelpIcon()
        Me.HelpIcon6 = New DemandTools.HelpIcon()
        Me.uITabDisplayFields = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage3 = New Janus.Windows.UI.Tab.UITabPage()
        Me.fieldSelectionContacts = New DemandTools.FieldSelection()
        Me.UiTabPage4 = New Janus.Windows.UI.Tab.UITabPage()
        Me.fieldSelectionAccounts = New DemandTools.FieldSelection()
        Me.splSplitter1 = New System.Windows.Forms.Splitter()
        Me.uIGroupBoxLeadDisplayFields = New Janus.Windows.EditControls.UIGroupBox()
        Me.FieldSelectionLead = New DemandTools.FieldSelection()
        Me.__uIGroupBoxStep3 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiTabMatch = New Janus.Windows.UI.Tab.UITab()
        Me.UiGroupBox4 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon10 = New DemandTools.HelpIcon()
        Me.HelpIcon9 = New DemandTools.HelpIcon()
        Me.UiButtonReplaceListEdit = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonNickNameList = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonAddAccountMatch = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonAddContactMatch = New Janus.Windows.EditControls.UIButton()
        Me.SaveFileScenario = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileScenario = New System.Windows.Forms.OpenFileDialog()
        Me.tmrFindMatches = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRetrieveFields = New System.Windows.Forms.Timer(Me.components)
        Me.MasterMenu = New System.Windows.Forms.ContextMenu()
        Me.OpenFileDialogMissing = New System.Windows.Forms.OpenFileDialog()
        Me.SaveGrid = New System.Windows.Forms.SaveFileDialog()
        Me.TimerConvertLeads = New System.Windows.Forms.Timer(Me.components)
        Me.CommandCheckAll2 = New Janus.Windows.UI.CommandBars.UICommand("CommandCheckAll")
        Me.CommandCheckNone2 = New Janus.Windows.UI.CommandBars.UICommand("CommandCheckNone")
        Me.CommandContactMatches2 = New Janus.Windows.UI.CommandBars.UICommand("CommandContactMatches")
        Me.CommandAccountMatches2 = New Janus.Windows.UI.CommandBars.UICommand("CommandAccountMatches")
        Me.CommandFinalMatches2 = New Janus.Windows.UI.CommandBars.UICommand("CommandFinalMatches")
        Me.checkListBoxDT_DupeBlocker = New DemandTools.CheckListBoxDT_Tree()
        CType(Me.UiGroupBoxNextPrev, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxNextPrev.SuspendLayout()
        CType(Me.uIGroupBoxRightControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxRightControl.SuspendLayout()
        CType(Me.uIGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uIGroupBoxNextPrevBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxNextPrevBox.SuspendLayout()
        CType(Me.__uIGroupBoxStep1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.__uIGroupBoxStep1.SuspendLayout()
        CType(Me.UiGroupBoxContAcctWhere, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxContAcctWhere.SuspendLayout()
        CType(Me.uITabContactAccountCompare, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uITabContactAccountCompare.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.UiTabPage2.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.uIGroupBoxLeadWhere, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxLeadWhere.SuspendLayout()
        CType(Me.uITabSelectLeads, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uITabSelectLeads.SuspendLayout()
        Me.UiTabPage5.SuspendLayout()
        CType(Me.uIGroupBoxLeadWhereContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxLeadWhereContainer.SuspendLayout()
        CType(Me.uIGroupBoxLeadWhereControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxLeadWhereControl.SuspendLayout()
        CType(Me.uIGroupBoxBulkControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTabPage6.SuspendLayout()
        Me.UiTabPage7.SuspendLayout()
        CType(Me.uIGroupBoxFileFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxFileFields.SuspendLayout()
        Me.UiTabPage8.SuspendLayout()
        CType(Me.UiGroupBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox15.SuspendLayout()
        CType(Me.UiGroupBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox16.SuspendLayout()
        CType(Me.__uIGroupBoxStep4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.__uIGroupBoxStep4.SuspendLayout()
        CType(Me.gridEXLeadConvert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uIGroupBoxScreen4Control, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxScreen4Control.SuspendLayout()
        CType(Me.UiGroupBoxInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxInformation.SuspendLayout()
        CType(Me.uIGroupBoxStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxStatus.SuspendLayout()
        CType(Me.UiGroupBoxExport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxExport.SuspendLayout()
        CType(Me.UiContextMenuExportGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiContextMenuCheckMatches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiContextMenuExportMatches, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uIGroupBoxCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxCheck.SuspendLayout()
        CType(Me.uIGroupBoxGridDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxGridDisplay.SuspendLayout()
        CType(Me.__uIGroupBoxStep2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.__uIGroupBoxStep2.SuspendLayout()
        CType(Me.uITabDisplayFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uITabDisplayFields.SuspendLayout()
        Me.UiTabPage3.SuspendLayout()
        Me.UiTabPage4.SuspendLayout()
        CType(Me.uIGroupBoxLeadDisplayFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxLeadDisplayFields.SuspendLayout()
        CType(Me.__uIGroupBoxStep3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.__uIGroupBoxStep3.SuspendLayout()
        CType(Me.UiTabMatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox4.SuspendLayout()
        CType(Me.checkListBoxDT_DupeBlocker, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBoxNextPrev
        '
        Me.UiGroupBoxNextPrev.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.PanelGroup
        Me.UiGroupBoxNextPrev.Controls.Add(Me.uIGroupBoxRightControl)
        Me.UiGroupBoxNextPrev.Controls.Add(Me.uIGroupBox3)
        Me.UiGroupBoxNextPrev.Controls.Add(Me.uIGroupBoxNextPrevBox)
        Me.UiGroupBoxNextPrev.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxNextPrev.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxNextPrev.Location = New System.Drawing.Point(0, 1017)
        Me.UiGroupBoxNextPrev.Name = "UiGroupBoxNextPrev"
        Me.UiGroupBoxNextPrev.Size = New System.Drawing.Size(1433, 32)
        Me.UiGroupBoxNextPrev.TabIndex = 0
        Me.UiGroupBoxNextPrev.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxRightControl
        '
        Me.uIGroupBoxRightControl.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.PanelGroup
        Me.uIGroupBoxRightControl.Controls.Add(Me.UiButtonLoadScenario)
        Me.uIGroupBoxRightControl.Controls.Add(Me.TextBoxShortScenarioDescription)
        Me.uIGroupBoxRightControl.Controls.Add(Me.UiButtonClearScenario)
        Me.uIGroupBoxRightControl.Controls.Add(Me.UiButtonSaveScenario)
        Me.uIGroupBoxRightControl.Controls.Add(Me.HelpIcon8)
        Me.uIGroupBoxRightControl.Controls.Add(Me.label_STD_ShortDescription)
        Me.uIGroupBoxRightControl.Controls.Add(Me.UiButtonRunScenario)
        Me.uIGroupBoxRightControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxRightControl.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxRightControl.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxRightControl.Name = "uIGroupBoxRightControl"
        Me.uIGroupBoxRightControl.Size = New System.Drawing.Size(1015, 32)
        Me.uIGroupBoxRightControl.TabIndex = 42
        Me.uIGroupBoxRightControl.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonLoadScenario
        '
        Me.UiButtonLoadScenario.HighlightActiveButton = False
        Me.UiButtonLoadScenario.Icon = CType(resources.GetObject("UiButtonLoadScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonLoadScenario.Location = New System.Drawing.Point(3, 3)
        Me.UiButtonLoadScenario.Name = "UiButtonLoadScenario"
        Me.UiButtonLoadScenario.Size = New System.Drawing.Size(99, 22)
        Me.UiButtonLoadScenario.TabIndex = 4
        Me.UiButtonLoadScenario.Text = "Load Scenario"
        Me.UiButtonLoadScenario.VisualStyleManager = Me.VisualStyleManagerMain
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
        'TextBoxShortScenarioDescription
        '
        Me.TextBoxShortScenarioDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxShortScenarioDescription.Location = New System.Drawing.Point(570, 4)
        Me.TextBoxShortScenarioDescription.Name = "TextBoxShortScenarioDescription"
        Me.TextBoxShortScenarioDescription.Size = New System.Drawing.Size(430, 20)
        Me.TextBoxShortScenarioDescription.TabIndex = 33
        '
        'UiButtonClearScenario
        '
        Me.UiButtonClearScenario.HighlightActiveButton = False
        Me.UiButtonClearScenario.Icon = CType(resources.GetObject("UiButtonClearScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonClearScenario.Location = New System.Drawing.Point(321, 3)
        Me.UiButtonClearScenario.Name = "UiButtonClearScenario"
        Me.UiButtonClearScenario.Size = New System.Drawing.Size(99, 22)
        Me.UiButtonClearScenario.TabIndex = 3
        Me.UiButtonClearScenario.Text = "Clear Scenario"
        Me.UiButtonClearScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSaveScenario
        '
        Me.UiButtonSaveScenario.HighlightActiveButton = False
        Me.UiButtonSaveScenario.Icon = CType(resources.GetObject("UiButtonSaveScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonSaveScenario.Location = New System.Drawing.Point(216, 3)
        Me.UiButtonSaveScenario.Name = "UiButtonSaveScenario"
        Me.UiButtonSaveScenario.Size = New System.Drawing.Size(99, 22)
        Me.UiButtonSaveScenario.TabIndex = 2
        Me.UiButtonSaveScenario.Text = "Save Scenario"
        Me.UiButtonSaveScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon8
        '
        Me.HelpIcon8.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon8.IconHelpText = resources.GetString("HelpIcon8.IconHelpText")
        Me.HelpIcon8.IconIndex = 221
        Me.HelpIcon8.IconNumber = 0
        Me.HelpIcon8.Location = New System.Drawing.Point(426, 2)
        Me.HelpIcon8.Name = "HelpIcon8"
        Me.HelpIcon8.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon8.TabIndex = 40
        '
        'label_STD_ShortDescription
        '
        Me.label_STD_ShortDescription.AutoSize = True
        Me.label_STD_ShortDescription.BackColor = System.Drawing.Color.Transparent
        Me.label_STD_ShortDescription.Location = New System.Drawing.Point(456, 7)
        Me.label_STD_ShortDescription.Name = "label_STD_ShortDescription"
        Me.label_STD_ShortDescription.Size = New System.Drawing.Size(108, 13)
        Me.label_STD_ShortDescription.TabIndex = 32
        Me.label_STD_ShortDescription.Text = "Scenario Description:"
        '
        'UiButtonRunScenario
        '
        Me.UiButtonRunScenario.HighlightActiveButton = False
        Me.UiButtonRunScenario.Image = CType(resources.GetObject("UiButtonRunScenario.Image"), System.Drawing.Image)
        Me.UiButtonRunScenario.Location = New System.Drawing.Point(108, 2)
        Me.UiButtonRunScenario.Name = "UiButtonRunScenario"
        Me.UiButtonRunScenario.Size = New System.Drawing.Size(102, 23)
        Me.UiButtonRunScenario.TabIndex = 34
        Me.UiButtonRunScenario.Text = "Run Scenario"
        Me.UiButtonRunScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBox3
        '
        Me.uIGroupBox3.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.PanelGroup
        Me.uIGroupBox3.Dock = System.Windows.Forms.DockStyle.Right
        Me.uIGroupBox3.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBox3.Location = New System.Drawing.Point(1015, 0)
        Me.uIGroupBox3.Name = "uIGroupBox3"
        Me.uIGroupBox3.Size = New System.Drawing.Size(32, 32)
        Me.uIGroupBox3.TabIndex = 43
        Me.uIGroupBox3.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxNextPrevBox
        '
        Me.uIGroupBoxNextPrevBox.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.PanelGroup
        Me.uIGroupBoxNextPrevBox.Controls.Add(Me.UiButtonNext)
        Me.uIGroupBoxNextPrevBox.Controls.Add(Me.UiButtonPrev)
        Me.uIGroupBoxNextPrevBox.Dock = System.Windows.Forms.DockStyle.Right
        Me.uIGroupBoxNextPrevBox.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxNextPrevBox.Location = New System.Drawing.Point(1047, 0)
        Me.uIGroupBoxNextPrevBox.Name = "uIGroupBoxNextPrevBox"
        Me.uIGroupBoxNextPrevBox.Size = New System.Drawing.Size(386, 32)
        Me.uIGroupBoxNextPrevBox.TabIndex = 41
        Me.uIGroupBoxNextPrevBox.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonNext
        '
        Me.UiButtonNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonNext.HighlightActiveButton = False
        Me.UiButtonNext.Location = New System.Drawing.Point(198, 3)
        Me.UiButtonNext.Name = "UiButtonNext"
        Me.UiButtonNext.Size = New System.Drawing.Size(185, 23)
        Me.UiButtonNext.TabIndex = 5
        Me.UiButtonNext.Text = "Next"
        Me.UiButtonNext.UseCompatibleTextRendering = True
        Me.UiButtonNext.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonPrev
        '
        Me.UiButtonPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonPrev.HighlightActiveButton = False
        Me.UiButtonPrev.Location = New System.Drawing.Point(7, 3)
        Me.UiButtonPrev.Name = "UiButtonPrev"
        Me.UiButtonPrev.Size = New System.Drawing.Size(185, 23)
        Me.UiButtonPrev.TabIndex = 6
        Me.UiButtonPrev.Text = "Previous"
        Me.UiButtonPrev.UseCompatibleTextRendering = True
        Me.UiButtonPrev.VisualStyleManager = Me.VisualStyleManagerMain
        '
        '__uIGroupBoxStep1
        '
        Me.__uIGroupBoxStep1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.__uIGroupBoxStep1.Controls.Add(Me.UiGroupBoxContAcctWhere)
        Me.__uIGroupBoxStep1.Controls.Add(Me.splSplitter2)
        Me.__uIGroupBoxStep1.Controls.Add(Me.uIGroupBoxLeadWhere)
        Me.__uIGroupBoxStep1.Controls.Add(Me.uICheckBoxUseBulk)
        Me.__uIGroupBoxStep1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.__uIGroupBoxStep1.Location = New System.Drawing.Point(0, 0)
        Me.__uIGroupBoxStep1.Name = "__uIGroupBoxStep1"
        Me.__uIGroupBoxStep1.Size = New System.Drawing.Size(1433, 1017)
        Me.__uIGroupBoxStep1.TabIndex = 1
        Me.__uIGroupBoxStep1.Text = "Lead Conversion Step 1"
        Me.__uIGroupBoxStep1.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2007
        Me.__uIGroupBoxStep1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxContAcctWhere
        '
        Me.UiGroupBoxContAcctWhere.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBoxContAcctWhere.Controls.Add(Me.HelpIcon15)
        Me.UiGroupBoxContAcctWhere.Controls.Add(Me.uITabContactAccountCompare)
        Me.UiGroupBoxContAcctWhere.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxContAcctWhere.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBoxContAcctWhere.Icon = CType(resources.GetObject("UiGroupBoxContAcctWhere.Icon"), System.Drawing.Icon)
        Me.UiGroupBoxContAcctWhere.Location = New System.Drawing.Point(3, 421)
        Me.UiGroupBoxContAcctWhere.Name = "UiGroupBoxContAcctWhere"
        Me.UiGroupBoxContAcctWhere.Size = New System.Drawing.Size(1427, 593)
        Me.UiGroupBoxContAcctWhere.TabIndex = 0
        Me.UiGroupBoxContAcctWhere.Text = "Contacts or Accounts to compare"
        Me.UiGroupBoxContAcctWhere.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon15
        '
        Me.HelpIcon15.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon15.IconHelpText = resources.GetString("HelpIcon15.IconHelpText")
        Me.HelpIcon15.IconIndex = 199
        Me.HelpIcon15.IconNumber = 2
        Me.HelpIcon15.Location = New System.Drawing.Point(3, 18)
        Me.HelpIcon15.Name = "HelpIcon15"
        Me.HelpIcon15.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon15.TabIndex = 42
        '
        'uITabContactAccountCompare
        '
        Me.uITabContactAccountCompare.BackColor = System.Drawing.Color.Transparent
        Me.uITabContactAccountCompare.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uITabContactAccountCompare.Location = New System.Drawing.Point(0, 18)
        Me.uITabContactAccountCompare.Name = "uITabContactAccountCompare"
        Me.uITabContactAccountCompare.Size = New System.Drawing.Size(1427, 572)
        Me.uITabContactAccountCompare.TabIndex = 0
        Me.uITabContactAccountCompare.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage1, Me.UiTabPage2})
        Me.uITabContactAccountCompare.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Controls.Add(Me.WhereCondContacts)
        Me.UiTabPage1.Controls.Add(Me.UiGroupBox1)
        Me.UiTabPage1.Key = "contacts"
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(1425, 550)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Text = "Select Contacts to compare"
        '
        'WhereCondContacts
        '
        Me.WhereCondContacts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WhereCondContacts.Location = New System.Drawing.Point(0, 0)
        Me.WhereCondContacts.Name = "WhereCondContacts"
        Me.WhereCondContacts.Size = New System.Drawing.Size(1302, 550)
        Me.WhereCondContacts.TabIndex = 4
        Me.WhereCondContacts.wc_ExpertMode = False
        Me.WhereCondContacts.wc_Object = Nothing
        Me.WhereCondContacts.wc_ShowRelatedFields = True
        Me.WhereCondContacts.wc_WhereDataSet = Nothing
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBox1.Controls.Add(Me.UiRadioButtonContactUseConditions)
        Me.UiGroupBox1.Controls.Add(Me.UiRadioButtonContactDoNotUse)
        Me.UiGroupBox1.Controls.Add(Me.UiRadioButtonContactUseAll)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(1302, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(123, 550)
        Me.UiGroupBox1.TabIndex = 3
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonContactUseConditions
        '
        Me.UiRadioButtonContactUseConditions.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonContactUseConditions.Checked = True
        Me.UiRadioButtonContactUseConditions.Location = New System.Drawing.Point(6, 29)
        Me.UiRadioButtonContactUseConditions.Name = "UiRadioButtonContactUseConditions"
        Me.UiRadioButtonContactUseConditions.Size = New System.Drawing.Size(105, 20)
        Me.UiRadioButtonContactUseConditions.TabIndex = 0
        Me.UiRadioButtonContactUseConditions.TabStop = True
        Me.UiRadioButtonContactUseConditions.Text = "Use Conditions"
        Me.UiRadioButtonContactUseConditions.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonContactDoNotUse
        '
        Me.UiRadioButtonContactDoNotUse.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonContactDoNotUse.Location = New System.Drawing.Point(7, 55)
        Me.UiRadioButtonContactDoNotUse.Name = "UiRadioButtonContactDoNotUse"
        Me.UiRadioButtonContactDoNotUse.Size = New System.Drawing.Size(105, 20)
        Me.UiRadioButtonContactDoNotUse.TabIndex = 0
        Me.UiRadioButtonContactDoNotUse.Text = "Do Not Use"
        Me.UiRadioButtonContactDoNotUse.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonContactUseAll
        '
        Me.UiRadioButtonContactUseAll.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonContactUseAll.Location = New System.Drawing.Point(6, 3)
        Me.UiRadioButtonContactUseAll.Name = "UiRadioButtonContactUseAll"
        Me.UiRadioButtonContactUseAll.Size = New System.Drawing.Size(105, 20)
        Me.UiRadioButtonContactUseAll.TabIndex = 0
        Me.UiRadioButtonContactUseAll.Text = "Use All"
        Me.UiRadioButtonContactUseAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage2
        '
        Me.UiTabPage2.Controls.Add(Me.WhereCondAccounts)
        Me.UiTabPage2.Controls.Add(Me.UiGroupBox2)
        Me.UiTabPage2.Key = "accounts"
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(1210, 504)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Text = "Select Accounts to compare"
        '
        'WhereCondAccounts
        '
        Me.WhereCondAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WhereCondAccounts.Location = New System.Drawing.Point(0, 0)
        Me.WhereCondAccounts.Name = "WhereCondAccounts"
        Me.WhereCondAccounts.Size = New System.Drawing.Size(1087, 504)
        Me.WhereCondAccounts.TabIndex = 4
        Me.WhereCondAccounts.wc_ExpertMode = False
        Me.WhereCondAccounts.wc_Object = Nothing
        Me.WhereCondAccounts.wc_ShowRelatedFields = True
        Me.WhereCondAccounts.wc_WhereDataSet = Nothing
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBox2.Controls.Add(Me.UiRadioButtonAccountUseConditions)
        Me.UiGroupBox2.Controls.Add(Me.UiRadioButtonAccountDoNotUse)
        Me.UiGroupBox2.Controls.Add(Me.UiRadioButtonAccountUseAll)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Right
        Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox2.Location = New System.Drawing.Point(1087, 0)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(123, 504)
        Me.UiGroupBox2.TabIndex = 3
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonAccountUseConditions
        '
        Me.UiRadioButtonAccountUseConditions.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonAccountUseConditions.Checked = True
        Me.UiRadioButtonAccountUseConditions.Location = New System.Drawing.Point(6, 29)
        Me.UiRadioButtonAccountUseConditions.Name = "UiRadioButtonAccountUseConditions"
        Me.UiRadioButtonAccountUseConditions.Size = New System.Drawing.Size(105, 20)
        Me.UiRadioButtonAccountUseConditions.TabIndex = 1
        Me.UiRadioButtonAccountUseConditions.TabStop = True
        Me.UiRadioButtonAccountUseConditions.Text = "Use Conditions"
        Me.UiRadioButtonAccountUseConditions.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonAccountDoNotUse
        '
        Me.UiRadioButtonAccountDoNotUse.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonAccountDoNotUse.Location = New System.Drawing.Point(7, 55)
        Me.UiRadioButtonAccountDoNotUse.Name = "UiRadioButtonAccountDoNotUse"
        Me.UiRadioButtonAccountDoNotUse.Size = New System.Drawing.Size(105, 20)
        Me.UiRadioButtonAccountDoNotUse.TabIndex = 2
        Me.UiRadioButtonAccountDoNotUse.Text = "Do Not Use"
        Me.UiRadioButtonAccountDoNotUse.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonAccountUseAll
        '
        Me.UiRadioButtonAccountUseAll.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonAccountUseAll.Location = New System.Drawing.Point(6, 3)
        Me.UiRadioButtonAccountUseAll.Name = "UiRadioButtonAccountUseAll"
        Me.UiRadioButtonAccountUseAll.Size = New System.Drawing.Size(105, 20)
        Me.UiRadioButtonAccountUseAll.TabIndex = 3
        Me.UiRadioButtonAccountUseAll.Text = "Use All"
        Me.UiRadioButtonAccountUseAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'splSplitter2
        '
        Me.splSplitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.splSplitter2.Location = New System.Drawing.Point(3, 418)
        Me.splSplitter2.Name = "splSplitter2"
        Me.splSplitter2.Size = New System.Drawing.Size(1427, 3)
        Me.splSplitter2.TabIndex = 1
        Me.splSplitter2.TabStop = False
        '
        'uIGroupBoxLeadWhere
        '
        Me.uIGroupBoxLeadWhere.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.uIGroupBoxLeadWhere.Controls.Add(Me.HelpIcon16)
        Me.uIGroupBoxLeadWhere.Controls.Add(Me.uITabSelectLeads)
        Me.uIGroupBoxLeadWhere.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxLeadWhere.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.uIGroupBoxLeadWhere.Icon = CType(resources.GetObject("uIGroupBoxLeadWhere.Icon"), System.Drawing.Icon)
        Me.uIGroupBoxLeadWhere.Location = New System.Drawing.Point(3, 39)
        Me.uIGroupBoxLeadWhere.Name = "uIGroupBoxLeadWhere"
        Me.uIGroupBoxLeadWhere.Size = New System.Drawing.Size(1427, 379)
        Me.uIGroupBoxLeadWhere.TabIndex = 0
        Me.uIGroupBoxLeadWhere.Text = "Leads to compare"
        Me.uIGroupBoxLeadWhere.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon16
        '
        Me.HelpIcon16.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon16.IconHelpText = resources.GetString("HelpIcon16.IconHelpText")
        Me.HelpIcon16.IconIndex = 197
        Me.HelpIcon16.IconNumber = 1
        Me.HelpIcon16.Location = New System.Drawing.Point(3, 18)
        Me.HelpIcon16.Name = "HelpIcon16"
        Me.HelpIcon16.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon16.TabIndex = 43
        '
        'uITabSelectLeads
        '
        Me.uITabSelectLeads.BackColor = System.Drawing.Color.Transparent
        Me.uITabSelectLeads.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uITabSelectLeads.Location = New System.Drawing.Point(0, 18)
        Me.uITabSelectLeads.Name = "uITabSelectLeads"
        Me.uITabSelectLeads.Size = New System.Drawing.Size(1427, 358)
        Me.uITabSelectLeads.TabIndex = 2
        Me.uITabSelectLeads.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage5, Me.UiTabPage6, Me.UiTabPage7, Me.UiTabPage8})
        Me.uITabSelectLeads.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage5
        '
        Me.UiTabPage5.Controls.Add(Me.uIGroupBoxLeadWhereContainer)
        Me.UiTabPage5.Key = "where"
        Me.UiTabPage5.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage5.Name = "UiTabPage5"
        Me.UiTabPage5.Size = New System.Drawing.Size(1425, 336)
        Me.UiTabPage5.TabStop = True
        Me.UiTabPage5.Text = "Select Leads to compare"
        '
        'uIGroupBoxLeadWhereContainer
        '
        Me.uIGroupBoxLeadWhereContainer.Controls.Add(Me.whereCondLeads)
        Me.uIGroupBoxLeadWhereContainer.Controls.Add(Me.uIGroupBoxLeadWhereControl)
        Me.uIGroupBoxLeadWhereContainer.Controls.Add(Me.uIGroupBoxBulkControl)
        Me.uIGroupBoxLeadWhereContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxLeadWhereContainer.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxLeadWhereContainer.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxLeadWhereContainer.Name = "uIGroupBoxLeadWhereContainer"
        Me.uIGroupBoxLeadWhereContainer.Size = New System.Drawing.Size(1425, 336)
        Me.uIGroupBoxLeadWhereContainer.TabIndex = 1
        Me.uIGroupBoxLeadWhereContainer.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'whereCondLeads
        '
        Me.whereCondLeads.Dock = System.Windows.Forms.DockStyle.Fill
        Me.whereCondLeads.Location = New System.Drawing.Point(0, 26)
        Me.whereCondLeads.Name = "whereCondLeads"
        Me.whereCondLeads.Size = New System.Drawing.Size(1302, 310)
        Me.whereCondLeads.TabIndex = 3
        Me.whereCondLeads.wc_ExpertMode = False
        Me.whereCondLeads.wc_Object = Nothing
        Me.whereCondLeads.wc_ShowRelatedFields = True
        Me.whereCondLeads.wc_WhereDataSet = Nothing
        '
        'uIGroupBoxLeadWhereControl
        '
        Me.uIGroupBoxLeadWhereControl.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.uIGroupBoxLeadWhereControl.Controls.Add(Me.HelpIcon14)
        Me.uIGroupBoxLeadWhereControl.Controls.Add(Me.UiRadioButtonLeadUseConditions)
        Me.uIGroupBoxLeadWhereControl.Controls.Add(Me.uIRadioButtonLeadUseAll)
        Me.uIGroupBoxLeadWhereControl.Dock = System.Windows.Forms.DockStyle.Right
        Me.uIGroupBoxLeadWhereControl.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxLeadWhereControl.Location = New System.Drawing.Point(1302, 26)
        Me.uIGroupBoxLeadWhereControl.Name = "uIGroupBoxLeadWhereControl"
        Me.uIGroupBoxLeadWhereControl.Size = New System.Drawing.Size(123, 310)
        Me.uIGroupBoxLeadWhereControl.TabIndex = 1
        Me.uIGroupBoxLeadWhereControl.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon14
        '
        Me.HelpIcon14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon14.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon14.IconHelpText = resources.GetString("HelpIcon14.IconHelpText")
        Me.HelpIcon14.IconIndex = 198
        Me.HelpIcon14.IconNumber = 0
        Me.HelpIcon14.Location = New System.Drawing.Point(87, -1)
        Me.HelpIcon14.Name = "HelpIcon14"
        Me.HelpIcon14.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon14.TabIndex = 41
        '
        'UiRadioButtonLeadUseConditions
        '
        Me.UiRadioButtonLeadUseConditions.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonLeadUseConditions.Checked = True
        Me.UiRadioButtonLeadUseConditions.Location = New System.Drawing.Point(7, 29)
        Me.UiRadioButtonLeadUseConditions.Name = "UiRadioButtonLeadUseConditions"
        Me.UiRadioButtonLeadUseConditions.Size = New System.Drawing.Size(104, 20)
        Me.UiRadioButtonLeadUseConditions.TabIndex = 0
        Me.UiRadioButtonLeadUseConditions.TabStop = True
        Me.UiRadioButtonLeadUseConditions.Text = "Use Conditions"
        Me.UiRadioButtonLeadUseConditions.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIRadioButtonLeadUseAll
        '
        Me.uIRadioButtonLeadUseAll.BackColor = System.Drawing.Color.Transparent
        Me.uIRadioButtonLeadUseAll.Location = New System.Drawing.Point(7, 3)
        Me.uIRadioButtonLeadUseAll.Name = "uIRadioButtonLeadUseAll"
        Me.uIRadioButtonLeadUseAll.Size = New System.Drawing.Size(104, 20)
        Me.uIRadioButtonLeadUseAll.TabIndex = 0
        Me.uIRadioButtonLeadUseAll.Text = "Use All"
        Me.uIRadioButtonLeadUseAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxBulkControl
        '
        Me.uIGroupBoxBulkControl.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.uIGroupBoxBulkControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxBulkControl.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxBulkControl.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxBulkControl.Name = "uIGroupBoxBulkControl"
        Me.uIGroupBoxBulkControl.Size = New System.Drawing.Size(1425, 26)
        Me.uIGroupBoxBulkControl.TabIndex = 2
        Me.uIGroupBoxBulkControl.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage6
        '
        Me.UiTabPage6.Controls.Add(Me.HelpIcon2)
        Me.UiTabPage6.Controls.Add(Me.uICheckBoxLimitByCampaignStatus)
        Me.UiTabPage6.Controls.Add(Me.uIComboBoxLeadCampaignStatus)
        Me.UiTabPage6.Controls.Add(Me.selectCampaignComboLead)
        Me.UiTabPage6.Controls.Add(Me.lblLabelCampaignName)
        Me.UiTabPage6.Key = "campaign"
        Me.UiTabPage6.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage6.Name = "UiTabPage6"
        Me.UiTabPage6.Size = New System.Drawing.Size(1425, 336)
        Me.UiTabPage6.TabStop = True
        Me.UiTabPage6.Text = "Select by Campaign"
        '
        'HelpIcon2
        '
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 200
        Me.HelpIcon2.IconNumber = 0
        Me.HelpIcon2.Location = New System.Drawing.Point(227, 61)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 38
        '
        'uICheckBoxLimitByCampaignStatus
        '
        Me.uICheckBoxLimitByCampaignStatus.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBoxLimitByCampaignStatus.Location = New System.Drawing.Point(12, 62)
        Me.uICheckBoxLimitByCampaignStatus.Name = "uICheckBoxLimitByCampaignStatus"
        Me.uICheckBoxLimitByCampaignStatus.Size = New System.Drawing.Size(209, 23)
        Me.uICheckBoxLimitByCampaignStatus.TabIndex = 5
        Me.uICheckBoxLimitByCampaignStatus.Text = "Limit by Campaign Member Status"
        Me.uICheckBoxLimitByCampaignStatus.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIComboBoxLeadCampaignStatus
        '
        Me.uIComboBoxLeadCampaignStatus.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.uIComboBoxLeadCampaignStatus.Enabled = False
        Me.uIComboBoxLeadCampaignStatus.Location = New System.Drawing.Point(22, 91)
        Me.uIComboBoxLeadCampaignStatus.Name = "uIComboBoxLeadCampaignStatus"
        Me.uIComboBoxLeadCampaignStatus.Size = New System.Drawing.Size(161, 20)
        Me.uIComboBoxLeadCampaignStatus.TabIndex = 3
        Me.uIComboBoxLeadCampaignStatus.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'selectCampaignComboLead
        '
        Me.selectCampaignComboLead.Location = New System.Drawing.Point(18, 30)
        Me.selectCampaignComboLead.Margin = New System.Windows.Forms.Padding(4)
        Me.selectCampaignComboLead.Name = "selectCampaignComboLead"
        Me.selectCampaignComboLead.Size = New System.Drawing.Size(205, 20)
        Me.selectCampaignComboLead.TabIndex = 1
        '
        'lblLabelCampaignName
        '
        Me.lblLabelCampaignName.AutoSize = True
        Me.lblLabelCampaignName.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelCampaignName.Location = New System.Drawing.Point(12, 8)
        Me.lblLabelCampaignName.Name = "lblLabelCampaignName"
        Me.lblLabelCampaignName.Size = New System.Drawing.Size(88, 13)
        Me.lblLabelCampaignName.TabIndex = 2
        Me.lblLabelCampaignName.Text = "Campaign Name:"
        '
        'UiTabPage7
        '
        Me.UiTabPage7.Controls.Add(Me.HelpIcon1)
        Me.UiTabPage7.Controls.Add(Me.dataFileLoader2008FromFile)
        Me.UiTabPage7.Controls.Add(Me.uIGroupBoxFileFields)
        Me.UiTabPage7.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage7.Name = "UiTabPage7"
        Me.UiTabPage7.Size = New System.Drawing.Size(1425, 336)
        Me.UiTabPage7.TabStop = True
        Me.UiTabPage7.Tag = "file"
        Me.UiTabPage7.Text = "Select from file"
        '
        'HelpIcon1
        '
        Me.HelpIcon1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 201
        Me.HelpIcon1.IconNumber = 0
        Me.HelpIcon1.Location = New System.Drawing.Point(1290, 15)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 38
        '
        'dataFileLoader2008FromFile
        '
        Me.dataFileLoader2008FromFile.ConnectionString = ""
        Me.dataFileLoader2008FromFile.DataFileName = ""
        Me.dataFileLoader2008FromFile.DataFileNameFull = ""
        Me.dataFileLoader2008FromFile.DataImportDataSet = Nothing
        Me.dataFileLoader2008FromFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dataFileLoader2008FromFile.DontLoadData = False
        Me.dataFileLoader2008FromFile.Extension = ""
        Me.dataFileLoader2008FromFile.isDataLoaded = False
        Me.dataFileLoader2008FromFile.LoadError = False
        Me.dataFileLoader2008FromFile.LoadErrorMsg = Nothing
        Me.dataFileLoader2008FromFile.Location = New System.Drawing.Point(0, 0)
        Me.dataFileLoader2008FromFile.Name = "dataFileLoader2008FromFile"
        Me.dataFileLoader2008FromFile.ReadAsUtf8 = False
        Me.dataFileLoader2008FromFile.ShowPrompts = True
        Me.dataFileLoader2008FromFile.Size = New System.Drawing.Size(1425, 295)
        Me.dataFileLoader2008FromFile.TabIndex = 1
        Me.dataFileLoader2008FromFile.TablePrefix = ""
        Me.dataFileLoader2008FromFile.TableRowCount = 0
        '
        'uIGroupBoxFileFields
        '
        Me.uIGroupBoxFileFields.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.uIGroupBoxFileFields.Controls.Add(Me.HelpIcon3)
        Me.uIGroupBoxFileFields.Controls.Add(Me.UiComboBoxMatchingField)
        Me.uIGroupBoxFileFields.Controls.Add(Me.Label4)
        Me.uIGroupBoxFileFields.Controls.Add(Me.UiComboBoxLeadIDField)
        Me.uIGroupBoxFileFields.Controls.Add(Me.Label1)
        Me.uIGroupBoxFileFields.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.uIGroupBoxFileFields.Location = New System.Drawing.Point(0, 295)
        Me.uIGroupBoxFileFields.Name = "uIGroupBoxFileFields"
        Me.uIGroupBoxFileFields.Size = New System.Drawing.Size(1425, 41)
        Me.uIGroupBoxFileFields.TabIndex = 0
        Me.uIGroupBoxFileFields.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon3
        '
        Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
        Me.HelpIcon3.IconIndex = 202
        Me.HelpIcon3.IconNumber = 0
        Me.HelpIcon3.Location = New System.Drawing.Point(721, 11)
        Me.HelpIcon3.Name = "HelpIcon3"
        Me.HelpIcon3.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon3.TabIndex = 38
        '
        'UiComboBoxMatchingField
        '
        Me.UiComboBoxMatchingField.Location = New System.Drawing.Point(494, 13)
        Me.UiComboBoxMatchingField.Name = "UiComboBoxMatchingField"
        Me.UiComboBoxMatchingField.Size = New System.Drawing.Size(221, 20)
        Me.UiComboBoxMatchingField.TabIndex = 2
        Me.UiComboBoxMatchingField.Text = "Select Matching ID Field"
        Me.UiComboBoxMatchingField.UseCompatibleTextRendering = True
        Me.UiComboBoxMatchingField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(335, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(153, 23)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Optional Matching Id Field:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.UseCompatibleTextRendering = True
        '
        'UiComboBoxLeadIDField
        '
        Me.UiComboBoxLeadIDField.Location = New System.Drawing.Point(87, 13)
        Me.UiComboBoxLeadIDField.Name = "UiComboBoxLeadIDField"
        Me.UiComboBoxLeadIDField.Size = New System.Drawing.Size(221, 20)
        Me.UiComboBoxLeadIDField.TabIndex = 3
        Me.UiComboBoxLeadIDField.Text = "Select Lead ID Field"
        Me.UiComboBoxLeadIDField.UseCompatibleTextRendering = True
        Me.UiComboBoxLeadIDField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(6, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 23)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Lead Id Field: "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.UseCompatibleTextRendering = True
        '
        'UiTabPage8
        '
        Me.UiTabPage8.Controls.Add(Me.UiGroupBox15)
        Me.UiTabPage8.Controls.Add(Me.UiGroupBox16)
        Me.UiTabPage8.Key = "dupeblocker"
        Me.UiTabPage8.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage8.Name = "UiTabPage8"
        Me.UiTabPage8.Size = New System.Drawing.Size(1425, 336)
        Me.UiTabPage8.TabStop = True
        Me.UiTabPage8.Text = "Select from DupeBlocker"
        '
        'UiGroupBox15
        '
        Me.UiGroupBox15.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBox15.Controls.Add(Me.HelpIcon5)
        Me.UiGroupBox15.Controls.Add(Me.TextBoxDupeBlocker)
        Me.UiGroupBox15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox15.Location = New System.Drawing.Point(289, 0)
        Me.UiGroupBox15.Name = "UiGroupBox15"
        Me.UiGroupBox15.Size = New System.Drawing.Size(1136, 336)
        Me.UiGroupBox15.TabIndex = 5
        Me.UiGroupBox15.Text = "DupeBlocker Scenario Information"
        Me.UiGroupBox15.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon5
        '
        Me.HelpIcon5.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon5.IconHelpText = resources.GetString("HelpIcon5.IconHelpText")
        Me.HelpIcon5.IconIndex = 204
        Me.HelpIcon5.IconNumber = 0
        Me.HelpIcon5.Location = New System.Drawing.Point(177, 0)
        Me.HelpIcon5.Name = "HelpIcon5"
        Me.HelpIcon5.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon5.TabIndex = 38
        '
        'TextBoxDupeBlocker
        '
        Me.TextBoxDupeBlocker.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxDupeBlocker.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxDupeBlocker.Location = New System.Drawing.Point(3, 16)
        Me.TextBoxDupeBlocker.Multiline = True
        Me.TextBoxDupeBlocker.Name = "TextBoxDupeBlocker"
        Me.TextBoxDupeBlocker.ReadOnly = True
        Me.TextBoxDupeBlocker.Size = New System.Drawing.Size(1130, 317)
        Me.TextBoxDupeBlocker.TabIndex = 0
        '
        'UiGroupBox16
        '
        Me.UiGroupBox16.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBox16.Controls.Add(Me.checkListBoxDT_DupeBlocker)
        Me.UiGroupBox16.Controls.Add(Me.HelpIcon4)
        Me.UiGroupBox16.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBox16.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox16.Name = "UiGroupBox16"
        Me.UiGroupBox16.Size = New System.Drawing.Size(289, 336)
        Me.UiGroupBox16.TabIndex = 4
        Me.UiGroupBox16.Text = "Select DupeBlocker Scenario"
        Me.UiGroupBox16.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon4
        '
        Me.HelpIcon4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon4.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon4.IconHelpText = resources.GetString("HelpIcon4.IconHelpText")
        Me.HelpIcon4.IconIndex = 203
        Me.HelpIcon4.IconNumber = 0
        Me.HelpIcon4.Location = New System.Drawing.Point(259, 0)
        Me.HelpIcon4.Name = "HelpIcon4"
        Me.HelpIcon4.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon4.TabIndex = 38
        '
        'uICheckBoxUseBulk
        '
        Me.uICheckBoxUseBulk.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBoxUseBulk.Dock = System.Windows.Forms.DockStyle.Top
        Me.uICheckBoxUseBulk.Enabled = False
        Me.uICheckBoxUseBulk.Location = New System.Drawing.Point(3, 16)
        Me.uICheckBoxUseBulk.Name = "uICheckBoxUseBulk"
        Me.uICheckBoxUseBulk.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.uICheckBoxUseBulk.Size = New System.Drawing.Size(1427, 23)
        Me.uICheckBoxUseBulk.TabIndex = 0
        Me.uICheckBoxUseBulk.Text = "Use Bulk Data for Lead/Contact/Account Downloads"
        Me.uICheckBoxUseBulk.Visible = False
        Me.uICheckBoxUseBulk.VisualStyleManager = Me.VisualStyleManagerMain
        '
        '__uIGroupBoxStep4
        '
        Me.__uIGroupBoxStep4.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.__uIGroupBoxStep4.Controls.Add(Me.HelpIcon11)
        Me.__uIGroupBoxStep4.Controls.Add(Me.gridEXLeadConvert)
        Me.__uIGroupBoxStep4.Controls.Add(Me.uIGroupBoxScreen4Control)
        Me.__uIGroupBoxStep4.Controls.Add(Me.statusNewUILeadMain)
        Me.__uIGroupBoxStep4.Controls.Add(Me.StatusNewUIContacts)
        Me.__uIGroupBoxStep4.Controls.Add(Me.StatusNewUIAccounts)
        Me.__uIGroupBoxStep4.Controls.Add(Me.findGridEx1)
        Me.__uIGroupBoxStep4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.__uIGroupBoxStep4.Location = New System.Drawing.Point(0, 0)
        Me.__uIGroupBoxStep4.Name = "__uIGroupBoxStep4"
        Me.__uIGroupBoxStep4.Size = New System.Drawing.Size(1433, 1017)
        Me.__uIGroupBoxStep4.TabIndex = 1
        Me.__uIGroupBoxStep4.Text = "Lead Conversion Step 4"
        Me.__uIGroupBoxStep4.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon11
        '
        Me.HelpIcon11.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon11.IconHelpText = resources.GetString("HelpIcon11.IconHelpText")
        Me.HelpIcon11.IconIndex = 218
        Me.HelpIcon11.IconNumber = 6
        Me.HelpIcon11.Location = New System.Drawing.Point(128, 0)
        Me.HelpIcon11.Name = "HelpIcon11"
        Me.HelpIcon11.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon11.TabIndex = 40
        '
        'gridEXLeadConvert
        '
        Me.gridEXLeadConvert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridEXLeadConvert.Location = New System.Drawing.Point(3, 16)
        Me.gridEXLeadConvert.Name = "gridEXLeadConvert"
        Me.gridEXLeadConvert.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.gridEXLeadConvert.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        Me.gridEXLeadConvert.Size = New System.Drawing.Size(1427, 917)
        Me.gridEXLeadConvert.TabIndex = 2
        Me.gridEXLeadConvert.UseCompatibleTextRendering = True
        Me.gridEXLeadConvert.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.gridEXLeadConvert.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxScreen4Control
        '
        Me.uIGroupBoxScreen4Control.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.uIGroupBoxScreen4Control.Controls.Add(Me.uIButtonFindMatches)
        Me.uIGroupBoxScreen4Control.Controls.Add(Me.HelpIcon13)
        Me.uIGroupBoxScreen4Control.Controls.Add(Me.HelpIcon12)
        Me.uIGroupBoxScreen4Control.Controls.Add(Me.UiGroupBoxInformation)
        Me.uIGroupBoxScreen4Control.Controls.Add(Me.Panel2)
        Me.uIGroupBoxScreen4Control.Controls.Add(Me.uIGroupBoxStatus)
        Me.uIGroupBoxScreen4Control.Controls.Add(Me.Panel1)
        Me.uIGroupBoxScreen4Control.Controls.Add(Me.UiGroupBoxExport)
        Me.uIGroupBoxScreen4Control.Controls.Add(Me.pnlPanelSpacer)
        Me.uIGroupBoxScreen4Control.Controls.Add(Me.uIGroupBoxCheck)
        Me.uIGroupBoxScreen4Control.Controls.Add(Me.Panel3)
        Me.uIGroupBoxScreen4Control.Controls.Add(Me.uIGroupBoxGridDisplay)
        Me.uIGroupBoxScreen4Control.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.uIGroupBoxScreen4Control.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxScreen4Control.Location = New System.Drawing.Point(3, 933)
        Me.uIGroupBoxScreen4Control.Name = "uIGroupBoxScreen4Control"
        Me.uIGroupBoxScreen4Control.Size = New System.Drawing.Size(1427, 81)
        Me.uIGroupBoxScreen4Control.TabIndex = 1
        Me.uIGroupBoxScreen4Control.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonFindMatches
        '
        Me.uIButtonFindMatches.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonFindMatches.HighlightActiveButton = False
        Me.uIButtonFindMatches.Location = New System.Drawing.Point(1310, 6)
        Me.uIButtonFindMatches.Name = "uIButtonFindMatches"
        Me.uIButtonFindMatches.Size = New System.Drawing.Size(113, 23)
        Me.uIButtonFindMatches.TabIndex = 44
        Me.uIButtonFindMatches.Text = "Find Matches"
        Me.uIButtonFindMatches.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon13
        '
        Me.HelpIcon13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon13.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon13.IconHelpText = resources.GetString("HelpIcon13.IconHelpText")
        Me.HelpIcon13.IconIndex = 220
        Me.HelpIcon13.IconNumber = 8
        Me.HelpIcon13.Location = New System.Drawing.Point(1327, 57)
        Me.HelpIcon13.Name = "HelpIcon13"
        Me.HelpIcon13.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon13.TabIndex = 41
        '
        'HelpIcon12
        '
        Me.HelpIcon12.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon12.IconHelpText = resources.GetString("HelpIcon12.IconHelpText")
        Me.HelpIcon12.IconIndex = 219
        Me.HelpIcon12.IconNumber = 7
        Me.HelpIcon12.Location = New System.Drawing.Point(971, 29)
        Me.HelpIcon12.Name = "HelpIcon12"
        Me.HelpIcon12.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon12.TabIndex = 40
        '
        'UiGroupBoxInformation
        '
        Me.UiGroupBoxInformation.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBoxInformation.Controls.Add(Me.uIButtonAccountIdToLeadField)
        Me.UiGroupBoxInformation.Controls.Add(Me.uIButtonReport)
        Me.UiGroupBoxInformation.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBoxInformation.Location = New System.Drawing.Point(831, 0)
        Me.UiGroupBoxInformation.Name = "UiGroupBoxInformation"
        Me.UiGroupBoxInformation.Size = New System.Drawing.Size(139, 81)
        Me.UiGroupBoxInformation.TabIndex = 6
        Me.UiGroupBoxInformation.Text = "Information"
        Me.UiGroupBoxInformation.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonAccountIdToLeadField
        '
        Me.uIButtonAccountIdToLeadField.HighlightActiveButton = False
        Me.uIButtonAccountIdToLeadField.Location = New System.Drawing.Point(11, 49)
        Me.uIButtonAccountIdToLeadField.Name = "uIButtonAccountIdToLeadField"
        Me.uIButtonAccountIdToLeadField.Size = New System.Drawing.Size(118, 23)
        Me.uIButtonAccountIdToLeadField.TabIndex = 7
        Me.uIButtonAccountIdToLeadField.Text = "Populate AccountID"
        Me.uIButtonAccountIdToLeadField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonReport
        '
        Me.uIButtonReport.HighlightActiveButton = False
        Me.uIButtonReport.Location = New System.Drawing.Point(11, 20)
        Me.uIButtonReport.Name = "uIButtonReport"
        Me.uIButtonReport.Size = New System.Drawing.Size(118, 23)
        Me.uIButtonReport.TabIndex = 0
        Me.uIButtonReport.Text = "Found Match Report"
        Me.uIButtonReport.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(826, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(5, 81)
        Me.Panel2.TabIndex = 5
        '
        'uIGroupBoxStatus
        '
        Me.uIGroupBoxStatus.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.uIGroupBoxStatus.Controls.Add(Me.conversionStatus1)
        Me.uIGroupBoxStatus.Dock = System.Windows.Forms.DockStyle.Left
        Me.uIGroupBoxStatus.Location = New System.Drawing.Point(630, 0)
        Me.uIGroupBoxStatus.Name = "uIGroupBoxStatus"
        Me.uIGroupBoxStatus.Size = New System.Drawing.Size(196, 81)
        Me.uIGroupBoxStatus.TabIndex = 4
        Me.uIGroupBoxStatus.Text = "Conversion Status"
        Me.uIGroupBoxStatus.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'conversionStatus1
        '
        Me.conversionStatus1.BackColor = System.Drawing.Color.Transparent
        Me.conversionStatus1.Location = New System.Drawing.Point(6, 15)
        Me.conversionStatus1.Name = "conversionStatus1"
        Me.conversionStatus1.Size = New System.Drawing.Size(180, 56)
        Me.conversionStatus1.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(625, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(5, 81)
        Me.Panel1.TabIndex = 2
        '
        'UiGroupBoxExport
        '
        Me.UiGroupBoxExport.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBoxExport.Controls.Add(Me.UiButtonExportData)
        Me.UiGroupBoxExport.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBoxExport.Location = New System.Drawing.Point(446, 0)
        Me.UiGroupBoxExport.Name = "UiGroupBoxExport"
        Me.UiGroupBoxExport.Size = New System.Drawing.Size(179, 81)
        Me.UiGroupBoxExport.TabIndex = 0
        Me.UiGroupBoxExport.Text = "Export"
        Me.UiGroupBoxExport.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonExportData
        '
        Me.UiButtonExportData.AssociatedUICommand = "CommandExportAll"
        Me.UiButtonExportData.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.PushButtonWithSplitDropDown
        Me.UiCommandManager1.SetContextMenu(Me.UiButtonExportData, Me.UiContextMenuExportGrid)
        Me.UiButtonExportData.DropDownContextMenu = Me.UiContextMenuExportGrid
        Me.UiButtonExportData.HighlightActiveButton = False
        Me.UiButtonExportData.Location = New System.Drawing.Point(6, 16)
        Me.UiButtonExportData.Name = "UiButtonExportData"
        Me.UiButtonExportData.Size = New System.Drawing.Size(163, 23)
        Me.UiButtonExportData.TabIndex = 7
        Me.UiButtonExportData.Text = "All Matches"
        Me.UiButtonExportData.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiContextMenuExportGrid
        '
        Me.UiContextMenuExportGrid.CommandManager = Me.UiCommandManager1
        Me.UiContextMenuExportGrid.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.CommandExportAll2, Me.CommandExportChecked2, Me.CommandExportFormatted2})
        Me.UiContextMenuExportGrid.Key = "UiContextMenuExportGrid"
        Me.UiContextMenuExportGrid.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.UiContextMenuExportGrid.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.CommandCheckAll, Me.CommandCheckNone, Me.CommandContactMatches, Me.CommandAccountMatches, Me.CommandFinalMatches, Me.CommandExportAll, Me.CommandExportChecked, Me.CommandExportFormatted})
        Me.UiCommandManager1.ContainerControl = Me
        Me.UiCommandManager1.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.UiContextMenuCheckMatches, Me.UiContextMenuExportMatches, Me.UiContextMenuExportGrid})
        Me.UiCommandManager1.EditContextMenu.Key = ""
        Me.UiCommandManager1.Id = New System.Guid("b513730b-1967-41b6-adf6-3c375ddb3904")
        Me.UiCommandManager1.LeftRebar = Me.LeftRebar1
        Me.UiCommandManager1.RightRebar = Me.RightRebar1
        Me.UiCommandManager1.TopRebar = Me.TopRebar1
        Me.UiCommandManager1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'BottomRebar1
        '
        Me.BottomRebar1.CommandManager = Me.UiCommandManager1
        Me.BottomRebar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomRebar1.Location = New System.Drawing.Point(0, 0)
        Me.BottomRebar1.Name = "BottomRebar1"
        Me.BottomRebar1.Size = New System.Drawing.Size(0, 0)
        '
        'CommandCheckAll
        '
        Me.CommandCheckAll.Key = "CommandCheckAll"
        Me.CommandCheckAll.Name = "CommandCheckAll"
        Me.CommandCheckAll.Text = "All"
        '
        'CommandCheckNone
        '
        Me.CommandCheckNone.Key = "CommandCheckNone"
        Me.CommandCheckNone.Name = "CommandCheckNone"
        Me.CommandCheckNone.Text = "None"
        '
        'CommandContactMatches
        '
        Me.CommandContactMatches.Key = "CommandContactMatches"
        Me.CommandContactMatches.Name = "CommandContactMatches"
        Me.CommandContactMatches.Text = "Contact Matches"
        '
        'CommandAccountMatches
        '
        Me.CommandAccountMatches.Key = "CommandAccountMatches"
        Me.CommandAccountMatches.Name = "CommandAccountMatches"
        Me.CommandAccountMatches.Text = "Account Matches"
        '
        'CommandFinalMatches
        '
        Me.CommandFinalMatches.Key = "CommandFinalMatches"
        Me.CommandFinalMatches.Name = "CommandFinalMatches"
        Me.CommandFinalMatches.Text = "Final Matches"
        '
        'CommandExportAll
        '
        Me.CommandExportAll.Key = "CommandExportAll"
        Me.CommandExportAll.Name = "CommandExportAll"
        Me.CommandExportAll.Text = "All Matches"
        '
        'CommandExportChecked
        '
        Me.CommandExportChecked.Key = "CommandExportChecked"
        Me.CommandExportChecked.Name = "CommandExportChecked"
        Me.CommandExportChecked.Text = "Checked Matches"
        '
        'CommandExportFormatted
        '
        Me.CommandExportFormatted.Key = "CommandExportFormatted"
        Me.CommandExportFormatted.Name = "CommandExportFormatted"
        Me.CommandExportFormatted.Text = "Formatted"
        '
        'UiContextMenuCheckMatches
        '
        Me.UiContextMenuCheckMatches.CommandManager = Me.UiCommandManager1
        Me.UiContextMenuCheckMatches.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.CommandCheckAll4, Me.CommandCheckNone4, Me.CommandContactMatches4, Me.CommandAccountMatches4, Me.CommandFinalMatches4})
        Me.UiContextMenuCheckMatches.Key = "UiContextMenuCheckMatches"
        Me.UiContextMenuCheckMatches.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.UiContextMenuCheckMatches.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'CommandCheckAll4
        '
        Me.CommandCheckAll4.Key = "CommandCheckAll"
        Me.CommandCheckAll4.Name = "CommandCheckAll4"
        '
        'CommandCheckNone4
        '
        Me.CommandCheckNone4.Key = "CommandCheckNone"
        Me.CommandCheckNone4.Name = "CommandCheckNone4"
        '
        'CommandContactMatches4
        '
        Me.CommandContactMatches4.Key = "CommandContactMatches"
        Me.CommandContactMatches4.Name = "CommandContactMatches4"
        '
        'CommandAccountMatches4
        '
        Me.CommandAccountMatches4.Key = "CommandAccountMatches"
        Me.CommandAccountMatches4.Name = "CommandAccountMatches4"
        '
        'CommandFinalMatches4
        '
        Me.CommandFinalMatches4.Key = "CommandFinalMatches"
        Me.CommandFinalMatches4.Name = "CommandFinalMatches4"
        '
        'UiContextMenuExportMatches
        '
        Me.UiContextMenuExportMatches.CommandManager = Me.UiCommandManager1
        Me.UiContextMenuExportMatches.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.CommandExportAll3, Me.CommandExportChecked3, Me.CommandExportFormatted3})
        Me.UiContextMenuExportMatches.Key = "UiContextMenuExportMatches"
        Me.UiContextMenuExportMatches.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.UiContextMenuExportMatches.VisualStyle = Janus.Windows.UI.VisualStyle.VS2005
        '
        'CommandExportAll3
        '
        Me.CommandExportAll3.Key = "CommandExportAll"
        Me.CommandExportAll3.Name = "CommandExportAll3"
        '
        'CommandExportChecked3
        '
        Me.CommandExportChecked3.Key = "CommandExportChecked"
        Me.CommandExportChecked3.Name = "CommandExportChecked3"
        '
        'CommandExportFormatted3
        '
        Me.CommandExportFormatted3.Key = "CommandExportFormatted"
        Me.CommandExportFormatted3.Name = "CommandExportFormatted3"
        '
        'LeftRebar1
        '
        Me.LeftRebar1.CommandManager = Me.UiCommandManager1
        Me.LeftRebar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftRebar1.Location = New System.Drawing.Point(0, 0)
        Me.LeftRebar1.Name = "LeftRebar1"
        Me.LeftRebar1.Size = New System.Drawing.Size(0, 0)
        '
        'RightRebar1
        '
        Me.RightRebar1.CommandManager = Me.UiCommandManager1
        Me.RightRebar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightRebar1.Location = New System.Drawing.Point(0, 0)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.Size = New System.Drawing.Size(0, 0)
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandManager = Me.UiCommandManager1
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(1433, 0)
        '
        'UiButtonCheckItems
        '
        Me.UiButtonCheckItems.AssociatedUICommand = "CommandCheckAll"
        Me.UiButtonCheckItems.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.PushButtonWithSplitDropDown
        Me.UiCommandManager1.SetContextMenu(Me.UiButtonCheckItems, Me.UiContextMenuCheckMatches)
        Me.UiButtonCheckItems.DropDownContextMenu = Me.UiContextMenuCheckMatches
        Me.UiButtonCheckItems.HighlightActiveButton = False
        Me.UiButtonCheckItems.Location = New System.Drawing.Point(6, 16)
        Me.UiButtonCheckItems.Name = "UiButtonCheckItems"
        Me.UiButtonCheckItems.Size = New System.Drawing.Size(127, 23)
        Me.UiButtonCheckItems.TabIndex = 6
        Me.UiButtonCheckItems.Text = "All"
        Me.UiButtonCheckItems.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'CommandExportAll2
        '
        Me.CommandExportAll2.Key = "CommandExportAll"
        Me.CommandExportAll2.Name = "CommandExportAll2"
        '
        'CommandExportChecked2
        '
        Me.CommandExportChecked2.Key = "CommandExportChecked"
        Me.CommandExportChecked2.Name = "CommandExportChecked2"
        '
        'CommandExportFormatted2
        '
        Me.CommandExportFormatted2.Key = "CommandExportFormatted"
        Me.CommandExportFormatted2.Name = "CommandExportFormatted2"
        '
        'pnlPanelSpacer
        '
        Me.pnlPanelSpacer.BackColor = System.Drawing.Color.Transparent
        Me.pnlPanelSpacer.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlPanelSpacer.Location = New System.Drawing.Point(441, 0)
        Me.pnlPanelSpacer.Name = "pnlPanelSpacer"
        Me.pnlPanelSpacer.Size = New System.Drawing.Size(5, 81)
        Me.pnlPanelSpacer.TabIndex = 1
        '
        'uIGroupBoxCheck
        '
        Me.uIGroupBoxCheck.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.uIGroupBoxCheck.Controls.Add(Me.UiButtonCheckItems)
        Me.uIGroupBoxCheck.Dock = System.Windows.Forms.DockStyle.Left
        Me.uIGroupBoxCheck.Location = New System.Drawing.Point(300, 0)
        Me.uIGroupBoxCheck.Name = "uIGroupBoxCheck"
        Me.uIGroupBoxCheck.Size = New System.Drawing.Size(141, 81)
        Me.uIGroupBoxCheck.TabIndex = 43
        Me.uIGroupBoxCheck.Text = "Check Leads"
        Me.uIGroupBoxCheck.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(295, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(5, 81)
        Me.Panel3.TabIndex = 42
        '
        'uIGroupBoxGridDisplay
        '
        Me.uIGroupBoxGridDisplay.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.uIGroupBoxGridDisplay.Controls.Add(Me.uICheckBoxFitGrid)
        Me.uIGroupBoxGridDisplay.Controls.Add(Me.uICheckBoxColourMatches)
        Me.uIGroupBoxGridDisplay.Controls.Add(Me.uICheckBoxColourUsers)
        Me.uIGroupBoxGridDisplay.Controls.Add(Me.UiButtonCollapseAll)
        Me.uIGroupBoxGridDisplay.Controls.Add(Me.uIButtonExpandAll)
        Me.uIGroupBoxGridDisplay.Controls.Add(Me.uICheckBoxRepeatHeaders)
        Me.uIGroupBoxGridDisplay.Dock = System.Windows.Forms.DockStyle.Left
        Me.uIGroupBoxGridDisplay.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxGridDisplay.Name = "uIGroupBoxGridDisplay"
        Me.uIGroupBoxGridDisplay.Size = New System.Drawing.Size(295, 81)
        Me.uIGroupBoxGridDisplay.TabIndex = 0
        Me.uIGroupBoxGridDisplay.Text = "Grid Display"
        Me.uIGroupBoxGridDisplay.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uICheckBoxFitGrid
        '
        Me.uICheckBoxFitGrid.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBoxFitGrid.Location = New System.Drawing.Point(88, 39)
        Me.uICheckBoxFitGrid.Name = "uICheckBoxFitGrid"
        Me.uICheckBoxFitGrid.Size = New System.Drawing.Size(60, 14)
        Me.uICheckBoxFitGrid.TabIndex = 6
        Me.uICheckBoxFitGrid.Text = "Fit Grid"
        Me.uICheckBoxFitGrid.UseCompatibleTextRendering = True
        Me.uICheckBoxFitGrid.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uICheckBoxColourMatches
        '
        Me.uICheckBoxColourMatches.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBoxColourMatches.Checked = True
        Me.uICheckBoxColourMatches.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uICheckBoxColourMatches.Location = New System.Drawing.Point(199, 36)
        Me.uICheckBoxColourMatches.Name = "uICheckBoxColourMatches"
        Me.uICheckBoxColourMatches.Size = New System.Drawing.Size(96, 19)
        Me.uICheckBoxColourMatches.TabIndex = 5
        Me.uICheckBoxColourMatches.Text = "Color Matches"
        Me.uICheckBoxColourMatches.UseCompatibleTextRendering = True
        Me.uICheckBoxColourMatches.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uICheckBoxColourUsers
        '
        Me.uICheckBoxColourUsers.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBoxColourUsers.Checked = True
        Me.uICheckBoxColourUsers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uICheckBoxColourUsers.Location = New System.Drawing.Point(199, 17)
        Me.uICheckBoxColourUsers.Name = "uICheckBoxColourUsers"
        Me.uICheckBoxColourUsers.Size = New System.Drawing.Size(96, 19)
        Me.uICheckBoxColourUsers.TabIndex = 4
        Me.uICheckBoxColourUsers.Text = "Color Owners"
        Me.uICheckBoxColourUsers.UseCompatibleTextRendering = True
        Me.uICheckBoxColourUsers.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCollapseAll
        '
        Me.UiButtonCollapseAll.HighlightActiveButton = False
        Me.UiButtonCollapseAll.Location = New System.Drawing.Point(7, 48)
        Me.UiButtonCollapseAll.Name = "UiButtonCollapseAll"
        Me.UiButtonCollapseAll.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCollapseAll.TabIndex = 3
        Me.UiButtonCollapseAll.Text = "Collapse All"
        Me.UiButtonCollapseAll.UseCompatibleTextRendering = True
        Me.UiButtonCollapseAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonExpandAll
        '
        Me.uIButtonExpandAll.HighlightActiveButton = False
        Me.uIButtonExpandAll.Location = New System.Drawing.Point(7, 19)
        Me.uIButtonExpandAll.Name = "uIButtonExpandAll"
        Me.uIButtonExpandAll.Size = New System.Drawing.Size(75, 23)
        Me.uIButtonExpandAll.TabIndex = 3
        Me.uIButtonExpandAll.Text = "Expand All"
        Me.uIButtonExpandAll.UseCompatibleTextRendering = True
        Me.uIButtonExpandAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uICheckBoxRepeatHeaders
        '
        Me.uICheckBoxRepeatHeaders.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBoxRepeatHeaders.Location = New System.Drawing.Point(88, 20)
        Me.uICheckBoxRepeatHeaders.Name = "uICheckBoxRepeatHeaders"
        Me.uICheckBoxRepeatHeaders.Size = New System.Drawing.Size(105, 14)
        Me.uICheckBoxRepeatHeaders.TabIndex = 2
        Me.uICheckBoxRepeatHeaders.Text = "Repeat Headers"
        Me.uICheckBoxRepeatHeaders.UseCompatibleTextRendering = True
        Me.uICheckBoxRepeatHeaders.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'statusNewUILeadMain
        '
        Me.statusNewUILeadMain.BackColor = System.Drawing.SystemColors.Control
        Me.statusNewUILeadMain.IsCancelled = False
        Me.statusNewUILeadMain.Location = New System.Drawing.Point(9, 19)
        Me.statusNewUILeadMain.LowerLeftText = ""
        Me.statusNewUILeadMain.Name = "statusNewUILeadMain"
        Me.statusNewUILeadMain.NumRecordsText = "Total number of records read:"
        Me.statusNewUILeadMain.ShowLowerLeftText = False
        Me.statusNewUILeadMain.Size = New System.Drawing.Size(455, 229)
        Me.statusNewUILeadMain.Stat_currentValue = 0
        Me.statusNewUILeadMain.Stat_max = 100
        Me.statusNewUILeadMain.Stat_min = 0
        Me.statusNewUILeadMain.Stat_Status = ""
        Me.statusNewUILeadMain.Stat_totalTime = "0:00"
        Me.statusNewUILeadMain.StatusTitle = "Status"
        Me.statusNewUILeadMain.TabIndex = 0
        '
        'StatusNewUIContacts
        '
        Me.StatusNewUIContacts.BackColor = System.Drawing.SystemColors.Control
        Me.StatusNewUIContacts.IsCancelled = False
        Me.StatusNewUIContacts.Location = New System.Drawing.Point(470, 19)
        Me.StatusNewUIContacts.LowerLeftText = ""
        Me.StatusNewUIContacts.Name = "StatusNewUIContacts"
        Me.StatusNewUIContacts.NumRecordsText = "Total number of records read:"
        Me.StatusNewUIContacts.ShowLowerLeftText = False
        Me.StatusNewUIContacts.Size = New System.Drawing.Size(455, 229)
        Me.StatusNewUIContacts.Stat_currentValue = 0
        Me.StatusNewUIContacts.Stat_max = 100
        Me.StatusNewUIContacts.Stat_min = 0
        Me.StatusNewUIContacts.Stat_Status = ""
        Me.StatusNewUIContacts.Stat_totalTime = "0:00"
        Me.StatusNewUIContacts.StatusTitle = "Status"
        Me.StatusNewUIContacts.TabIndex = 0
        '
        'StatusNewUIAccounts
        '
        Me.StatusNewUIAccounts.BackColor = System.Drawing.SystemColors.Control
        Me.StatusNewUIAccounts.IsCancelled = False
        Me.StatusNewUIAccounts.Location = New System.Drawing.Point(9, 254)
        Me.StatusNewUIAccounts.LowerLeftText = ""
        Me.StatusNewUIAccounts.Name = "StatusNewUIAccounts"
        Me.StatusNewUIAccounts.NumRecordsText = "Total number of records read:"
        Me.StatusNewUIAccounts.ShowLowerLeftText = False
        Me.StatusNewUIAccounts.Size = New System.Drawing.Size(455, 229)
        Me.StatusNewUIAccounts.Stat_currentValue = 0
        Me.StatusNewUIAccounts.Stat_max = 100
        Me.StatusNewUIAccounts.Stat_min = 0
        Me.StatusNewUIAccounts.Stat_Status = ""
        Me.StatusNewUIAccounts.Stat_totalTime = "0:00"
        Me.StatusNewUIAccounts.StatusTitle = "Status"
        Me.StatusNewUIAccounts.TabIndex = 0
        '
        'findGridEx1
        '
        Me.findGridEx1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.findGridEx1.Location = New System.Drawing.Point(897, 180)
        Me.findGridEx1.Name = "findGridEx1"
        Me.findGridEx1.Size = New System.Drawing.Size(262, 45)
        Me.findGridEx1.SurpressColumnHeaderClickEvent = False
        Me.findGridEx1.TabIndex = 3
        Me.findGridEx1.Visible = False
        '
        'CommandCheckAll3
        '
        Me.CommandCheckAll3.Key = "CommandCheckAll"
        Me.CommandCheckAll3.Name = "CommandCheckAll3"
        '
        'CommandCheckNone3
        '
        Me.CommandCheckNone3.Key = "CommandCheckNone"
        Me.CommandCheckNone3.Name = "CommandCheckNone3"
        '
        'CommandContactMatches3
        '
        Me.CommandContactMatches3.Key = "CommandContactMatches"
        Me.CommandContactMatches3.Name = "CommandContactMatches3"
        '
        'CommandAccountMatches3
        '
        Me.CommandAccountMatches3.Key = "CommandAccountMatches"
        Me.CommandAccountMatches3.Name = "CommandAccountMatches3"
        '
        'CommandFinalMatches3
        '
        Me.CommandFinalMatches3.Key = "CommandFinalMatches"
        Me.CommandFinalMatches3.Name = "CommandFinalMatches3"
        '
        'CommandExportAll1
        '
        Me.CommandExportAll1.Key = "CommandExportAll"
        Me.CommandExportAll1.Name = "CommandExportAll1"
        '
        'CommandExportChecked1
        '
        Me.CommandExportChecked1.Key = "CommandExportChecked"
        Me.CommandExportChecked1.Name = "CommandExportChecked1"
        '
        'CommandExportFormatted1
        '
        Me.CommandExportFormatted1.Key = "CommandExportFormatted"
        Me.CommandExportFormatted1.Name = "CommandExportFormatted1"
        '
        'CommandCheckAll1
        '
        Me.CommandCheckAll1.Key = "CommandCheckAll"
        Me.CommandCheckAll1.Name = "CommandCheckAll1"
        '
        'CommandCheckNone1
        '
        Me.CommandCheckNone1.Key = "CommandCheckNone"
        Me.CommandCheckNone1.Name = "CommandCheckNone1"
        '
        'CommandContactMatches1
        '
        Me.CommandContactMatches1.Key = "CommandContactMatches"
        Me.CommandContactMatches1.Name = "CommandContactMatches1"
        '
        'CommandAccountMatches1
        '
        Me.CommandAccountMatches1.Key = "CommandAccountMatches"
        Me.CommandAccountMatches1.Name = "CommandAccountMatches1"
        '
        'CommandFinalMatches1
        '
        Me.CommandFinalMatches1.Key = "CommandFinalMatches"
        Me.CommandFinalMatches1.Name = "CommandFinalMatches1"
        '
        '__uIGroupBoxStep2
        '
        Me.__uIGroupBoxStep2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.__uIGroupBoxStep2.Controls.Add(Me.HelpIcon7)
        Me.__uIGroupBoxStep2.Controls.Add(Me.HelpIcon6)
        Me.__uIGroupBoxStep2.Controls.Add(Me.uITabDisplayFields)
        Me.__uIGroupBoxStep2.Controls.Add(Me.splSplitter1)
        Me.__uIGroupBoxStep2.Controls.Add(Me.uIGroupBoxLeadDisplayFields)
        Me.__uIGroupBoxStep2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.__uIGroupBoxStep2.Location = New System.Drawing.Point(0, 0)
        Me.__uIGroupBoxStep2.Name = "__uIGroupBoxStep2"
        Me.__uIGroupBoxStep2.Size = New System.Drawing.Size(1433, 1017)
        Me.__uIGroupBoxStep2.TabIndex = 1
        Me.__uIGroupBoxStep2.Text = "Lead Conversion Step 2"
        Me.__uIGroupBoxStep2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon7
        '
        Me.HelpIcon7.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon7.IconHelpText = resources.GetString("HelpIcon7.IconHelpText")
        Me.HelpIcon7.IconIndex = 206
        Me.HelpIcon7.IconNumber = 4
        Me.HelpIcon7.Location = New System.Drawing.Point(0, 373)
        Me.HelpIcon7.Name = "HelpIcon7"
        Me.HelpIcon7.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon7.TabIndex = 39
        '
        'HelpIcon6
        '
        Me.HelpIcon6.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon6.IconHelpText = resources.GetString("HelpIcon6.IconHelpText")
        Me.HelpIcon6.IconIndex = 205
        Me.HelpIcon6.IconNumber = 3
        Me.HelpIcon6.Location = New System.Drawing.Point(128, 9)
        Me.HelpIcon6.Name = "HelpIcon6"
        Me.HelpIcon6.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon6.TabIndex = 38
        '
        'uITabDisplayFields
        '
        Me.uITabDisplayFields.BackColor = System.Drawing.Color.Transparent
        Me.uITabDisplayFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uITabDisplayFields.Location = New System.Drawing.Point(3, 373)
        Me.uITabDisplayFields.Name = "uITabDisplayFields"
        Me.uITabDisplayFields.Size = New System.Drawing.Size(1427, 641)
        Me.uITabDisplayFields.TabIndex = 4
        Me.uITabDisplayFields.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage3, Me.UiTabPage4})
        Me.uITabDisplayFields.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage3
        '
        Me.UiTabPage3.Controls.Add(Me.fieldSelectionContacts)
        Me.UiTabPage3.Key = "contacts"
        Me.UiTabPage3.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage3.Name = "UiTabPage3"
        Me.UiTabPage3.Size = New System.Drawing.Size(1425, 619)
        Me.UiTabPage3.TabStop = True
        Me.UiTabPage3.Text = "Contact Display Fields"
        '
        'fieldSelectionContacts
        '
        Me.fieldSelectionContacts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fieldSelectionContacts.FieldObject = Nothing
        Me.fieldSelectionContacts.HideFieldName = False
        Me.fieldSelectionContacts.Location = New System.Drawing.Point(0, 0)
        Me.fieldSelectionContacts.Name = "fieldSelectionContacts"
        Me.fieldSelectionContacts.ShowRelationships = True
        Me.fieldSelectionContacts.Size = New System.Drawing.Size(1425, 619)
        Me.fieldSelectionContacts.TabIndex = 0
        '
        'UiTabPage4
        '
        Me.UiTabPage4.Controls.Add(Me.fieldSelectionAccounts)
        Me.UiTabPage4.Key = "accounts"
        Me.UiTabPage4.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage4.Name = "UiTabPage4"
        Me.UiTabPage4.Size = New System.Drawing.Size(956, 312)
        Me.UiTabPage4.TabStop = True
        Me.UiTabPage4.Text = "Account Display Fields"
        '
        'fieldSelectionAccounts
        '
        Me.fieldSelectionAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fieldSelectionAccounts.FieldObject = Nothing
        Me.fieldSelectionAccounts.HideFieldName = False
        Me.fieldSelectionAccounts.Location = New System.Drawing.Point(0, 0)
        Me.fieldSelectionAccounts.Name = "fieldSelectionAccounts"
        Me.fieldSelectionAccounts.ShowRelationships = True
        Me.fieldSelectionAccounts.Size = New System.Drawing.Size(956, 312)
        Me.fieldSelectionAccounts.TabIndex = 0
        '
        'splSplitter1
        '
        Me.splSplitter1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.splSplitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.splSplitter1.Location = New System.Drawing.Point(3, 370)
        Me.splSplitter1.Name = "splSplitter1"
        Me.splSplitter1.Size = New System.Drawing.Size(1427, 3)
        Me.splSplitter1.TabIndex = 3
        Me.splSplitter1.TabStop = False
        '
        'uIGroupBoxLeadDisplayFields
        '
        Me.uIGroupBoxLeadDisplayFields.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.uIGroupBoxLeadDisplayFields.Controls.Add(Me.FieldSelectionLead)
        Me.uIGroupBoxLeadDisplayFields.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxLeadDisplayFields.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.uIGroupBoxLeadDisplayFields.Location = New System.Drawing.Point(3, 16)
        Me.uIGroupBoxLeadDisplayFields.Name = "uIGroupBoxLeadDisplayFields"
        Me.uIGroupBoxLeadDisplayFields.Size = New System.Drawing.Size(1427, 354)
        Me.uIGroupBoxLeadDisplayFields.TabIndex = 2
        Me.uIGroupBoxLeadDisplayFields.Text = "Lead Display Fields"
        Me.uIGroupBoxLeadDisplayFields.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'FieldSelectionLead
        '
        Me.FieldSelectionLead.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldSelectionLead.FieldObject = Nothing
        Me.FieldSelectionLead.HideFieldName = False
        Me.FieldSelectionLead.Location = New System.Drawing.Point(0, 16)
        Me.FieldSelectionLead.Name = "FieldSelectionLead"
        Me.FieldSelectionLead.ShowRelationships = True
        Me.FieldSelectionLead.Size = New System.Drawing.Size(1427, 335)
        Me.FieldSelectionLead.TabIndex = 0
        '
        '__uIGroupBoxStep3
        '
        Me.__uIGroupBoxStep3.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.__uIGroupBoxStep3.Controls.Add(Me.UiTabMatch)
        Me.__uIGroupBoxStep3.Controls.Add(Me.UiGroupBox4)
        Me.__uIGroupBoxStep3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.__uIGroupBoxStep3.Location = New System.Drawing.Point(0, 0)
        Me.__uIGroupBoxStep3.Name = "__uIGroupBoxStep3"
        Me.__uIGroupBoxStep3.Size = New System.Drawing.Size(1433, 1017)
        Me.__uIGroupBoxStep3.TabIndex = 1
        Me.__uIGroupBoxStep3.Text = "Lead Conversion Step 3"
        Me.__uIGroupBoxStep3.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabMatch
        '
        Me.UiTabMatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiTabMatch.Location = New System.Drawing.Point(3, 70)
        Me.UiTabMatch.Name = "UiTabMatch"
        Me.UiTabMatch.Size = New System.Drawing.Size(1427, 944)
        Me.UiTabMatch.TabIndex = 2
        Me.UiTabMatch.TabStripAlignment = Janus.Windows.UI.Tab.TabStripAlignment.Left
        Me.UiTabMatch.TextOrientation = Janus.Windows.UI.Tab.TextOrientation.Horizontal
        Me.UiTabMatch.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox4
        '
        Me.UiGroupBox4.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlContainer
        Me.UiGroupBox4.Controls.Add(Me.HelpIcon10)
        Me.UiGroupBox4.Controls.Add(Me.HelpIcon9)
        Me.UiGroupBox4.Controls.Add(Me.UiButtonReplaceListEdit)
        Me.UiGroupBox4.Controls.Add(Me.UiButtonNickNameList)
        Me.UiGroupBox4.Controls.Add(Me.UiButtonAddAccountMatch)
        Me.UiGroupBox4.Controls.Add(Me.UiButtonAddContactMatch)
        Me.UiGroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox4.Location = New System.Drawing.Point(3, 16)
        Me.UiGroupBox4.Name = "UiGroupBox4"
        Me.UiGroupBox4.Size = New System.Drawing.Size(1427, 54)
        Me.UiGroupBox4.TabIndex = 1
        Me.UiGroupBox4.Text = "Comparison Match Conditions"
        Me.UiGroupBox4.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon10
        '
        Me.HelpIcon10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon10.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon10.IconHelpText = resources.GetString("HelpIcon10.IconHelpText")
        Me.HelpIcon10.IconIndex = 210
        Me.HelpIcon10.IconNumber = 0
        Me.HelpIcon10.Location = New System.Drawing.Point(1079, 20)
        Me.HelpIcon10.Name = "HelpIcon10"
        Me.HelpIcon10.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon10.TabIndex = 41
        '
        'HelpIcon9
        '
        Me.HelpIcon9.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon9.IconHelpText = resources.GetString("HelpIcon9.IconHelpText")
        Me.HelpIcon9.IconIndex = 207
        Me.HelpIcon9.IconNumber = 5
        Me.HelpIcon9.Location = New System.Drawing.Point(323, 20)
        Me.HelpIcon9.Name = "HelpIcon9"
        Me.HelpIcon9.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon9.TabIndex = 40
        '
        'UiButtonReplaceListEdit
        '
        Me.UiButtonReplaceListEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonReplaceListEdit.HighlightActiveButton = False
        Me.UiButtonReplaceListEdit.Location = New System.Drawing.Point(1109, 21)
        Me.UiButtonReplaceListEdit.Name = "UiButtonReplaceListEdit"
        Me.UiButtonReplaceListEdit.Size = New System.Drawing.Size(152, 23)
        Me.UiButtonReplaceListEdit.TabIndex = 2
        Me.UiButtonReplaceListEdit.Text = "Edit Account Cleaning  List"
        Me.UiButtonReplaceListEdit.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonNickNameList
        '
        Me.UiButtonNickNameList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonNickNameList.HighlightActiveButton = False
        Me.UiButtonNickNameList.Location = New System.Drawing.Point(1269, 21)
        Me.UiButtonNickNameList.Name = "UiButtonNickNameList"
        Me.UiButtonNickNameList.Size = New System.Drawing.Size(152, 23)
        Me.UiButtonNickNameList.TabIndex = 1
        Me.UiButtonNickNameList.Text = "Edit Nickname List"
        Me.UiButtonNickNameList.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonAddAccountMatch
        '
        Me.UiButtonAddAccountMatch.HighlightActiveButton = False
        Me.UiButtonAddAccountMatch.Location = New System.Drawing.Point(168, 21)
        Me.UiButtonAddAccountMatch.Name = "UiButtonAddAccountMatch"
        Me.UiButtonAddAccountMatch.Size = New System.Drawing.Size(149, 23)
        Me.UiButtonAddAccountMatch.TabIndex = 0
        Me.UiButtonAddAccountMatch.Text = "Add Account Matching Step"
        Me.UiButtonAddAccountMatch.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonAddContactMatch
        '
        Me.UiButtonAddContactMatch.HighlightActiveButton = False
        Me.UiButtonAddContactMatch.Location = New System.Drawing.Point(13, 21)
        Me.UiButtonAddContactMatch.Name = "UiButtonAddContactMatch"
        Me.UiButtonAddContactMatch.Size = New System.Drawing.Size(149, 23)
        Me.UiButtonAddContactMatch.TabIndex = 0
        Me.UiButtonAddContactMatch.Text = "Add Contact Matching Step"
        Me.UiButtonAddContactMatch.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SaveFileScenario
        '
        Me.SaveFileScenario.DefaultExt = "LCxml"
        Me.SaveFileScenario.Filter = "Lead Conversion Scenarios|*.LCxml"
        '
        'OpenFileScenario
        '
        Me.OpenFileScenario.DefaultExt = "LCxml"
        Me.OpenFileScenario.Filter = "Lead Conversion Scenarios|*.LCxml|Old Lead to Contact Scenarios|*.L2Cxml|Old Lea" & _
    "d to Account Scenarios|*.L2Axml"
        '
        'SaveGrid
        '
        Me.SaveGrid.DefaultExt = "xls"
        '
        'CommandCheckAll2
        '
        Me.CommandCheckAll2.Key = "CommandCheckAll"
        Me.CommandCheckAll2.Name = "CommandCheckAll2"
        '
        'CommandCheckNone2
        '
        Me.CommandCheckNone2.Key = "CommandCheckNone"
        Me.CommandCheckNone2.Name = "CommandCheckNone2"
        '
        'CommandContactMatches2
        '
        Me.CommandContactMatches2.Key = "CommandContactMatches"
        Me.CommandContactMatches2.Name = "CommandContactMatches2"
        '
        'CommandAccountMatches2
        '
        Me.CommandAccountMatches2.Key = "CommandAccountMatches"
        Me.CommandAccountMatches2.Name = "CommandAccountMatches2"
        '
        'CommandFinalMatches2
        '
        Me.CommandFinalMatches2.Key = "CommandFinalMatches"
        Me.CommandFinalMatches2.Name = "CommandFinalMatches2"
        '
        'checkListBoxDT_DupeBlocker
        '
        Me.checkListBoxDT_DupeBlocker.AllowSelectionCheck = True
        Me.checkListBoxDT_DupeBlocker.CheckBoxes = True
        Me.checkListBoxDT_DupeBlocker.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.checkListBoxDT_DupeBlocker.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.checkListBoxDT_DupeBlocker.ContentPanel.Name = ""
        Me.checkListBoxDT_DupeBlocker.ContentPanel.Size = New System.Drawing.Size(279, 313)
        Me.checkListBoxDT_DupeBlocker.ContentPanel.TabIndex = 3
        Me.checkListBoxDT_DupeBlocker.ContentPanel.TabStop = False
        Me.checkListBoxDT_DupeBlocker.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkListBoxDT_DupeBlocker.Dock = System.Windows.Forms.DockStyle.Fill
        BorderCornerShape1.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Square
        BorderCornerShape1.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Square
        BorderCornerShape1.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Square
        BorderCornerShape1.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Square
        TreeViewFormatStyle1.BorderCornerShape = BorderCornerShape1
        Me.checkListBoxDT_DupeBlocker.FormatStyle = TreeViewFormatStyle1
        Me.checkListBoxDT_DupeBlocker.Location = New System.Drawing.Point(3, 16)
        Me.checkListBoxDT_DupeBlocker.Name = "checkListBoxDT_DupeBlocker"
        Me.checkListBoxDT_DupeBlocker.ScrollBarUseTheme = True
        Me.checkListBoxDT_DupeBlocker.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Office2007
        Me.checkListBoxDT_DupeBlocker.Size = New System.Drawing.Size(283, 317)
        Me.checkListBoxDT_DupeBlocker.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.checkListBoxDT_DupeBlocker.TabIndex = 39
        '
        'LeadConverstionCtl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.__uIGroupBoxStep1)
        Me.Controls.Add(Me.__uIGroupBoxStep3)
        Me.Controls.Add(Me.__uIGroupBoxStep4)
        Me.Controls.Add(Me.__uIGroupBoxStep2)
        Me.Controls.Add(Me.UiGroupBoxNextPrev)
        Me.Controls.Add(Me.TopRebar1)
        Me.Name = "LeadConverstionCtl"
        Me.Size = New System.Drawing.Size(1433, 1049)
        CType(Me.UiGroupBoxNextPrev, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxNextPrev.ResumeLayout(False)
        CType(Me.uIGroupBoxRightControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxRightControl.ResumeLayout(False)
        Me.uIGroupBoxRightControl.PerformLayout()
        CType(Me.uIGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uIGroupBoxNextPrevBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxNextPrevBox.ResumeLayout(False)
        CType(Me.__uIGroupBoxStep1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.__uIGroupBoxStep1.ResumeLayout(False)
        CType(Me.UiGroupBoxContAcctWhere, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxContAcctWhere.ResumeLayout(False)
        CType(Me.uITabContactAccountCompare, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uITabContactAccountCompare.ResumeLayout(False)
        Me.UiTabPage1.ResumeLayout(False)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiTabPage2.ResumeLayout(False)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        CType(Me.uIGroupBoxLeadWhere, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxLeadWhere.ResumeLayout(False)
        CType(Me.uITabSelectLeads, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uITabSelectLeads.ResumeLayout(False)
        Me.UiTabPage5.ResumeLayout(False)
        CType(Me.uIGroupBoxLeadWhereContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxLeadWhereContainer.ResumeLayout(False)
        CType(Me.uIGroupBoxLeadWhereControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxLeadWhereControl.ResumeLayout(False)
        CType(Me.uIGroupBoxBulkControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTabPage6.ResumeLayout(False)
        Me.UiTabPage6.PerformLayout()
        Me.UiTabPage7.ResumeLayout(False)
        CType(Me.uIGroupBoxFileFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxFileFields.ResumeLayout(False)
        Me.UiTabPage8.ResumeLayout(False)
        CType(Me.UiGroupBox15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox15.ResumeLayout(False)
        Me.UiGroupBox15.PerformLayout()
        CType(Me.UiGroupBox16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox16.ResumeLayout(False)
        CType(Me.__uIGroupBoxStep4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.__uIGroupBoxStep4.ResumeLayout(False)
        CType(Me.gridEXLeadConvert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uIGroupBoxScreen4Control, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxScreen4Control.ResumeLayout(False)
        CType(Me.UiGroupBoxInformation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxInformation.ResumeLayout(False)
        CType(Me.uIGroupBoxStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxStatus.ResumeLayout(False)
        CType(Me.UiGroupBoxExport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxExport.ResumeLayout(False)
        CType(Me.UiContextMenuExportGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiContextMenuCheckMatches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiContextMenuExportMatches, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uIGroupBoxCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxCheck.ResumeLayout(False)
        CType(Me.uIGroupBoxGridDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxGridDisplay.ResumeLayout(False)
        CType(Me.__uIGroupBoxStep2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.__uIGroupBoxStep2.ResumeLayout(False)
        CType(Me.uITabDisplayFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uITabDisplayFields.ResumeLayout(False)
        Me.UiTabPage3.ResumeLayout(False)
        Me.UiTabPage4.ResumeLayout(False)
        CType(Me.uIGroupBoxLeadDisplayFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxLeadDisplayFields.ResumeLayout(False)
        CType(Me.__uIGroupBoxStep3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.__uIGroupBoxStep3.ResumeLayout(False)
        CType(Me.UiTabMatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox4.ResumeLayout(False)
        CType(Me.checkListBoxDT_DupeBlocker, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class

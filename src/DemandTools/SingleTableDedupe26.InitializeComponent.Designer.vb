Partial Class SingleTableDedupe26
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeViewFormatStyle16 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape16 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SingleTableDedupe26))
        Dim TreeViewFormatStyle18 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape18 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Dim TreeViewFormatStyle19 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape19 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Dim TreeViewFormatStyle20 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape20 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Dim TreeViewFormatStyle21 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape21 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Dim ExplorerBarGroup1 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem1 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup2 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem2 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup3 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem3 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarItem4 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup4 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem5 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup5 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem6 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup6 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem7 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup7 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem8 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup8 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem9 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim TreeViewFormatStyle22 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape22 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Dim TreeViewFormatStyle23 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape23 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Me.ExplorerBarContainerControl1 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.checkListBoxDT_MasterRules = New DemandTools.CheckListBoxDT_Tree()
        Me.UiGroupBox11 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiCheckBoxFieldRules = New Janus.Windows.EditControls.UICheckBox()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiButtonNewRule = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonEditRule = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonDeleteRule = New Janus.Windows.EditControls.UIButton()
        Me.HelpIconUseFieldRules = New DemandTools.HelpIcon()
        Me.ExplorerBarContainerControl10 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.checkListBoxDT_FieldRules = New DemandTools.CheckListBoxDT_Tree()
        Me.UiGroupBox12 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonDeleteFieldRule = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonEditFieldRule = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonNewFieldRule = New Janus.Windows.EditControls.UIButton()
        Me.ExplorerBarContainerControl6 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.UiCheckBoxUseAllFields = New Janus.Windows.EditControls.UICheckBox()
        Me.UiButtonFieldsClearAll = New Janus.Windows.EditControls.UIButton()
        Me.ExplorerBarContainerControl2 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.checkListBoxDT_UpdateFields = New DemandTools.CheckListBoxDT_Tree()
        Me.ExplorerBarContainerControl3 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.checkListBoxDT_MergeFields = New DemandTools.CheckListBoxDT_Tree()
        Me.UiGroupBoxCombineFieldsChecks = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonDeleteCombineFields = New Janus.Windows.EditControls.UIButton()
        Me.UiCheckBoxAllMultiSelect = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxAllBoolean = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxAllTextArea = New Janus.Windows.EditControls.UICheckBox()
        Me.UiGroupBox9 = New Janus.Windows.EditControls.UIGroupBox()
        Me.TextBoxCustom = New System.Windows.Forms.TextBox()
        Me.UiRadioButtonUseCustom = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonUseCRLF = New Janus.Windows.EditControls.UIRadioButton()
        Me.ExplorerBarContainerControl8 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.UiCheckBoxUseSalesforceMerge = New Janus.Windows.EditControls.UICheckBox()
        Me.IntegerUpDownMergeBatchSize = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.LabelMergeBatchSize = New System.Windows.Forms.Label()
        Me.ExplorerBarContainerControl4 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.checkListBoxDT_MergeObjects = New DemandTools.CheckListBoxDT_Tree()
        Me.ExplorerBarContainerControl5 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.GridEXReassignOwners = New Janus.Windows.GridEX.GridEX()
        Me.ExplorerBarContainerControl9 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.UiGroupBoxTaskCreation = New Janus.Windows.EditControls.UIGroupBox()
        Me.TextBoxSubject = New System.Windows.Forms.TextBox()
        Me.LabelSubject = New System.Windows.Forms.Label()
        Me.UiRadioButtonCurrentOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonMasterOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiCheckBoxTaskPerMerge = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxCreateSummaryEmail = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxSummeryTask = New Janus.Windows.EditControls.UICheckBox()
        Me.UiGroupBox4 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiCheckBoxReparentClone = New Janus.Windows.EditControls.UICheckBox()
        Me.UiGroupBox3 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiComboBoxLogField = New Janus.Windows.EditControls.UIComboBox()
        Me.UiCheckBoxExtraField = New Janus.Windows.EditControls.UICheckBox()
        Me.UiGroupBox5 = New Janus.Windows.EditControls.UIGroupBox()
        Me.LabelInactiveOwnershipWarning = New System.Windows.Forms.Label()
        Me.UiRadioButtonReassignToMaster = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonReassignToCurrentUser = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonKeepOwnership = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiGroupBoxCampaign = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiRadioButtonRecent = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonMaster = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.TextBoxPrefix = New System.Windows.Forms.TextBox()
        Me.UiComboBoxField = New Janus.Windows.EditControls.UIComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.UiRadioButtonDelete = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonRename = New Janus.Windows.EditControls.UIRadioButton()
        Me.dupeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MasterMenu = New System.Windows.Forms.ContextMenu()
        Me._GroupBoxStage_03 = New Janus.Windows.EditControls.UIGroupBox()
        Me.helpIcon_180 = New DemandTools.HelpIcon()
        Me.FindGridEx1 = New DemandTools.FindGridEx()
        Me.GridEXDupes = New Janus.Windows.GridEX.GridEX()
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.BottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.checked = New Janus.Windows.UI.CommandBars.UICommand("checked")
        Me.unchecked = New Janus.Windows.UI.CommandBars.UICommand("unchecked")
        Me.auto2 = New Janus.Windows.UI.CommandBars.UICommand("auto")
        Me.all = New Janus.Windows.UI.CommandBars.UICommand("all")
        Me.gridall = New Janus.Windows.UI.CommandBars.UICommand("gridall")
        Me.gridchecked = New Janus.Windows.UI.CommandBars.UICommand("gridchecked")
        Me.gridunchecked = New Janus.Windows.UI.CommandBars.UICommand("gridunchecked")
        Me.UiContextMenu1 = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.all1 = New Janus.Windows.UI.CommandBars.UICommand("all")
        Me.checked1 = New Janus.Windows.UI.CommandBars.UICommand("checked")
        Me.unchecked1 = New Janus.Windows.UI.CommandBars.UICommand("unchecked")
        Me.gridcontrol = New Janus.Windows.UI.CommandBars.UIContextMenu()
        Me.gridall1 = New Janus.Windows.UI.CommandBars.UICommand("gridall")
        Me.gridchecked1 = New Janus.Windows.UI.CommandBars.UICommand("gridchecked")
        Me.gridunchecked1 = New Janus.Windows.UI.CommandBars.UICommand("gridunchecked")
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar()
        Me.uIButtonGridDisplay = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonRuletoChecked = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon8 = New DemandTools.HelpIcon()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UiProgressBarMerge = New Janus.Windows.EditControls.UIProgressBar()
        Me.LabelNumberDupes = New System.Windows.Forms.Label()
        Me.UiGroupBox8 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButton1 = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonExportData = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox7 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBox6 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonClearAll = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonCheckNone = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonExpand = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonCheckAll = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonCollapse = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox10 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiCheckBoxShowGridScroll = New Janus.Windows.EditControls.UICheckBox()
        Me.PanelSep = New System.Windows.Forms.Panel()
        Me.ButtonSep = New Janus.Windows.EditControls.UIButton()
        Me.StatusCtl = New DemandTools.StatusNewUI()
        Me.ExplorerBarDedupe = New Janus.Windows.ExplorerBar.ExplorerBar()
        Me.HelpIcon_GroupReassignToMasterOwner = New DemandTools.HelpIcon()
        Me.HelpIcon_GrouptOptions = New DemandTools.HelpIcon()
        Me.HelpIcon_GroupMasterRule = New DemandTools.HelpIcon()
        Me.HelpIconUseSalesforceMerge = New DemandTools.HelpIcon()
        Me.ExplorerBarContainerControl7 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me._GroupBoxStage_02 = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIGroupBoxMatchCond = New Janus.Windows.EditControls.UIGroupBox()
        Me.MatchCond = New DemandTools.MatchingConditions()
        Me.UiGroupBoxScore = New Janus.Windows.EditControls.UIGroupBox()
        Me.uICheckBoxUseScoreBasedDeDuping = New Janus.Windows.EditControls.UICheckBox()
        Me.lblLabelScore = New System.Windows.Forms.Label()
        Me.integerUpDownScore = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.lblLabelMaxScore = New System.Windows.Forms.Label()
        Me.HelpIcon6 = New DemandTools.HelpIcon()
        Me.UiGroupBoxReplaceLists = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon5 = New DemandTools.HelpIcon()
        Me.UiButtonReplaceListEdit = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonNickNameList = New Janus.Windows.EditControls.UIButton()
        Me._Panel_Bottom_NextPreva = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIconMergeChecked_96 = New DemandTools.HelpIcon()
        Me.HelpIconSaveClearScenario_178 = New DemandTools.HelpIcon()
        Me.UiButtonClearScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSaveScenario = New Janus.Windows.EditControls.UIButton()
        Me.ButtonPrev = New Janus.Windows.EditControls.UIButton()
        Me.ButtonNext = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonLoadScenario = New Janus.Windows.EditControls.UIButton()
        Me._GroupBoxStage_01 = New Janus.Windows.EditControls.UIGroupBox()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.UiGroupBoxMainFieldSelection = New Janus.Windows.EditControls.UIGroupBox()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.UiGroupBoxScenario = New Janus.Windows.EditControls.UIGroupBox()
        Me.ScenarioDirectory1 = New DemandTools.ScenarioDirectory()
        Me.UiGroupBoxLoadRunDelScenario = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon2 = New DemandTools.HelpIcon()
        Me.UiButtonRunScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonDelete = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBoxFieldSelection = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.fsShowFields = New DemandTools.FieldSelection()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.HelpIcon7 = New DemandTools.HelpIcon()
        Me.UiCheckBoxShowPortalUsers = New Janus.Windows.EditControls.UICheckBox()
        Me.UiComboBoxDedupeObject = New Janus.Windows.EditControls.UIComboBox()
        Me.TextBoxShortScenarioDescription = New System.Windows.Forms.TextBox()
        Me.label_STD_ShortDescription = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UiButtonUseObject = New Janus.Windows.EditControls.UIButton()
        Me.HelpIcon_SelectRecords_179 = New DemandTools.HelpIcon()
        Me.UiTabDuplicateSource = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiGroupBox2_Where = New Janus.Windows.EditControls.UIGroupBox()
        Me.whereCondObject3 = New DemandTools.WhereCond3()
        Me.WhereCondObject = New DemandTools.WhereCond_newUI()
        Me.PanelObjectConditions = New System.Windows.Forms.Panel()
        Me.HelpIconLimitBySubset_191 = New DemandTools.HelpIcon()
        Me.UiButtonSelectLimitWhere = New Janus.Windows.EditControls.UIButton()
        Me.UiCheckBoxCompare = New Janus.Windows.EditControls.UICheckBox()
        Me.UiButtonConvertWhere = New Janus.Windows.EditControls.UIButton()
        Me.HelpIcon3 = New DemandTools.HelpIcon()
        Me.RadioButtonUseAll = New System.Windows.Forms.RadioButton()
        Me.RadioButtonUseConditions = New System.Windows.Forms.RadioButton()
        Me.UiTabPage5 = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiGroupBoxBulkWhere = New Janus.Windows.EditControls.UIGroupBox()
        Me.WhereCondBulk = New DemandTools.WhereCond3()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.HelpIconSelectRecordsToSearchBulk_192 = New DemandTools.HelpIcon()
        Me.RadioButtonUseAllBulk = New System.Windows.Forms.RadioButton()
        Me.RadioButtonUseConditionsBulk = New System.Windows.Forms.RadioButton()
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage()
        Me.HelpIconSelectMasterFile_190 = New DemandTools.HelpIcon()
        Me.DataFileLoader20081 = New ZenneNor.DataFileLoader2008()
        Me.UiGroupBoxIDFields = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIconMasterField_189 = New DemandTools.HelpIcon()
        Me.UiComboBoxServantField = New Janus.Windows.EditControls.UIComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.UiComboBoxMasterIDField = New Janus.Windows.EditControls.UIComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UiTabPage4 = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiGroupBox15 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIconSelectDupeBlockerInfo_187 = New DemandTools.HelpIcon()
        Me.TextBoxDupeBlocker = New System.Windows.Forms.TextBox()
        Me.UiGroupBox16 = New Janus.Windows.EditControls.UIGroupBox()
        Me.checkListBoxDT_DupeBlocker = New DemandTools.CheckListBoxDT_Tree()
        Me.HelpIconSelectDupeblockerScenario_188 = New DemandTools.HelpIcon()
        Me.UiTabPage3 = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiGroupBox14 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIconDupeManagmentInfo_186 = New DemandTools.HelpIcon()
        Me.TextBoxDupeMgmnt = New System.Windows.Forms.TextBox()
        Me.UiGroupBox13 = New Janus.Windows.EditControls.UIGroupBox()
        Me.checkListBoxDT_DupeMgmnt = New DemandTools.CheckListBoxDT_Tree()
        Me.HelpIconSelectDupeManagementScenario_185 = New DemandTools.HelpIcon()
        Me.TimerRefreshStatus = New System.Windows.Forms.Timer(Me.components)
        Me.BatchTime = New System.Windows.Forms.Timer(Me.components)
        Me.SaveGrid = New System.Windows.Forms.SaveFileDialog()
        Me.RetrieveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TurboMergeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.CompareObjectTimer = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileScenario = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileScenario = New System.Windows.Forms.SaveFileDialog()
        Me.dupeTimerBulk = New System.Windows.Forms.Timer(Me.components)
        Me.RetrieveTimerBulk = New System.Windows.Forms.Timer(Me.components)
        Me.dupeTimerScoreBased = New System.Windows.Forms.Timer(Me.components)
        Me.ExplorerBarContainerControl1.SuspendLayout()
        CType(Me.checkListBoxDT_MasterRules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox11.SuspendLayout()
        Me.ExplorerBarContainerControl10.SuspendLayout()
        CType(Me.checkListBoxDT_FieldRules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox12.SuspendLayout()
        Me.ExplorerBarContainerControl6.SuspendLayout()
        Me.ExplorerBarContainerControl2.SuspendLayout()
        CType(Me.checkListBoxDT_UpdateFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExplorerBarContainerControl3.SuspendLayout()
        CType(Me.checkListBoxDT_MergeFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBoxCombineFieldsChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxCombineFieldsChecks.SuspendLayout()
        CType(Me.UiGroupBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox9.SuspendLayout()
        Me.ExplorerBarContainerControl8.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ExplorerBarContainerControl4.SuspendLayout()
        CType(Me.checkListBoxDT_MergeObjects, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExplorerBarContainerControl5.SuspendLayout()
        CType(Me.GridEXReassignOwners, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExplorerBarContainerControl9.SuspendLayout()
        CType(Me.UiGroupBoxTaskCreation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxTaskCreation.SuspendLayout()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox4.SuspendLayout()
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox3.SuspendLayout()
        CType(Me.UiGroupBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox5.SuspendLayout()
        CType(Me.UiGroupBoxCampaign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxCampaign.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me._GroupBoxStage_03, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._GroupBoxStage_03.SuspendLayout()
        CType(Me.GridEXDupes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiContextMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridcontrol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.UiGroupBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox8.SuspendLayout()
        CType(Me.UiGroupBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox7.SuspendLayout()
        CType(Me.UiGroupBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox6.SuspendLayout()
        CType(Me.UiGroupBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox10.SuspendLayout()
        Me.PanelSep.SuspendLayout()
        CType(Me.ExplorerBarDedupe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExplorerBarDedupe.SuspendLayout()
        CType(Me._GroupBoxStage_02, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._GroupBoxStage_02.SuspendLayout()
        CType(Me.uIGroupBoxMatchCond, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxMatchCond.SuspendLayout()
        CType(Me.UiGroupBoxScore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxScore.SuspendLayout()
        CType(Me.UiGroupBoxReplaceLists, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxReplaceLists.SuspendLayout()
        CType(Me._Panel_Bottom_NextPreva, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Panel_Bottom_NextPreva.SuspendLayout()
        CType(Me._GroupBoxStage_01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._GroupBoxStage_01.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.UiGroupBoxMainFieldSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxMainFieldSelection.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.UiGroupBoxScenario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxScenario.SuspendLayout()
        CType(Me.UiGroupBoxLoadRunDelScenario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxLoadRunDelScenario.SuspendLayout()
        CType(Me.UiGroupBoxFieldSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxFieldSelection.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        CType(Me.UiTabDuplicateSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTabDuplicateSource.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        CType(Me.UiGroupBox2_Where, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2_Where.SuspendLayout()
        Me.PanelObjectConditions.SuspendLayout()
        Me.UiTabPage5.SuspendLayout()
        CType(Me.UiGroupBoxBulkWhere, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxBulkWhere.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.UiTabPage2.SuspendLayout()
        CType(Me.UiGroupBoxIDFields, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxIDFields.SuspendLayout()
        Me.UiTabPage4.SuspendLayout()
        CType(Me.UiGroupBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox15.SuspendLayout()
        CType(Me.UiGroupBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox16.SuspendLayout()
        CType(Me.checkListBoxDT_DupeBlocker, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTabPage3.SuspendLayout()
        CType(Me.UiGroupBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox14.SuspendLayout()
        CType(Me.UiGroupBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox13.SuspendLayout()
        CType(Me.checkListBoxDT_DupeMgmnt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExplorerBarContainerControl1
        '
        Me.ExplorerBarContainerControl1.Controls.Add(Me.checkListBoxDT_MasterRules)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiGroupBox11)
        Me.ExplorerBarContainerControl1.Location = New System.Drawing.Point(9, 32)
        Me.ExplorerBarContainerControl1.Name = "ExplorerBarContainerControl1"
        Me.ExplorerBarContainerControl1.Size = New System.Drawing.Size(255, 145)
        Me.ExplorerBarContainerControl1.TabIndex = 1
        '
        'checkListBoxDT_MasterRules
        '
        Me.checkListBoxDT_MasterRules.AllowSelectionCheck = True
        Me.checkListBoxDT_MasterRules.CheckBoxes = True
        Me.checkListBoxDT_MasterRules.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.checkListBoxDT_MasterRules.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.checkListBoxDT_MasterRules.ContentPanel.Name = ""
        Me.checkListBoxDT_MasterRules.ContentPanel.Size = New System.Drawing.Size(251, 95)
        Me.checkListBoxDT_MasterRules.ContentPanel.TabIndex = 3
        Me.checkListBoxDT_MasterRules.ContentPanel.TabStop = False
        Me.checkListBoxDT_MasterRules.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkListBoxDT_MasterRules.Dock = System.Windows.Forms.DockStyle.Fill
        BorderCornerShape16.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape16.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape16.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape16.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        TreeViewFormatStyle16.BorderCornerShape = BorderCornerShape16
        Me.checkListBoxDT_MasterRules.FormatStyle = TreeViewFormatStyle16
        Me.checkListBoxDT_MasterRules.KeySearchMode = LidorSystems.IntegralUI.Lists.KeySearchMode.MatchFirstLetter
        Me.checkListBoxDT_MasterRules.Location = New System.Drawing.Point(0, 0)
        Me.checkListBoxDT_MasterRules.Name = "checkListBoxDT_MasterRules"
        Me.checkListBoxDT_MasterRules.ScrollBarUseTheme = True
        Me.checkListBoxDT_MasterRules.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Style1
        Me.checkListBoxDT_MasterRules.Size = New System.Drawing.Size(255, 99)
        Me.checkListBoxDT_MasterRules.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.checkListBoxDT_MasterRules.TabIndex = 3
        '
        'UiGroupBox11
        '
        Me.UiGroupBox11.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox11.Controls.Add(Me.UiCheckBoxFieldRules)
        Me.UiGroupBox11.Controls.Add(Me.UiButtonNewRule)
        Me.UiGroupBox11.Controls.Add(Me.UiButtonEditRule)
        Me.UiGroupBox11.Controls.Add(Me.UiButtonDeleteRule)
        Me.UiGroupBox11.Controls.Add(Me.HelpIconUseFieldRules)
        Me.UiGroupBox11.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox11.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox11.Location = New System.Drawing.Point(0, 99)
        Me.UiGroupBox11.Name = "UiGroupBox11"
        Me.UiGroupBox11.Size = New System.Drawing.Size(255, 46)
        Me.UiGroupBox11.TabIndex = 2
        Me.UiGroupBox11.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxFieldRules
        '
        Me.UiCheckBoxFieldRules.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxFieldRules.Location = New System.Drawing.Point(8, 22)
        Me.UiCheckBoxFieldRules.Name = "UiCheckBoxFieldRules"
        Me.UiCheckBoxFieldRules.Size = New System.Drawing.Size(105, 21)
        Me.UiCheckBoxFieldRules.TabIndex = 3
        Me.UiCheckBoxFieldRules.Text = "Use Field Rules"
        Me.UiCheckBoxFieldRules.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.Office2007
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'UiButtonNewRule
        '
        Me.UiButtonNewRule.HighlightActiveButton = False
        Me.UiButtonNewRule.Location = New System.Drawing.Point(1, 3)
        Me.UiButtonNewRule.Name = "UiButtonNewRule"
        Me.UiButtonNewRule.Size = New System.Drawing.Size(72, 16)
        Me.UiButtonNewRule.TabIndex = 2
        Me.UiButtonNewRule.Text = "New Rule"
        Me.UiButtonNewRule.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonEditRule
        '
        Me.UiButtonEditRule.HighlightActiveButton = False
        Me.UiButtonEditRule.Location = New System.Drawing.Point(85, 3)
        Me.UiButtonEditRule.Name = "UiButtonEditRule"
        Me.UiButtonEditRule.Size = New System.Drawing.Size(72, 16)
        Me.UiButtonEditRule.TabIndex = 2
        Me.UiButtonEditRule.Text = "Edit Rule"
        Me.UiButtonEditRule.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonDeleteRule
        '
        Me.UiButtonDeleteRule.HighlightActiveButton = False
        Me.UiButtonDeleteRule.Location = New System.Drawing.Point(169, 3)
        Me.UiButtonDeleteRule.Name = "UiButtonDeleteRule"
        Me.UiButtonDeleteRule.Size = New System.Drawing.Size(72, 16)
        Me.UiButtonDeleteRule.TabIndex = 2
        Me.UiButtonDeleteRule.Text = "Delete Rule"
        Me.UiButtonDeleteRule.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIconUseFieldRules
        '
        Me.HelpIconUseFieldRules.BackColor = System.Drawing.Color.Transparent
        Me.HelpIconUseFieldRules.IconHelpText = resources.GetString("HelpIconUseFieldRules.IconHelpText")
        Me.HelpIconUseFieldRules.IconIndex = 181
        Me.HelpIconUseFieldRules.IconNumber = 10
        Me.HelpIconUseFieldRules.Location = New System.Drawing.Point(114, 22)
        Me.HelpIconUseFieldRules.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIconUseFieldRules.Name = "HelpIconUseFieldRules"
        Me.HelpIconUseFieldRules.Size = New System.Drawing.Size(24, 24)
        Me.HelpIconUseFieldRules.TabIndex = 18
        '
        'ExplorerBarContainerControl10
        '
        Me.ExplorerBarContainerControl10.Controls.Add(Me.checkListBoxDT_FieldRules)
        Me.ExplorerBarContainerControl10.Controls.Add(Me.UiGroupBox12)
        Me.ExplorerBarContainerControl10.Location = New System.Drawing.Point(9, 213)
        Me.ExplorerBarContainerControl10.Name = "ExplorerBarContainerControl10"
        Me.ExplorerBarContainerControl10.Size = New System.Drawing.Size(255, 120)
        Me.ExplorerBarContainerControl10.TabIndex = 26
        '
        'checkListBoxDT_FieldRules
        '
        Me.checkListBoxDT_FieldRules.AllowSelectionCheck = True
        Me.checkListBoxDT_FieldRules.CheckBoxes = True
        Me.checkListBoxDT_FieldRules.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.checkListBoxDT_FieldRules.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.checkListBoxDT_FieldRules.ContentPanel.Name = ""
        Me.checkListBoxDT_FieldRules.ContentPanel.Size = New System.Drawing.Size(251, 91)
        Me.checkListBoxDT_FieldRules.ContentPanel.TabIndex = 3
        Me.checkListBoxDT_FieldRules.ContentPanel.TabStop = False
        Me.checkListBoxDT_FieldRules.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkListBoxDT_FieldRules.Dock = System.Windows.Forms.DockStyle.Fill
        BorderCornerShape18.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape18.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape18.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape18.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        TreeViewFormatStyle18.BorderCornerShape = BorderCornerShape18
        Me.checkListBoxDT_FieldRules.FormatStyle = TreeViewFormatStyle18
        Me.checkListBoxDT_FieldRules.KeySearchMode = LidorSystems.IntegralUI.Lists.KeySearchMode.MatchFirstLetter
        Me.checkListBoxDT_FieldRules.Location = New System.Drawing.Point(0, 0)
        Me.checkListBoxDT_FieldRules.Name = "checkListBoxDT_FieldRules"
        Me.checkListBoxDT_FieldRules.ScrollBarUseTheme = True
        Me.checkListBoxDT_FieldRules.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Style1
        Me.checkListBoxDT_FieldRules.Size = New System.Drawing.Size(255, 95)
        Me.checkListBoxDT_FieldRules.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.checkListBoxDT_FieldRules.TabIndex = 1
        '
        'UiGroupBox12
        '
        Me.UiGroupBox12.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel1D3DLight
        Me.UiGroupBox12.Controls.Add(Me.UiButtonDeleteFieldRule)
        Me.UiGroupBox12.Controls.Add(Me.UiButtonEditFieldRule)
        Me.UiGroupBox12.Controls.Add(Me.UiButtonNewFieldRule)
        Me.UiGroupBox12.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox12.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox12.Location = New System.Drawing.Point(0, 95)
        Me.UiGroupBox12.Name = "UiGroupBox12"
        Me.UiGroupBox12.Size = New System.Drawing.Size(255, 25)
        Me.UiGroupBox12.TabIndex = 0
        Me.UiGroupBox12.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonDeleteFieldRule
        '
        Me.UiButtonDeleteFieldRule.HighlightActiveButton = False
        Me.UiButtonDeleteFieldRule.Location = New System.Drawing.Point(169, 3)
        Me.UiButtonDeleteFieldRule.Name = "UiButtonDeleteFieldRule"
        Me.UiButtonDeleteFieldRule.Size = New System.Drawing.Size(72, 16)
        Me.UiButtonDeleteFieldRule.TabIndex = 0
        Me.UiButtonDeleteFieldRule.Text = "Delete Rule"
        Me.UiButtonDeleteFieldRule.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonEditFieldRule
        '
        Me.UiButtonEditFieldRule.HighlightActiveButton = False
        Me.UiButtonEditFieldRule.Location = New System.Drawing.Point(85, 3)
        Me.UiButtonEditFieldRule.Name = "UiButtonEditFieldRule"
        Me.UiButtonEditFieldRule.Size = New System.Drawing.Size(72, 16)
        Me.UiButtonEditFieldRule.TabIndex = 0
        Me.UiButtonEditFieldRule.Text = "Edit Rule"
        Me.UiButtonEditFieldRule.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonNewFieldRule
        '
        Me.UiButtonNewFieldRule.HighlightActiveButton = False
        Me.UiButtonNewFieldRule.Location = New System.Drawing.Point(1, 3)
        Me.UiButtonNewFieldRule.Name = "UiButtonNewFieldRule"
        Me.UiButtonNewFieldRule.Size = New System.Drawing.Size(72, 16)
        Me.UiButtonNewFieldRule.TabIndex = 0
        Me.UiButtonNewFieldRule.Text = "New Rule"
        Me.UiButtonNewFieldRule.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ExplorerBarContainerControl6
        '
        Me.ExplorerBarContainerControl6.Controls.Add(Me.UiCheckBoxUseAllFields)
        Me.ExplorerBarContainerControl6.Controls.Add(Me.UiButtonFieldsClearAll)
        Me.ExplorerBarContainerControl6.Location = New System.Drawing.Point(9, 369)
        Me.ExplorerBarContainerControl6.Name = "ExplorerBarContainerControl6"
        Me.ExplorerBarContainerControl6.Size = New System.Drawing.Size(255, 25)
        Me.ExplorerBarContainerControl6.TabIndex = 7
        '
        'UiCheckBoxUseAllFields
        '
        Me.UiCheckBoxUseAllFields.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxUseAllFields.Location = New System.Drawing.Point(11, 3)
        Me.UiCheckBoxUseAllFields.Name = "UiCheckBoxUseAllFields"
        Me.UiCheckBoxUseAllFields.Size = New System.Drawing.Size(104, 19)
        Me.UiCheckBoxUseAllFields.TabIndex = 1
        Me.UiCheckBoxUseAllFields.Text = "Use All Fields"
        Me.UiCheckBoxUseAllFields.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonFieldsClearAll
        '
        Me.UiButtonFieldsClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonFieldsClearAll.Location = New System.Drawing.Point(153, 3)
        Me.UiButtonFieldsClearAll.Name = "UiButtonFieldsClearAll"
        Me.UiButtonFieldsClearAll.Size = New System.Drawing.Size(89, 19)
        Me.UiButtonFieldsClearAll.TabIndex = 0
        Me.UiButtonFieldsClearAll.Text = "Clear All"
        Me.UiButtonFieldsClearAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ExplorerBarContainerControl2
        '
        Me.ExplorerBarContainerControl2.Controls.Add(Me.checkListBoxDT_UpdateFields)
        Me.ExplorerBarContainerControl2.Location = New System.Drawing.Point(9, 394)
        Me.ExplorerBarContainerControl2.Name = "ExplorerBarContainerControl2"
        Me.ExplorerBarContainerControl2.Size = New System.Drawing.Size(239, 150)
        Me.ExplorerBarContainerControl2.TabIndex = 2
        '
        'checkListBoxDT_UpdateFields
        '
        Me.checkListBoxDT_UpdateFields.AllowSelectionCheck = True
        Me.checkListBoxDT_UpdateFields.CheckBoxes = True
        Me.checkListBoxDT_UpdateFields.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.checkListBoxDT_UpdateFields.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.checkListBoxDT_UpdateFields.ContentPanel.Name = ""
        Me.checkListBoxDT_UpdateFields.ContentPanel.Size = New System.Drawing.Size(235, 146)
        Me.checkListBoxDT_UpdateFields.ContentPanel.TabIndex = 3
        Me.checkListBoxDT_UpdateFields.ContentPanel.TabStop = False
        Me.checkListBoxDT_UpdateFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkListBoxDT_UpdateFields.Dock = System.Windows.Forms.DockStyle.Fill
        BorderCornerShape19.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape19.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape19.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape19.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        TreeViewFormatStyle19.BorderCornerShape = BorderCornerShape19
        Me.checkListBoxDT_UpdateFields.FormatStyle = TreeViewFormatStyle19
        Me.checkListBoxDT_UpdateFields.KeySearchMode = LidorSystems.IntegralUI.Lists.KeySearchMode.MatchFirstLetter
        Me.checkListBoxDT_UpdateFields.Location = New System.Drawing.Point(0, 0)
        Me.checkListBoxDT_UpdateFields.Name = "checkListBoxDT_UpdateFields"
        Me.checkListBoxDT_UpdateFields.ScrollBarUseTheme = True
        Me.checkListBoxDT_UpdateFields.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Style1
        Me.checkListBoxDT_UpdateFields.Size = New System.Drawing.Size(239, 150)
        Me.checkListBoxDT_UpdateFields.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.checkListBoxDT_UpdateFields.TabIndex = 0
        '
        'ExplorerBarContainerControl3
        '
        Me.ExplorerBarContainerControl3.Controls.Add(Me.checkListBoxDT_MergeFields)
        Me.ExplorerBarContainerControl3.Controls.Add(Me.UiGroupBoxCombineFieldsChecks)
        Me.ExplorerBarContainerControl3.Controls.Add(Me.UiGroupBox9)
        Me.ExplorerBarContainerControl3.Location = New System.Drawing.Point(9, 405)
        Me.ExplorerBarContainerControl3.Name = "ExplorerBarContainerControl3"
        Me.ExplorerBarContainerControl3.Size = New System.Drawing.Size(255, 232)
        Me.ExplorerBarContainerControl3.TabIndex = 3
        '
        'checkListBoxDT_MergeFields
        '
        Me.checkListBoxDT_MergeFields.AllowSelectionCheck = True
        Me.checkListBoxDT_MergeFields.CheckBoxes = True
        Me.checkListBoxDT_MergeFields.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.checkListBoxDT_MergeFields.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.checkListBoxDT_MergeFields.ContentPanel.Name = ""
        Me.checkListBoxDT_MergeFields.ContentPanel.Size = New System.Drawing.Size(251, 148)
        Me.checkListBoxDT_MergeFields.ContentPanel.TabIndex = 3
        Me.checkListBoxDT_MergeFields.ContentPanel.TabStop = False
        Me.checkListBoxDT_MergeFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkListBoxDT_MergeFields.Dock = System.Windows.Forms.DockStyle.Fill
        BorderCornerShape20.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape20.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape20.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape20.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        TreeViewFormatStyle20.BorderCornerShape = BorderCornerShape20
        Me.checkListBoxDT_MergeFields.FormatStyle = TreeViewFormatStyle20
        Me.checkListBoxDT_MergeFields.KeySearchMode = LidorSystems.IntegralUI.Lists.KeySearchMode.MatchFirstLetter
        Me.checkListBoxDT_MergeFields.Location = New System.Drawing.Point(0, 40)
        Me.checkListBoxDT_MergeFields.Name = "checkListBoxDT_MergeFields"
        Me.checkListBoxDT_MergeFields.ScrollBarUseTheme = True
        Me.checkListBoxDT_MergeFields.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Style1
        Me.checkListBoxDT_MergeFields.Size = New System.Drawing.Size(255, 152)
        Me.checkListBoxDT_MergeFields.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.checkListBoxDT_MergeFields.TabIndex = 3
        '
        'UiGroupBoxCombineFieldsChecks
        '
        Me.UiGroupBoxCombineFieldsChecks.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Office2007Tab
        Me.UiGroupBoxCombineFieldsChecks.Controls.Add(Me.UiButtonDeleteCombineFields)
        Me.UiGroupBoxCombineFieldsChecks.Controls.Add(Me.UiCheckBoxAllMultiSelect)
        Me.UiGroupBoxCombineFieldsChecks.Controls.Add(Me.UiCheckBoxAllBoolean)
        Me.UiGroupBoxCombineFieldsChecks.Controls.Add(Me.UiCheckBoxAllTextArea)
        Me.UiGroupBoxCombineFieldsChecks.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxCombineFieldsChecks.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBoxCombineFieldsChecks.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxCombineFieldsChecks.Name = "UiGroupBoxCombineFieldsChecks"
        Me.UiGroupBoxCombineFieldsChecks.Size = New System.Drawing.Size(255, 40)
        Me.UiGroupBoxCombineFieldsChecks.TabIndex = 2
        Me.UiGroupBoxCombineFieldsChecks.Text = "Select All Fields Of Type:"
        Me.UiGroupBoxCombineFieldsChecks.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonDeleteCombineFields
        '
        Me.UiButtonDeleteCombineFields.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonDeleteCombineFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonDeleteCombineFields.HighlightActiveButton = False
        Me.UiButtonDeleteCombineFields.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonDeleteCombineFields.Location = New System.Drawing.Point(205, 14)
        Me.UiButtonDeleteCombineFields.Name = "UiButtonDeleteCombineFields"
        Me.UiButtonDeleteCombineFields.Size = New System.Drawing.Size(44, 21)
        Me.UiButtonDeleteCombineFields.TabIndex = 1
        Me.UiButtonDeleteCombineFields.Text = "Clear"
        Me.UiButtonDeleteCombineFields.UseCompatibleTextRendering = True
        Me.UiButtonDeleteCombineFields.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxAllMultiSelect
        '
        Me.UiCheckBoxAllMultiSelect.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxAllMultiSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiCheckBoxAllMultiSelect.Location = New System.Drawing.Point(120, 15)
        Me.UiCheckBoxAllMultiSelect.Name = "UiCheckBoxAllMultiSelect"
        Me.UiCheckBoxAllMultiSelect.Size = New System.Drawing.Size(79, 18)
        Me.UiCheckBoxAllMultiSelect.TabIndex = 0
        Me.UiCheckBoxAllMultiSelect.Text = "Multi-Select"
        Me.UiCheckBoxAllMultiSelect.UseCompatibleTextRendering = True
        Me.UiCheckBoxAllMultiSelect.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxAllBoolean
        '
        Me.UiCheckBoxAllBoolean.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxAllBoolean.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiCheckBoxAllBoolean.Location = New System.Drawing.Point(66, 15)
        Me.UiCheckBoxAllBoolean.Name = "UiCheckBoxAllBoolean"
        Me.UiCheckBoxAllBoolean.Size = New System.Drawing.Size(59, 18)
        Me.UiCheckBoxAllBoolean.TabIndex = 0
        Me.UiCheckBoxAllBoolean.Text = "Boolean"
        Me.UiCheckBoxAllBoolean.UseCompatibleTextRendering = True
        Me.UiCheckBoxAllBoolean.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxAllTextArea
        '
        Me.UiCheckBoxAllTextArea.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxAllTextArea.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiCheckBoxAllTextArea.Location = New System.Drawing.Point(4, 15)
        Me.UiCheckBoxAllTextArea.Name = "UiCheckBoxAllTextArea"
        Me.UiCheckBoxAllTextArea.Size = New System.Drawing.Size(65, 18)
        Me.UiCheckBoxAllTextArea.TabIndex = 0
        Me.UiCheckBoxAllTextArea.Text = "TextArea"
        Me.UiCheckBoxAllTextArea.UseCompatibleTextRendering = True
        Me.UiCheckBoxAllTextArea.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox9
        '
        Me.UiGroupBox9.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox9.Controls.Add(Me.TextBoxCustom)
        Me.UiGroupBox9.Controls.Add(Me.UiRadioButtonUseCustom)
        Me.UiGroupBox9.Controls.Add(Me.UiRadioButtonUseCRLF)
        Me.UiGroupBox9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox9.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBox9.Location = New System.Drawing.Point(0, 192)
        Me.UiGroupBox9.Name = "UiGroupBox9"
        Me.UiGroupBox9.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.UiGroupBox9.Size = New System.Drawing.Size(255, 40)
        Me.UiGroupBox9.TabIndex = 1
        Me.UiGroupBox9.Text = "Long Text Area field separator"
        Me.UiGroupBox9.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxCustom
        '
        Me.TextBoxCustom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxCustom.Enabled = False
        Me.TextBoxCustom.Location = New System.Drawing.Point(129, 16)
        Me.TextBoxCustom.Name = "TextBoxCustom"
        Me.TextBoxCustom.Size = New System.Drawing.Size(123, 20)
        Me.TextBoxCustom.TabIndex = 2
        '
        'UiRadioButtonUseCustom
        '
        Me.UiRadioButtonUseCustom.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonUseCustom.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiRadioButtonUseCustom.Location = New System.Drawing.Point(63, 16)
        Me.UiRadioButtonUseCustom.Name = "UiRadioButtonUseCustom"
        Me.UiRadioButtonUseCustom.Size = New System.Drawing.Size(66, 21)
        Me.UiRadioButtonUseCustom.TabIndex = 4
        Me.UiRadioButtonUseCustom.Text = "Custom"
        Me.UiRadioButtonUseCustom.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonUseCRLF
        '
        Me.UiRadioButtonUseCRLF.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonUseCRLF.Checked = True
        Me.UiRadioButtonUseCRLF.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiRadioButtonUseCRLF.Location = New System.Drawing.Point(3, 16)
        Me.UiRadioButtonUseCRLF.Name = "UiRadioButtonUseCRLF"
        Me.UiRadioButtonUseCRLF.Size = New System.Drawing.Size(60, 21)
        Me.UiRadioButtonUseCRLF.TabIndex = 3
        Me.UiRadioButtonUseCRLF.TabStop = True
        Me.UiRadioButtonUseCRLF.Text = "CR/LF"
        Me.UiRadioButtonUseCRLF.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ExplorerBarContainerControl8
        '
        Me.ExplorerBarContainerControl8.Controls.Add(Me.Panel2)
        Me.ExplorerBarContainerControl8.Location = New System.Drawing.Point(9, 673)
        Me.ExplorerBarContainerControl8.Name = "ExplorerBarContainerControl8"
        Me.ExplorerBarContainerControl8.Size = New System.Drawing.Size(239, 59)
        Me.ExplorerBarContainerControl8.TabIndex = 11
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.UiCheckBoxUseSalesforceMerge)
        Me.Panel2.Controls.Add(Me.IntegerUpDownMergeBatchSize)
        Me.Panel2.Controls.Add(Me.LabelMergeBatchSize)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(239, 59)
        Me.Panel2.TabIndex = 15
        '
        'UiCheckBoxUseSalesforceMerge
        '
        Me.UiCheckBoxUseSalesforceMerge.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxUseSalesforceMerge.Location = New System.Drawing.Point(8, 4)
        Me.UiCheckBoxUseSalesforceMerge.Name = "UiCheckBoxUseSalesforceMerge"
        Me.UiCheckBoxUseSalesforceMerge.Size = New System.Drawing.Size(214, 23)
        Me.UiCheckBoxUseSalesforceMerge.TabIndex = 12
        Me.UiCheckBoxUseSalesforceMerge.Text = "Use Salesforce Merge"
        Me.UiCheckBoxUseSalesforceMerge.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'IntegerUpDownMergeBatchSize
        '
        Me.IntegerUpDownMergeBatchSize.Location = New System.Drawing.Point(104, 28)
        Me.IntegerUpDownMergeBatchSize.Maximum = 200
        Me.IntegerUpDownMergeBatchSize.Minimum = 1
        Me.IntegerUpDownMergeBatchSize.Name = "IntegerUpDownMergeBatchSize"
        Me.IntegerUpDownMergeBatchSize.Size = New System.Drawing.Size(56, 20)
        Me.IntegerUpDownMergeBatchSize.TabIndex = 13
        Me.IntegerUpDownMergeBatchSize.Value = 5
        Me.IntegerUpDownMergeBatchSize.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelMergeBatchSize
        '
        Me.LabelMergeBatchSize.Location = New System.Drawing.Point(5, 32)
        Me.LabelMergeBatchSize.Name = "LabelMergeBatchSize"
        Me.LabelMergeBatchSize.Size = New System.Drawing.Size(108, 18)
        Me.LabelMergeBatchSize.TabIndex = 14
        Me.LabelMergeBatchSize.Text = "Merge Batch Size:"
        '
        'ExplorerBarContainerControl4
        '
        Me.ExplorerBarContainerControl4.Controls.Add(Me.checkListBoxDT_MergeObjects)
        Me.ExplorerBarContainerControl4.Location = New System.Drawing.Point(9, 768)
        Me.ExplorerBarContainerControl4.Name = "ExplorerBarContainerControl4"
        Me.ExplorerBarContainerControl4.Size = New System.Drawing.Size(239, 150)
        Me.ExplorerBarContainerControl4.TabIndex = 4
        '
        'checkListBoxDT_MergeObjects
        '
        Me.checkListBoxDT_MergeObjects.AllowSelectionCheck = True
        Me.checkListBoxDT_MergeObjects.CheckBoxes = True
        Me.checkListBoxDT_MergeObjects.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.checkListBoxDT_MergeObjects.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.checkListBoxDT_MergeObjects.ContentPanel.Name = ""
        Me.checkListBoxDT_MergeObjects.ContentPanel.Size = New System.Drawing.Size(235, 146)
        Me.checkListBoxDT_MergeObjects.ContentPanel.TabIndex = 3
        Me.checkListBoxDT_MergeObjects.ContentPanel.TabStop = False
        Me.checkListBoxDT_MergeObjects.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkListBoxDT_MergeObjects.Dock = System.Windows.Forms.DockStyle.Fill
        BorderCornerShape21.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape21.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape21.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape21.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        TreeViewFormatStyle21.BorderCornerShape = BorderCornerShape21
        Me.checkListBoxDT_MergeObjects.FormatStyle = TreeViewFormatStyle21
        Me.checkListBoxDT_MergeObjects.KeySearchMode = LidorSystems.IntegralUI.Lists.KeySearchMode.MatchFirstLetter
        Me.checkListBoxDT_MergeObjects.Location = New System.Drawing.Point(0, 0)
        Me.checkListBoxDT_MergeObjects.Name = "checkListBoxDT_MergeObjects"
        Me.checkListBoxDT_MergeObjects.ScrollBarUseTheme = True
        Me.checkListBoxDT_MergeObjects.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Style1
        Me.checkListBoxDT_MergeObjects.ShowLines = False
        Me.checkListBoxDT_MergeObjects.ShowPlusMinus = False
        Me.checkListBoxDT_MergeObjects.Size = New System.Drawing.Size(239, 150)
        Me.checkListBoxDT_MergeObjects.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.checkListBoxDT_MergeObjects.TabIndex = 0
        '
        'ExplorerBarContainerControl5
        '
        Me.ExplorerBarContainerControl5.Controls.Add(Me.GridEXReassignOwners)
        Me.ExplorerBarContainerControl5.Location = New System.Drawing.Point(9, 834)
        Me.ExplorerBarContainerControl5.Name = "ExplorerBarContainerControl5"
        Me.ExplorerBarContainerControl5.Size = New System.Drawing.Size(255, 150)
        Me.ExplorerBarContainerControl5.TabIndex = 5
        Me.ExplorerBarContainerControl5.Visible = False
        '
        'GridEXReassignOwners
        '
        Me.GridEXReassignOwners.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXReassignOwners.Location = New System.Drawing.Point(0, 0)
        Me.GridEXReassignOwners.Name = "GridEXReassignOwners"
        Me.GridEXReassignOwners.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXReassignOwners.Size = New System.Drawing.Size(255, 150)
        Me.GridEXReassignOwners.TabIndex = 0
        Me.GridEXReassignOwners.UseCompatibleTextRendering = True
        Me.GridEXReassignOwners.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXReassignOwners.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Standard
        Me.GridEXReassignOwners.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ExplorerBarContainerControl9
        '
        Me.ExplorerBarContainerControl9.AutoSize = True
        Me.ExplorerBarContainerControl9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExplorerBarContainerControl9.Controls.Add(Me.UiGroupBoxTaskCreation)
        Me.ExplorerBarContainerControl9.Controls.Add(Me.UiGroupBox4)
        Me.ExplorerBarContainerControl9.Controls.Add(Me.UiGroupBox3)
        Me.ExplorerBarContainerControl9.Controls.Add(Me.UiGroupBox5)
        Me.ExplorerBarContainerControl9.Controls.Add(Me.UiGroupBoxCampaign)
        Me.ExplorerBarContainerControl9.Controls.Add(Me.UiGroupBox2)
        Me.ExplorerBarContainerControl9.Location = New System.Drawing.Point(9, 990)
        Me.ExplorerBarContainerControl9.MinimumSize = New System.Drawing.Size(245, 20)
        Me.ExplorerBarContainerControl9.Name = "ExplorerBarContainerControl9"
        Me.ExplorerBarContainerControl9.Size = New System.Drawing.Size(245, 472)
        Me.ExplorerBarContainerControl9.TabIndex = 24
        '
        'UiGroupBoxTaskCreation
        '
        Me.UiGroupBoxTaskCreation.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Office2007Tab
        Me.UiGroupBoxTaskCreation.BorderColor = System.Drawing.Color.Black
        Me.UiGroupBoxTaskCreation.Controls.Add(Me.TextBoxSubject)
        Me.UiGroupBoxTaskCreation.Controls.Add(Me.LabelSubject)
        Me.UiGroupBoxTaskCreation.Controls.Add(Me.UiRadioButtonCurrentOwner)
        Me.UiGroupBoxTaskCreation.Controls.Add(Me.UiRadioButtonMasterOwner)
        Me.UiGroupBoxTaskCreation.Controls.Add(Me.UiCheckBoxTaskPerMerge)
        Me.UiGroupBoxTaskCreation.Controls.Add(Me.UiCheckBoxCreateSummaryEmail)
        Me.UiGroupBoxTaskCreation.Controls.Add(Me.UiCheckBoxSummeryTask)
        Me.UiGroupBoxTaskCreation.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxTaskCreation.Location = New System.Drawing.Point(0, 315)
        Me.UiGroupBoxTaskCreation.Name = "UiGroupBoxTaskCreation"
        Me.UiGroupBoxTaskCreation.Size = New System.Drawing.Size(245, 157)
        Me.UiGroupBoxTaskCreation.TabIndex = 6
        Me.UiGroupBoxTaskCreation.Text = "Task Creation"
        Me.UiGroupBoxTaskCreation.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxSubject
        '
        Me.TextBoxSubject.Enabled = False
        Me.TextBoxSubject.Location = New System.Drawing.Point(66, 79)
        Me.TextBoxSubject.Name = "TextBoxSubject"
        Me.TextBoxSubject.Size = New System.Drawing.Size(172, 20)
        Me.TextBoxSubject.TabIndex = 3
        Me.TextBoxSubject.Text = "Records Merged"
        '
        'LabelSubject
        '
        Me.LabelSubject.AutoSize = True
        Me.LabelSubject.BackColor = System.Drawing.Color.Transparent
        Me.LabelSubject.Enabled = False
        Me.LabelSubject.Location = New System.Drawing.Point(19, 82)
        Me.LabelSubject.Name = "LabelSubject"
        Me.LabelSubject.Size = New System.Drawing.Size(46, 13)
        Me.LabelSubject.TabIndex = 2
        Me.LabelSubject.Text = "Subject:"
        '
        'UiRadioButtonCurrentOwner
        '
        Me.UiRadioButtonCurrentOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonCurrentOwner.Enabled = False
        Me.UiRadioButtonCurrentOwner.Location = New System.Drawing.Point(22, 127)
        Me.UiRadioButtonCurrentOwner.Name = "UiRadioButtonCurrentOwner"
        Me.UiRadioButtonCurrentOwner.Size = New System.Drawing.Size(173, 16)
        Me.UiRadioButtonCurrentOwner.TabIndex = 1
        Me.UiRadioButtonCurrentOwner.Text = "Assign To Current User"
        Me.UiRadioButtonCurrentOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonMasterOwner
        '
        Me.UiRadioButtonMasterOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonMasterOwner.Checked = True
        Me.UiRadioButtonMasterOwner.Enabled = False
        Me.UiRadioButtonMasterOwner.Location = New System.Drawing.Point(22, 105)
        Me.UiRadioButtonMasterOwner.Name = "UiRadioButtonMasterOwner"
        Me.UiRadioButtonMasterOwner.Size = New System.Drawing.Size(173, 16)
        Me.UiRadioButtonMasterOwner.TabIndex = 1
        Me.UiRadioButtonMasterOwner.TabStop = True
        Me.UiRadioButtonMasterOwner.Text = "Assign To Master Owner"
        Me.UiRadioButtonMasterOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxTaskPerMerge
        '
        Me.UiCheckBoxTaskPerMerge.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxTaskPerMerge.Location = New System.Drawing.Point(8, 60)
        Me.UiCheckBoxTaskPerMerge.Name = "UiCheckBoxTaskPerMerge"
        Me.UiCheckBoxTaskPerMerge.Size = New System.Drawing.Size(230, 16)
        Me.UiCheckBoxTaskPerMerge.TabIndex = 0
        Me.UiCheckBoxTaskPerMerge.Text = "Create Task Per Merge"
        Me.UiCheckBoxTaskPerMerge.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxCreateSummaryEmail
        '
        Me.UiCheckBoxCreateSummaryEmail.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxCreateSummaryEmail.Location = New System.Drawing.Point(8, 38)
        Me.UiCheckBoxCreateSummaryEmail.Name = "UiCheckBoxCreateSummaryEmail"
        Me.UiCheckBoxCreateSummaryEmail.Size = New System.Drawing.Size(230, 16)
        Me.UiCheckBoxCreateSummaryEmail.TabIndex = 0
        Me.UiCheckBoxCreateSummaryEmail.Text = "Create Summary Email"
        Me.UiCheckBoxCreateSummaryEmail.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxSummeryTask
        '
        Me.UiCheckBoxSummeryTask.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxSummeryTask.Location = New System.Drawing.Point(8, 19)
        Me.UiCheckBoxSummeryTask.Name = "UiCheckBoxSummeryTask"
        Me.UiCheckBoxSummeryTask.Size = New System.Drawing.Size(230, 16)
        Me.UiCheckBoxSummeryTask.TabIndex = 0
        Me.UiCheckBoxSummeryTask.Text = "Create Summary Task"
        Me.UiCheckBoxSummeryTask.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox4
        '
        Me.UiGroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBox4.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox4.BorderColor = System.Drawing.Color.Black
        Me.UiGroupBox4.Controls.Add(Me.UiCheckBoxReparentClone)
        Me.UiGroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox4.Location = New System.Drawing.Point(0, 275)
        Me.UiGroupBox4.Name = "UiGroupBox4"
        Me.UiGroupBox4.Size = New System.Drawing.Size(245, 40)
        Me.UiGroupBox4.TabIndex = 3
        Me.UiGroupBox4.Text = "Cloned Custom Objects"
        Me.UiGroupBox4.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxReparentClone
        '
        Me.UiCheckBoxReparentClone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiCheckBoxReparentClone.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxReparentClone.Checked = True
        Me.UiCheckBoxReparentClone.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UiCheckBoxReparentClone.Location = New System.Drawing.Point(8, 16)
        Me.UiCheckBoxReparentClone.Name = "UiCheckBoxReparentClone"
        Me.UiCheckBoxReparentClone.Size = New System.Drawing.Size(224, 16)
        Me.UiCheckBoxReparentClone.TabIndex = 0
        Me.UiCheckBoxReparentClone.Text = "Re-Parent SubObjects"
        Me.UiCheckBoxReparentClone.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox3
        '
        Me.UiGroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBox3.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox3.BorderColor = System.Drawing.Color.Black
        Me.UiGroupBox3.Controls.Add(Me.UiComboBoxLogField)
        Me.UiGroupBox3.Controls.Add(Me.UiCheckBoxExtraField)
        Me.UiGroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox3.Location = New System.Drawing.Point(0, 231)
        Me.UiGroupBox3.Name = "UiGroupBox3"
        Me.UiGroupBox3.Size = New System.Drawing.Size(245, 44)
        Me.UiGroupBox3.TabIndex = 2
        Me.UiGroupBox3.Text = "Extra Field Logging"
        Me.UiGroupBox3.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiComboBoxLogField
        '
        Me.UiComboBoxLogField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiComboBoxLogField.Enabled = False
        Me.UiComboBoxLogField.Location = New System.Drawing.Point(73, 17)
        Me.UiComboBoxLogField.Name = "UiComboBoxLogField"
        Me.UiComboBoxLogField.Size = New System.Drawing.Size(167, 20)
        Me.UiComboBoxLogField.TabIndex = 1
        Me.UiComboBoxLogField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxExtraField
        '
        Me.UiCheckBoxExtraField.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxExtraField.Location = New System.Drawing.Point(8, 18)
        Me.UiCheckBoxExtraField.Name = "UiCheckBoxExtraField"
        Me.UiCheckBoxExtraField.Size = New System.Drawing.Size(71, 18)
        Me.UiCheckBoxExtraField.TabIndex = 2
        Me.UiCheckBoxExtraField.Text = "Log Field"
        Me.UiCheckBoxExtraField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox5
        '
        Me.UiGroupBox5.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBox5.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox5.BorderColor = System.Drawing.Color.Black
        Me.UiGroupBox5.Controls.Add(Me.LabelInactiveOwnershipWarning)
        Me.UiGroupBox5.Controls.Add(Me.UiRadioButtonReassignToMaster)
        Me.UiGroupBox5.Controls.Add(Me.UiRadioButtonReassignToCurrentUser)
        Me.UiGroupBox5.Controls.Add(Me.UiRadioButtonKeepOwnership)
        Me.UiGroupBox5.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox5.Location = New System.Drawing.Point(0, 124)
        Me.UiGroupBox5.Name = "UiGroupBox5"
        Me.UiGroupBox5.Size = New System.Drawing.Size(245, 107)
        Me.UiGroupBox5.TabIndex = 4
        Me.UiGroupBox5.Text = "Inactive Ownership Exceptions"
        Me.UiGroupBox5.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelInactiveOwnershipWarning
        '
        Me.LabelInactiveOwnershipWarning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInactiveOwnershipWarning.BackColor = System.Drawing.Color.Transparent
        Me.LabelInactiveOwnershipWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInactiveOwnershipWarning.ForeColor = System.Drawing.Color.Red
        Me.LabelInactiveOwnershipWarning.Location = New System.Drawing.Point(8, 76)
        Me.LabelInactiveOwnershipWarning.Name = "LabelInactiveOwnershipWarning"
        Me.LabelInactiveOwnershipWarning.Size = New System.Drawing.Size(224, 16)
        Me.LabelInactiveOwnershipWarning.TabIndex = 1
        Me.LabelInactiveOwnershipWarning.Text = "*** Must have a free Salesforce license available"
        '
        'UiRadioButtonReassignToMaster
        '
        Me.UiRadioButtonReassignToMaster.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiRadioButtonReassignToMaster.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonReassignToMaster.CheckedValue = CType(2, Long)
        Me.UiRadioButtonReassignToMaster.Location = New System.Drawing.Point(8, 16)
        Me.UiRadioButtonReassignToMaster.Name = "UiRadioButtonReassignToMaster"
        Me.UiRadioButtonReassignToMaster.Size = New System.Drawing.Size(224, 16)
        Me.UiRadioButtonReassignToMaster.TabIndex = 0
        Me.UiRadioButtonReassignToMaster.Text = "Reassign to Master"
        Me.UiRadioButtonReassignToMaster.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonReassignToCurrentUser
        '
        Me.UiRadioButtonReassignToCurrentUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiRadioButtonReassignToCurrentUser.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonReassignToCurrentUser.CheckedValue = CType(1, Long)
        Me.UiRadioButtonReassignToCurrentUser.Location = New System.Drawing.Point(8, 36)
        Me.UiRadioButtonReassignToCurrentUser.Name = "UiRadioButtonReassignToCurrentUser"
        Me.UiRadioButtonReassignToCurrentUser.Size = New System.Drawing.Size(224, 16)
        Me.UiRadioButtonReassignToCurrentUser.TabIndex = 0
        Me.UiRadioButtonReassignToCurrentUser.Text = "Reassign to Current User"
        Me.UiRadioButtonReassignToCurrentUser.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonKeepOwnership
        '
        Me.UiRadioButtonKeepOwnership.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiRadioButtonKeepOwnership.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonKeepOwnership.Location = New System.Drawing.Point(8, 56)
        Me.UiRadioButtonKeepOwnership.Name = "UiRadioButtonKeepOwnership"
        Me.UiRadioButtonKeepOwnership.Size = New System.Drawing.Size(224, 16)
        Me.UiRadioButtonKeepOwnership.TabIndex = 0
        Me.UiRadioButtonKeepOwnership.Text = "Keep Ownership ***"
        Me.UiRadioButtonKeepOwnership.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxCampaign
        '
        Me.UiGroupBoxCampaign.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxCampaign.BorderColor = System.Drawing.Color.Black
        Me.UiGroupBoxCampaign.Controls.Add(Me.UiRadioButtonRecent)
        Me.UiGroupBoxCampaign.Controls.Add(Me.UiRadioButtonMaster)
        Me.UiGroupBoxCampaign.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxCampaign.Location = New System.Drawing.Point(0, 78)
        Me.UiGroupBoxCampaign.Name = "UiGroupBoxCampaign"
        Me.UiGroupBoxCampaign.Size = New System.Drawing.Size(245, 46)
        Me.UiGroupBoxCampaign.TabIndex = 5
        Me.UiGroupBoxCampaign.Text = "Duplicate Campaign Exception"
        Me.UiGroupBoxCampaign.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonRecent
        '
        Me.UiRadioButtonRecent.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonRecent.Location = New System.Drawing.Point(100, 19)
        Me.UiRadioButtonRecent.Name = "UiRadioButtonRecent"
        Me.UiRadioButtonRecent.Size = New System.Drawing.Size(122, 20)
        Me.UiRadioButtonRecent.TabIndex = 0
        Me.UiRadioButtonRecent.Text = "Use Most Recent"
        Me.UiRadioButtonRecent.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonMaster
        '
        Me.UiRadioButtonMaster.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonMaster.Checked = True
        Me.UiRadioButtonMaster.Location = New System.Drawing.Point(11, 19)
        Me.UiRadioButtonMaster.Name = "UiRadioButtonMaster"
        Me.UiRadioButtonMaster.Size = New System.Drawing.Size(89, 20)
        Me.UiRadioButtonMaster.TabIndex = 0
        Me.UiRadioButtonMaster.TabStop = True
        Me.UiRadioButtonMaster.Text = "Use Master"
        Me.UiRadioButtonMaster.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox2.BorderColor = System.Drawing.Color.Black
        Me.UiGroupBox2.Controls.Add(Me.TextBoxPrefix)
        Me.UiGroupBox2.Controls.Add(Me.UiComboBoxField)
        Me.UiGroupBox2.Controls.Add(Me.Label2)
        Me.UiGroupBox2.Controls.Add(Me.Label5)
        Me.UiGroupBox2.Controls.Add(Me.UiRadioButtonDelete)
        Me.UiGroupBox2.Controls.Add(Me.UiRadioButtonRename)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(245, 78)
        Me.UiGroupBox2.TabIndex = 1
        Me.UiGroupBox2.Text = "Non-Master Records"
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxPrefix
        '
        Me.TextBoxPrefix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxPrefix.Enabled = False
        Me.TextBoxPrefix.Location = New System.Drawing.Point(104, 40)
        Me.TextBoxPrefix.Name = "TextBoxPrefix"
        Me.TextBoxPrefix.Size = New System.Drawing.Size(135, 20)
        Me.TextBoxPrefix.TabIndex = 1
        Me.TextBoxPrefix.Text = "DELETE***"
        '
        'UiComboBoxField
        '
        Me.UiComboBoxField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiComboBoxField.Enabled = False
        Me.UiComboBoxField.Location = New System.Drawing.Point(104, 16)
        Me.UiComboBoxField.Name = "UiComboBoxField"
        Me.UiComboBoxField.Size = New System.Drawing.Size(135, 20)
        Me.UiComboBoxField.TabIndex = 0
        Me.UiComboBoxField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(60, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Field:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(60, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Prefix:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UiRadioButtonDelete
        '
        Me.UiRadioButtonDelete.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonDelete.Checked = True
        Me.UiRadioButtonDelete.Location = New System.Drawing.Point(4, 20)
        Me.UiRadioButtonDelete.Name = "UiRadioButtonDelete"
        Me.UiRadioButtonDelete.Size = New System.Drawing.Size(56, 16)
        Me.UiRadioButtonDelete.TabIndex = 0
        Me.UiRadioButtonDelete.TabStop = True
        Me.UiRadioButtonDelete.Text = "Delete"
        Me.UiRadioButtonDelete.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonRename
        '
        Me.UiRadioButtonRename.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonRename.Location = New System.Drawing.Point(4, 40)
        Me.UiRadioButtonRename.Name = "UiRadioButtonRename"
        Me.UiRadioButtonRename.Size = New System.Drawing.Size(56, 16)
        Me.UiRadioButtonRename.TabIndex = 0
        Me.UiRadioButtonRename.Text = "Prefix"
        Me.UiRadioButtonRename.VisualStyleManager = Me.VisualStyleManagerMain
        '
        '_GroupBoxStage_03
        '
        Me._GroupBoxStage_03.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me._GroupBoxStage_03.Controls.Add(Me.helpIcon_180)
        Me._GroupBoxStage_03.Controls.Add(Me.FindGridEx1)
        Me._GroupBoxStage_03.Controls.Add(Me.GridEXDupes)
        Me._GroupBoxStage_03.Controls.Add(Me.UiGroupBox1)
        Me._GroupBoxStage_03.Controls.Add(Me.PanelSep)
        Me._GroupBoxStage_03.Controls.Add(Me.StatusCtl)
        Me._GroupBoxStage_03.Controls.Add(Me.ExplorerBarDedupe)
        Me._GroupBoxStage_03.Dock = System.Windows.Forms.DockStyle.Fill
        Me._GroupBoxStage_03.Location = New System.Drawing.Point(0, 0)
        Me._GroupBoxStage_03.Name = "_GroupBoxStage_03"
        Me._GroupBoxStage_03.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me._GroupBoxStage_03.Size = New System.Drawing.Size(1193, 988)
        Me._GroupBoxStage_03.TabIndex = 3
        Me._GroupBoxStage_03.Text = "Single Table Deduplication Step 3 - Deduplication"
        Me._GroupBoxStage_03.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'helpIcon_180
        '
        Me.helpIcon_180.BackColor = System.Drawing.Color.Transparent
        Me.helpIcon_180.IconHelpText = resources.GetString("helpIcon_180.IconHelpText")
        Me.helpIcon_180.IconIndex = 180
        Me.helpIcon_180.IconNumber = 7
        Me.helpIcon_180.Location = New System.Drawing.Point(254, 0)
        Me.helpIcon_180.Name = "helpIcon_180"
        Me.helpIcon_180.Size = New System.Drawing.Size(24, 24)
        Me.helpIcon_180.TabIndex = 9
        '
        'FindGridEx1
        '
        Me.FindGridEx1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FindGridEx1.Location = New System.Drawing.Point(229, 408)
        Me.FindGridEx1.Name = "FindGridEx1"
        Me.FindGridEx1.Size = New System.Drawing.Size(262, 45)
        Me.FindGridEx1.SurpressColumnHeaderClickEvent = False
        Me.FindGridEx1.TabIndex = 8
        Me.FindGridEx1.Visible = False
        '
        'GridEXDupes
        '
        Me.GridEXDupes.AllowRemoveColumns = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEXDupes.DataSource = Me.LeftRebar1.CommandBars
        Me.GridEXDupes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXDupes.Location = New System.Drawing.Point(3, 20)
        Me.GridEXDupes.Name = "GridEXDupes"
        Me.GridEXDupes.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXDupes.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        Me.GridEXDupes.Size = New System.Drawing.Size(881, 889)
        Me.GridEXDupes.TabIndex = 5
        Me.GridEXDupes.UseCompatibleTextRendering = True
        Me.GridEXDupes.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXDupes.VisualStyleAreas.TreeGliphsStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXDupes.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LeftRebar1
        '
        Me.LeftRebar1.CommandManager = Me.UiCommandManager1
        Me.LeftRebar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftRebar1.Location = New System.Drawing.Point(0, 0)
        Me.LeftRebar1.Name = "LeftRebar1"
        Me.LeftRebar1.Size = New System.Drawing.Size(0, 1028)
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.BottomRebar1
        Me.UiCommandManager1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.checked, Me.unchecked, Me.auto2, Me.all, Me.gridall, Me.gridchecked, Me.gridunchecked})
        Me.UiCommandManager1.ContainerControl = Me
        Me.UiCommandManager1.ContextMenus.AddRange(New Janus.Windows.UI.CommandBars.UIContextMenu() {Me.UiContextMenu1, Me.gridcontrol})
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
        Me.BottomRebar1.Location = New System.Drawing.Point(0, 1028)
        Me.BottomRebar1.Name = "BottomRebar1"
        Me.BottomRebar1.Size = New System.Drawing.Size(1193, 0)
        '
        'checked
        '
        Me.checked.Key = "checked"
        Me.checked.Name = "checked"
        Me.checked.Text = "Checked"
        '
        'unchecked
        '
        Me.unchecked.Key = "unchecked"
        Me.unchecked.Name = "unchecked"
        Me.unchecked.Text = "Unchecked"
        '
        'auto2
        '
        Me.auto2.Key = "auto"
        Me.auto2.Name = "auto2"
        Me.auto2.Text = "Auto Icons"
        '
        'all
        '
        Me.all.Key = "all"
        Me.all.Name = "all"
        Me.all.Text = "All"
        '
        'gridall
        '
        Me.gridall.Key = "gridall"
        Me.gridall.Name = "gridall"
        Me.gridall.Text = "All"
        '
        'gridchecked
        '
        Me.gridchecked.Key = "gridchecked"
        Me.gridchecked.Name = "gridchecked"
        Me.gridchecked.Text = "Checked"
        '
        'gridunchecked
        '
        Me.gridunchecked.Key = "gridunchecked"
        Me.gridunchecked.Name = "gridunchecked"
        Me.gridunchecked.Text = "Unchecked"
        '
        'UiContextMenu1
        '
        Me.UiContextMenu1.CommandManager = Me.UiCommandManager1
        Me.UiContextMenu1.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.all1, Me.checked1, Me.unchecked1})
        Me.UiContextMenu1.Key = "applyrule"
        Me.UiContextMenu1.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.UiContextMenu1.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'all1
        '
        Me.all1.Key = "all"
        Me.all1.Name = "all1"
        '
        'checked1
        '
        Me.checked1.Key = "checked"
        Me.checked1.Name = "checked1"
        '
        'unchecked1
        '
        Me.unchecked1.Key = "unchecked"
        Me.unchecked1.Name = "unchecked1"
        '
        'gridcontrol
        '
        Me.gridcontrol.CommandManager = Me.UiCommandManager1
        Me.gridcontrol.Commands.AddRange(New Janus.Windows.UI.CommandBars.UICommand() {Me.gridall1, Me.gridchecked1, Me.gridunchecked1})
        Me.gridcontrol.Key = "gridcontrol"
        Me.gridcontrol.UseThemes = Janus.Windows.UI.InheritableBoolean.[True]
        Me.gridcontrol.VisualStyle = Janus.Windows.UI.VisualStyle.Office2007
        '
        'gridall1
        '
        Me.gridall1.Key = "gridall"
        Me.gridall1.Name = "gridall1"
        Me.gridall1.Text = "All"
        '
        'gridchecked1
        '
        Me.gridchecked1.Key = "gridchecked"
        Me.gridchecked1.Name = "gridchecked1"
        Me.gridchecked1.Text = "Checked"
        '
        'gridunchecked1
        '
        Me.gridunchecked1.Key = "gridunchecked"
        Me.gridunchecked1.Name = "gridunchecked1"
        '
        'RightRebar1
        '
        Me.RightRebar1.CommandManager = Me.UiCommandManager1
        Me.RightRebar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightRebar1.Location = New System.Drawing.Point(1193, 0)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.Size = New System.Drawing.Size(0, 1028)
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandManager = Me.UiCommandManager1
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(1193, 0)
        '
        'uIButtonGridDisplay
        '
        Me.uIButtonGridDisplay.AllowDrop = True
        Me.uIButtonGridDisplay.AssociatedUICommand = "gridall"
        Me.uIButtonGridDisplay.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.UiCommandManager1.SetContextMenu(Me.uIButtonGridDisplay, Me.gridcontrol)
        Me.uIButtonGridDisplay.DropDownContextMenu = Me.gridcontrol
        Me.uIButtonGridDisplay.HighlightActiveButton = False
        Me.uIButtonGridDisplay.Location = New System.Drawing.Point(6, 17)
        Me.uIButtonGridDisplay.Name = "uIButtonGridDisplay"
        Me.uIButtonGridDisplay.Size = New System.Drawing.Size(157, 16)
        Me.uIButtonGridDisplay.TabIndex = 3
        Me.uIButtonGridDisplay.Text = "Show All"
        Me.uIButtonGridDisplay.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonRuletoChecked
        '
        Me.UiButtonRuletoChecked.AssociatedUICommand = "all"
        Me.UiButtonRuletoChecked.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.DropDown
        Me.UiCommandManager1.SetContextMenu(Me.UiButtonRuletoChecked, Me.UiContextMenu1)
        Me.UiButtonRuletoChecked.DropDownContextMenu = Me.UiContextMenu1
        Me.UiButtonRuletoChecked.HighlightActiveButton = False
        Me.UiButtonRuletoChecked.Location = New System.Drawing.Point(6, 17)
        Me.UiButtonRuletoChecked.Name = "UiButtonRuletoChecked"
        Me.UiButtonRuletoChecked.Size = New System.Drawing.Size(135, 16)
        Me.UiButtonRuletoChecked.TabIndex = 1
        Me.UiButtonRuletoChecked.Text = "Apply to All"
        Me.UiButtonRuletoChecked.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me.UiGroupBox1.Controls.Add(Me.HelpIcon8)
        Me.UiGroupBox1.Controls.Add(Me.Panel1)
        Me.UiGroupBox1.Controls.Add(Me.UiGroupBox8)
        Me.UiGroupBox1.Controls.Add(Me.UiGroupBox7)
        Me.UiGroupBox1.Controls.Add(Me.UiGroupBox6)
        Me.UiGroupBox1.Controls.Add(Me.UiGroupBox10)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(3, 909)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(881, 76)
        Me.UiGroupBox1.TabIndex = 7
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon8
        '
        Me.HelpIcon8.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon8.IconHelpText = resources.GetString("HelpIcon8.IconHelpText")
        Me.HelpIcon8.IconIndex = 92
        Me.HelpIcon8.IconNumber = 8
        Me.HelpIcon8.Location = New System.Drawing.Point(748, 3)
        Me.HelpIcon8.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon8.Name = "HelpIcon8"
        Me.HelpIcon8.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon8.TabIndex = 18
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.UiProgressBarMerge)
        Me.Panel1.Controls.Add(Me.LabelNumberDupes)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 59)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(881, 17)
        Me.Panel1.TabIndex = 6
        '
        'UiProgressBarMerge
        '
        Me.UiProgressBarMerge.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiProgressBarMerge.Location = New System.Drawing.Point(537, 0)
        Me.UiProgressBarMerge.Name = "UiProgressBarMerge"
        Me.UiProgressBarMerge.Size = New System.Drawing.Size(344, 17)
        Me.UiProgressBarMerge.TabIndex = 3
        Me.UiProgressBarMerge.Visible = False
        Me.UiProgressBarMerge.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelNumberDupes
        '
        Me.LabelNumberDupes.BackColor = System.Drawing.Color.Transparent
        Me.LabelNumberDupes.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelNumberDupes.ForeColor = System.Drawing.Color.Red
        Me.LabelNumberDupes.Location = New System.Drawing.Point(0, 0)
        Me.LabelNumberDupes.Name = "LabelNumberDupes"
        Me.LabelNumberDupes.Size = New System.Drawing.Size(537, 17)
        Me.LabelNumberDupes.TabIndex = 2
        Me.LabelNumberDupes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UiGroupBox8
        '
        Me.UiGroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.UiGroupBox8.BorderColor = System.Drawing.Color.Black
        Me.UiGroupBox8.Controls.Add(Me.UiButton1)
        Me.UiGroupBox8.Controls.Add(Me.UiButtonExportData)
        Me.UiGroupBox8.Location = New System.Drawing.Point(413, 0)
        Me.UiGroupBox8.Name = "UiGroupBox8"
        Me.UiGroupBox8.Size = New System.Drawing.Size(116, 58)
        Me.UiGroupBox8.TabIndex = 5
        Me.UiGroupBox8.Text = "Grid Setup"
        Me.UiGroupBox8.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButton1
        '
        Me.UiButton1.HighlightActiveButton = False
        Me.UiButton1.Location = New System.Drawing.Point(6, 17)
        Me.UiButton1.Name = "UiButton1"
        Me.UiButton1.Size = New System.Drawing.Size(102, 16)
        Me.UiButton1.TabIndex = 1
        Me.UiButton1.Text = "Show More Fields"
        Me.UiButton1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonExportData
        '
        Me.UiButtonExportData.HighlightActiveButton = False
        Me.UiButtonExportData.Location = New System.Drawing.Point(6, 36)
        Me.UiButtonExportData.Name = "UiButtonExportData"
        Me.UiButtonExportData.Size = New System.Drawing.Size(102, 16)
        Me.UiButtonExportData.TabIndex = 1
        Me.UiButtonExportData.Text = "Export Grid Data"
        Me.UiButtonExportData.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox7
        '
        Me.UiGroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.UiGroupBox7.BorderColor = System.Drawing.Color.Black
        Me.UiGroupBox7.Controls.Add(Me.UiButtonRuletoChecked)
        Me.UiGroupBox7.Location = New System.Drawing.Point(260, 0)
        Me.UiGroupBox7.Name = "UiGroupBox7"
        Me.UiGroupBox7.Size = New System.Drawing.Size(147, 59)
        Me.UiGroupBox7.TabIndex = 4
        Me.UiGroupBox7.Text = "Current Master Rule"
        Me.UiGroupBox7.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox6
        '
        Me.UiGroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.UiGroupBox6.BorderColor = System.Drawing.Color.Black
        Me.UiGroupBox6.Controls.Add(Me.UiButtonClearAll)
        Me.UiGroupBox6.Controls.Add(Me.UiButtonCheckNone)
        Me.UiGroupBox6.Controls.Add(Me.UiButtonExpand)
        Me.UiGroupBox6.Controls.Add(Me.UiButtonCheckAll)
        Me.UiGroupBox6.Controls.Add(Me.UiButtonCollapse)
        Me.UiGroupBox6.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox6.Name = "UiGroupBox6"
        Me.UiGroupBox6.Size = New System.Drawing.Size(254, 59)
        Me.UiGroupBox6.TabIndex = 3
        Me.UiGroupBox6.Text = "Duplicate Set Control"
        Me.UiGroupBox6.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClearAll
        '
        Me.UiButtonClearAll.HighlightActiveButton = False
        Me.UiButtonClearAll.Location = New System.Drawing.Point(173, 17)
        Me.UiButtonClearAll.Name = "UiButtonClearAll"
        Me.UiButtonClearAll.Size = New System.Drawing.Size(75, 16)
        Me.UiButtonClearAll.TabIndex = 1
        Me.UiButtonClearAll.Text = "Clear All"
        Me.UiButtonClearAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCheckNone
        '
        Me.UiButtonCheckNone.HighlightActiveButton = False
        Me.UiButtonCheckNone.Location = New System.Drawing.Point(92, 37)
        Me.UiButtonCheckNone.Name = "UiButtonCheckNone"
        Me.UiButtonCheckNone.Size = New System.Drawing.Size(75, 16)
        Me.UiButtonCheckNone.TabIndex = 1
        Me.UiButtonCheckNone.Text = "Uncheck All"
        Me.UiButtonCheckNone.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonExpand
        '
        Me.UiButtonExpand.HighlightActiveButton = False
        Me.UiButtonExpand.Location = New System.Drawing.Point(11, 17)
        Me.UiButtonExpand.Name = "UiButtonExpand"
        Me.UiButtonExpand.Size = New System.Drawing.Size(75, 16)
        Me.UiButtonExpand.TabIndex = 1
        Me.UiButtonExpand.Text = "Expand All"
        Me.UiButtonExpand.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCheckAll
        '
        Me.UiButtonCheckAll.HighlightActiveButton = False
        Me.UiButtonCheckAll.Location = New System.Drawing.Point(92, 17)
        Me.UiButtonCheckAll.Name = "UiButtonCheckAll"
        Me.UiButtonCheckAll.Size = New System.Drawing.Size(75, 16)
        Me.UiButtonCheckAll.TabIndex = 1
        Me.UiButtonCheckAll.Text = "Check All"
        Me.UiButtonCheckAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCollapse
        '
        Me.UiButtonCollapse.HighlightActiveButton = False
        Me.UiButtonCollapse.Location = New System.Drawing.Point(11, 37)
        Me.UiButtonCollapse.Name = "UiButtonCollapse"
        Me.UiButtonCollapse.Size = New System.Drawing.Size(75, 16)
        Me.UiButtonCollapse.TabIndex = 1
        Me.UiButtonCollapse.Text = "Collapse All"
        Me.UiButtonCollapse.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox10
        '
        Me.UiGroupBox10.BackColor = System.Drawing.Color.Transparent
        Me.UiGroupBox10.BorderColor = System.Drawing.Color.Black
        Me.UiGroupBox10.Controls.Add(Me.uIButtonGridDisplay)
        Me.UiGroupBox10.Controls.Add(Me.UiCheckBoxShowGridScroll)
        Me.UiGroupBox10.Location = New System.Drawing.Point(535, 0)
        Me.UiGroupBox10.Name = "UiGroupBox10"
        Me.UiGroupBox10.Size = New System.Drawing.Size(172, 58)
        Me.UiGroupBox10.TabIndex = 19
        Me.UiGroupBox10.Text = "Grid Display"
        Me.UiGroupBox10.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxShowGridScroll
        '
        Me.UiCheckBoxShowGridScroll.Location = New System.Drawing.Point(6, 33)
        Me.UiCheckBoxShowGridScroll.Name = "UiCheckBoxShowGridScroll"
        Me.UiCheckBoxShowGridScroll.Size = New System.Drawing.Size(157, 20)
        Me.UiCheckBoxShowGridScroll.TabIndex = 0
        Me.UiCheckBoxShowGridScroll.Text = "Show grid horizontal scroll"
        Me.UiCheckBoxShowGridScroll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'PanelSep
        '
        Me.PanelSep.BackColor = System.Drawing.Color.Transparent
        Me.PanelSep.Controls.Add(Me.ButtonSep)
        Me.PanelSep.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelSep.Location = New System.Drawing.Point(884, 20)
        Me.PanelSep.Name = "PanelSep"
        Me.PanelSep.Size = New System.Drawing.Size(16, 965)
        Me.PanelSep.TabIndex = 6
        '
        'ButtonSep
        '
        Me.ButtonSep.Location = New System.Drawing.Point(0, 160)
        Me.ButtonSep.Name = "ButtonSep"
        Me.ButtonSep.Size = New System.Drawing.Size(16, 176)
        Me.ButtonSep.TabIndex = 0
        Me.ButtonSep.Text = ">"
        Me.ButtonSep.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'StatusCtl
        '
        Me.StatusCtl.BackColor = System.Drawing.SystemColors.Control
        Me.StatusCtl.IsCancelled = False
        Me.StatusCtl.Location = New System.Drawing.Point(69, 74)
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
        Me.StatusCtl.TabIndex = 7
        '
        'ExplorerBarDedupe
        '
        Me.ExplorerBarDedupe.Controls.Add(Me.HelpIcon_GroupReassignToMasterOwner)
        Me.ExplorerBarDedupe.Controls.Add(Me.HelpIcon_GrouptOptions)
        Me.ExplorerBarDedupe.Controls.Add(Me.HelpIcon_GroupMasterRule)
        Me.ExplorerBarDedupe.Controls.Add(Me.HelpIconUseSalesforceMerge)
        Me.ExplorerBarDedupe.Controls.Add(Me.ExplorerBarContainerControl1)
        Me.ExplorerBarDedupe.Controls.Add(Me.ExplorerBarContainerControl2)
        Me.ExplorerBarDedupe.Controls.Add(Me.ExplorerBarContainerControl3)
        Me.ExplorerBarDedupe.Controls.Add(Me.ExplorerBarContainerControl4)
        Me.ExplorerBarDedupe.Controls.Add(Me.ExplorerBarContainerControl5)
        Me.ExplorerBarDedupe.Controls.Add(Me.ExplorerBarContainerControl6)
        Me.ExplorerBarDedupe.Controls.Add(Me.ExplorerBarContainerControl8)
        Me.ExplorerBarDedupe.Controls.Add(Me.ExplorerBarContainerControl7)
        Me.ExplorerBarDedupe.Controls.Add(Me.ExplorerBarContainerControl9)
        Me.ExplorerBarDedupe.Controls.Add(Me.ExplorerBarContainerControl10)
        Me.ExplorerBarDedupe.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExplorerBarDedupe.FlatBorderColor = System.Drawing.SystemColors.ControlDark
        Me.ExplorerBarDedupe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ExplorerBarItem1.Container = True
        ExplorerBarItem1.ContainerControl = Me.ExplorerBarContainerControl1
        ExplorerBarItem1.ContainerHeight = 145
        ExplorerBarItem1.Key = "Item1"
        ExplorerBarItem1.Text = "New Item"
        ExplorerBarGroup1.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem1})
        ExplorerBarGroup1.Key = "GroupMasterRule"
        ExplorerBarGroup1.Text = "Master Rule"
        ExplorerBarItem2.Container = True
        ExplorerBarItem2.ContainerControl = Me.ExplorerBarContainerControl10
        ExplorerBarItem2.ContainerHeight = 120
        ExplorerBarItem2.Key = "Item1"
        ExplorerBarItem2.Text = "New Item"
        ExplorerBarGroup2.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem2})
        ExplorerBarGroup2.Key = "FieldRules"
        ExplorerBarGroup2.Text = "Field Rules"
        ExplorerBarGroup3.Expanded = False
        ExplorerBarItem3.Container = True
        ExplorerBarItem3.ContainerControl = Me.ExplorerBarContainerControl6
        ExplorerBarItem3.ContainerHeight = 25
        ExplorerBarItem3.Key = "Item2"
        ExplorerBarItem3.Text = "New Item"
        ExplorerBarItem4.Container = True
        ExplorerBarItem4.ContainerControl = Me.ExplorerBarContainerControl2
        ExplorerBarItem4.ContainerHeight = 150
        ExplorerBarItem4.Key = "Item1"
        ExplorerBarItem4.Text = "New Item"
        ExplorerBarGroup3.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem3, ExplorerBarItem4})
        ExplorerBarGroup3.Key = "GroupUpdateFields"
        ExplorerBarGroup3.Text = "Update Fields Where Master Empty"
        ExplorerBarItem5.Container = True
        ExplorerBarItem5.ContainerControl = Me.ExplorerBarContainerControl3
        ExplorerBarItem5.ContainerHeight = 232
        ExplorerBarItem5.Key = "Item1"
        ExplorerBarItem5.Text = "New Item"
        ExplorerBarGroup4.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem5})
        ExplorerBarGroup4.Key = "GroupMergeFields"
        ExplorerBarGroup4.Text = "Combine Field Values"
        ExplorerBarItem6.Container = True
        ExplorerBarItem6.ContainerControl = Me.ExplorerBarContainerControl8
        ExplorerBarItem6.ContainerHeight = 59
        ExplorerBarItem6.Key = "Item1"
        ExplorerBarGroup5.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem6})
        ExplorerBarGroup5.Key = "GroupMergeType"
        ExplorerBarGroup5.Text = "Use Salesforce Merge"
        ExplorerBarItem7.Container = True
        ExplorerBarItem7.ContainerControl = Me.ExplorerBarContainerControl4
        ExplorerBarItem7.ContainerHeight = 150
        ExplorerBarItem7.Key = "Item1"
        ExplorerBarItem7.Text = "New Item"
        ExplorerBarGroup6.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem7})
        ExplorerBarGroup6.Key = "GroupSubObjects"
        ExplorerBarGroup6.Text = "Merge Objects"
        ExplorerBarGroup7.Expanded = False
        ExplorerBarItem8.Container = True
        ExplorerBarItem8.ContainerControl = Me.ExplorerBarContainerControl5
        ExplorerBarItem8.ContainerHeight = 150
        ExplorerBarItem8.Key = "Item1"
        ExplorerBarItem8.Text = "New Item"
        ExplorerBarGroup7.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem8})
        ExplorerBarGroup7.Key = "GroupOwnership"
        ExplorerBarGroup7.Text = "Reassign To Master Owner"
        ExplorerBarItem9.Container = True
        ExplorerBarItem9.ContainerControl = Me.ExplorerBarContainerControl9
        ExplorerBarItem9.ContainerHeight = 472
        ExplorerBarItem9.Key = "Item1"
        ExplorerBarItem9.Text = "New Item"
        ExplorerBarGroup8.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem9})
        ExplorerBarGroup8.Key = "GroupOptions"
        ExplorerBarGroup8.Text = "Options"
        Me.ExplorerBarDedupe.Groups.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarGroup() {ExplorerBarGroup1, ExplorerBarGroup2, ExplorerBarGroup3, ExplorerBarGroup4, ExplorerBarGroup5, ExplorerBarGroup6, ExplorerBarGroup7, ExplorerBarGroup8})
        Me.ExplorerBarDedupe.Location = New System.Drawing.Point(900, 20)
        Me.ExplorerBarDedupe.Name = "ExplorerBarDedupe"
        Me.ExplorerBarDedupe.OfficeScrollBarStyle = Janus.Windows.ExplorerBar.OfficeScrollBarStyle.FlatScrollBar
        Me.ExplorerBarDedupe.ScrollBarStyle.ButtonAppearance = Janus.Windows.ExplorerBar.ScrollBarAppearance.Flat
        Me.ExplorerBarDedupe.Size = New System.Drawing.Size(290, 965)
        Me.ExplorerBarDedupe.TabIndex = 4
        Me.ExplorerBarDedupe.Text = "ExplorerBarDedupe"
        Me.ExplorerBarDedupe.UseCompatibleTextRendering = True
        Me.ExplorerBarDedupe.VerticalScrollBar = Janus.Windows.ExplorerBar.VerticalScrollBar.ExplorerBar
        Me.ExplorerBarDedupe.VisualStyle = Janus.Windows.ExplorerBar.VisualStyle.Office2007
        Me.ExplorerBarDedupe.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon_GroupReassignToMasterOwner
        '
        Me.HelpIcon_GroupReassignToMasterOwner.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon_GroupReassignToMasterOwner.IconHelpText = resources.GetString("HelpIcon_GroupReassignToMasterOwner.IconHelpText")
        Me.HelpIcon_GroupReassignToMasterOwner.IconIndex = 182
        Me.HelpIcon_GroupReassignToMasterOwner.IconNumber = 12
        Me.HelpIcon_GroupReassignToMasterOwner.Location = New System.Drawing.Point(167, 4)
        Me.HelpIcon_GroupReassignToMasterOwner.Name = "HelpIcon_GroupReassignToMasterOwner"
        Me.HelpIcon_GroupReassignToMasterOwner.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon_GroupReassignToMasterOwner.TabIndex = 30
        '
        'HelpIcon_GrouptOptions
        '
        Me.HelpIcon_GrouptOptions.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon_GrouptOptions.IconHelpText = resources.GetString("HelpIcon_GrouptOptions.IconHelpText")
        Me.HelpIcon_GrouptOptions.IconIndex = 95
        Me.HelpIcon_GrouptOptions.IconNumber = 13
        Me.HelpIcon_GrouptOptions.Location = New System.Drawing.Point(122, 4)
        Me.HelpIcon_GrouptOptions.Name = "HelpIcon_GrouptOptions"
        Me.HelpIcon_GrouptOptions.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon_GrouptOptions.TabIndex = 29
        '
        'HelpIcon_GroupMasterRule
        '
        Me.HelpIcon_GroupMasterRule.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon_GroupMasterRule.IconHelpText = resources.GetString("HelpIcon_GroupMasterRule.IconHelpText")
        Me.HelpIcon_GroupMasterRule.IconIndex = 93
        Me.HelpIcon_GroupMasterRule.IconNumber = 9
        Me.HelpIcon_GroupMasterRule.Location = New System.Drawing.Point(91, 3)
        Me.HelpIcon_GroupMasterRule.Name = "HelpIcon_GroupMasterRule"
        Me.HelpIcon_GroupMasterRule.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon_GroupMasterRule.TabIndex = 28
        '
        'HelpIconUseSalesforceMerge
        '
        Me.HelpIconUseSalesforceMerge.BackColor = System.Drawing.Color.Transparent
        Me.HelpIconUseSalesforceMerge.IconHelpText = resources.GetString("HelpIconUseSalesforceMerge.IconHelpText")
        Me.HelpIconUseSalesforceMerge.IconIndex = 94
        Me.HelpIconUseSalesforceMerge.IconNumber = 11
        Me.HelpIconUseSalesforceMerge.Location = New System.Drawing.Point(207, 4)
        Me.HelpIconUseSalesforceMerge.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIconUseSalesforceMerge.Name = "HelpIconUseSalesforceMerge"
        Me.HelpIconUseSalesforceMerge.Size = New System.Drawing.Size(24, 24)
        Me.HelpIconUseSalesforceMerge.TabIndex = 18
        '
        'ExplorerBarContainerControl7
        '
        Me.ExplorerBarContainerControl7.AutoSize = True
        Me.ExplorerBarContainerControl7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExplorerBarContainerControl7.Location = New System.Drawing.Point(9, 527)
        Me.ExplorerBarContainerControl7.Name = "ExplorerBarContainerControl7"
        Me.ExplorerBarContainerControl7.Size = New System.Drawing.Size(0, 0)
        Me.ExplorerBarContainerControl7.TabIndex = 22
        '
        '_GroupBoxStage_02
        '
        Me._GroupBoxStage_02.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me._GroupBoxStage_02.Controls.Add(Me.uIGroupBoxMatchCond)
        Me._GroupBoxStage_02.Controls.Add(Me.HelpIcon6)
        Me._GroupBoxStage_02.Controls.Add(Me.UiGroupBoxReplaceLists)
        Me._GroupBoxStage_02.Dock = System.Windows.Forms.DockStyle.Fill
        Me._GroupBoxStage_02.Location = New System.Drawing.Point(0, 0)
        Me._GroupBoxStage_02.Name = "_GroupBoxStage_02"
        Me._GroupBoxStage_02.Size = New System.Drawing.Size(1193, 988)
        Me._GroupBoxStage_02.TabIndex = 4
        Me._GroupBoxStage_02.Text = "Single Table Deduplication Step 2 - Mapping"
        Me._GroupBoxStage_02.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxMatchCond
        '
        Me.uIGroupBoxMatchCond.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me.uIGroupBoxMatchCond.Controls.Add(Me.MatchCond)
        Me.uIGroupBoxMatchCond.Controls.Add(Me.UiGroupBoxScore)
        Me.uIGroupBoxMatchCond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxMatchCond.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxMatchCond.Location = New System.Drawing.Point(3, 64)
        Me.uIGroupBoxMatchCond.Name = "uIGroupBoxMatchCond"
        Me.uIGroupBoxMatchCond.Size = New System.Drawing.Size(1187, 921)
        Me.uIGroupBoxMatchCond.TabIndex = 19
        Me.uIGroupBoxMatchCond.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'MatchCond
        '
        Me.MatchCond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MatchCond.FromObject = "Lead"
        Me.MatchCond.FromObjectField = ""
        Me.MatchCond.FromObjectFieldCaption = "Lead Field"
        Me.MatchCond.Location = New System.Drawing.Point(0, 0)
        Me.MatchCond.MappingDataSet = Nothing
        Me.MatchCond.Margin = New System.Windows.Forms.Padding(4)
        Me.MatchCond.MatchBlankName = "BlankMatch"
        Me.MatchCond.MatchDataTableName = ""
        Me.MatchCond.MatchFieldName = "MatchField"
        Me.MatchCond.MatchFieldNameCaption = "Field to Match"
        Me.MatchCond.Name = "MatchCond"
        Me.MatchCond.SfdcObject = ""
        Me.MatchCond.ShowFromField = False
        Me.MatchCond.ShowFromObjectField = False
        Me.MatchCond.ShowMatchBlank = True
        Me.MatchCond.ShowRelationships = True
        Me.MatchCond.ShowScoreColumn = False
        Me.MatchCond.Size = New System.Drawing.Size(1187, 878)
        Me.MatchCond.TabIndex = 6
        '
        'UiGroupBoxScore
        '
        Me.UiGroupBoxScore.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me.UiGroupBoxScore.Controls.Add(Me.uICheckBoxUseScoreBasedDeDuping)
        Me.UiGroupBoxScore.Controls.Add(Me.lblLabelScore)
        Me.UiGroupBoxScore.Controls.Add(Me.integerUpDownScore)
        Me.UiGroupBoxScore.Controls.Add(Me.lblLabelMaxScore)
        Me.UiGroupBoxScore.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxScore.Location = New System.Drawing.Point(0, 878)
        Me.UiGroupBoxScore.Name = "UiGroupBoxScore"
        Me.UiGroupBoxScore.Size = New System.Drawing.Size(1187, 43)
        Me.UiGroupBoxScore.TabIndex = 20
        Me.UiGroupBoxScore.Text = "Score Based Settings"
        Me.UiGroupBoxScore.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uICheckBoxUseScoreBasedDeDuping
        '
        Me.uICheckBoxUseScoreBasedDeDuping.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBoxUseScoreBasedDeDuping.Location = New System.Drawing.Point(21, 14)
        Me.uICheckBoxUseScoreBasedDeDuping.Name = "uICheckBoxUseScoreBasedDeDuping"
        Me.uICheckBoxUseScoreBasedDeDuping.Size = New System.Drawing.Size(205, 17)
        Me.uICheckBoxUseScoreBasedDeDuping.TabIndex = 6
        Me.uICheckBoxUseScoreBasedDeDuping.Text = "Use Score Based DeDuplication"
        Me.uICheckBoxUseScoreBasedDeDuping.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'lblLabelScore
        '
        Me.lblLabelScore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLabelScore.AutoSize = True
        Me.lblLabelScore.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelScore.Enabled = False
        Me.lblLabelScore.Location = New System.Drawing.Point(904, 17)
        Me.lblLabelScore.Name = "lblLabelScore"
        Me.lblLabelScore.Size = New System.Drawing.Size(120, 13)
        Me.lblLabelScore.TabIndex = 4
        Me.lblLabelScore.Text = "Duplicate Target Score:"
        Me.lblLabelScore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'integerUpDownScore
        '
        Me.integerUpDownScore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.integerUpDownScore.Enabled = False
        Me.integerUpDownScore.Location = New System.Drawing.Point(1030, 13)
        Me.integerUpDownScore.Maximum = 0
        Me.integerUpDownScore.Name = "integerUpDownScore"
        Me.integerUpDownScore.Size = New System.Drawing.Size(100, 20)
        Me.integerUpDownScore.TabIndex = 3
        Me.integerUpDownScore.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'lblLabelMaxScore
        '
        Me.lblLabelMaxScore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLabelMaxScore.AutoSize = True
        Me.lblLabelMaxScore.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelMaxScore.Enabled = False
        Me.lblLabelMaxScore.Location = New System.Drawing.Point(1136, 17)
        Me.lblLabelMaxScore.Name = "lblLabelMaxScore"
        Me.lblLabelMaxScore.Size = New System.Drawing.Size(48, 13)
        Me.lblLabelMaxScore.TabIndex = 5
        Me.lblLabelMaxScore.Text = "(Max ??)"
        Me.lblLabelMaxScore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HelpIcon6
        '
        Me.HelpIcon6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon6.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon6.IconHelpText = resources.GetString("HelpIcon6.IconHelpText")
        Me.HelpIcon6.IconIndex = 91
        Me.HelpIcon6.IconNumber = 6
        Me.HelpIcon6.Location = New System.Drawing.Point(269, 955)
        Me.HelpIcon6.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon6.Name = "HelpIcon6"
        Me.HelpIcon6.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon6.TabIndex = 18
        '
        'UiGroupBoxReplaceLists
        '
        Me.UiGroupBoxReplaceLists.BackColor = System.Drawing.Color.Transparent
        Me.UiGroupBoxReplaceLists.Controls.Add(Me.HelpIcon5)
        Me.UiGroupBoxReplaceLists.Controls.Add(Me.UiButtonReplaceListEdit)
        Me.UiGroupBoxReplaceLists.Controls.Add(Me.UiButtonNickNameList)
        Me.UiGroupBoxReplaceLists.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxReplaceLists.Location = New System.Drawing.Point(3, 16)
        Me.UiGroupBoxReplaceLists.Name = "UiGroupBoxReplaceLists"
        Me.UiGroupBoxReplaceLists.Size = New System.Drawing.Size(1187, 48)
        Me.UiGroupBoxReplaceLists.TabIndex = 5
        Me.UiGroupBoxReplaceLists.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2007
        Me.UiGroupBoxReplaceLists.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon5
        '
        Me.HelpIcon5.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon5.IconHelpText = resources.GetString("HelpIcon5.IconHelpText")
        Me.HelpIcon5.IconIndex = 90
        Me.HelpIcon5.IconNumber = 5
        Me.HelpIcon5.Location = New System.Drawing.Point(326, 16)
        Me.HelpIcon5.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon5.Name = "HelpIcon5"
        Me.HelpIcon5.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon5.TabIndex = 18
        '
        'UiButtonReplaceListEdit
        '
        Me.UiButtonReplaceListEdit.Location = New System.Drawing.Point(8, 16)
        Me.UiButtonReplaceListEdit.Name = "UiButtonReplaceListEdit"
        Me.UiButtonReplaceListEdit.Size = New System.Drawing.Size(152, 23)
        Me.UiButtonReplaceListEdit.TabIndex = 0
        Me.UiButtonReplaceListEdit.Text = "Edit Account Cleaning  List"
        Me.UiButtonReplaceListEdit.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonNickNameList
        '
        Me.UiButtonNickNameList.Location = New System.Drawing.Point(168, 16)
        Me.UiButtonNickNameList.Name = "UiButtonNickNameList"
        Me.UiButtonNickNameList.Size = New System.Drawing.Size(152, 23)
        Me.UiButtonNickNameList.TabIndex = 0
        Me.UiButtonNickNameList.Text = "Edit Nickname List"
        Me.UiButtonNickNameList.VisualStyleManager = Me.VisualStyleManagerMain
        '
        '_Panel_Bottom_NextPreva
        '
        Me._Panel_Bottom_NextPreva.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me._Panel_Bottom_NextPreva.Controls.Add(Me.HelpIconMergeChecked_96)
        Me._Panel_Bottom_NextPreva.Controls.Add(Me.HelpIconSaveClearScenario_178)
        Me._Panel_Bottom_NextPreva.Controls.Add(Me.UiButtonClearScenario)
        Me._Panel_Bottom_NextPreva.Controls.Add(Me.UiButtonSaveScenario)
        Me._Panel_Bottom_NextPreva.Controls.Add(Me.ButtonPrev)
        Me._Panel_Bottom_NextPreva.Controls.Add(Me.ButtonNext)
        Me._Panel_Bottom_NextPreva.Dock = System.Windows.Forms.DockStyle.Bottom
        Me._Panel_Bottom_NextPreva.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me._Panel_Bottom_NextPreva.Location = New System.Drawing.Point(0, 988)
        Me._Panel_Bottom_NextPreva.Name = "_Panel_Bottom_NextPreva"
        Me._Panel_Bottom_NextPreva.Size = New System.Drawing.Size(1193, 40)
        Me._Panel_Bottom_NextPreva.TabIndex = 5
        Me._Panel_Bottom_NextPreva.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIconMergeChecked_96
        '
        Me.HelpIconMergeChecked_96.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIconMergeChecked_96.BackColor = System.Drawing.Color.Transparent
        Me.HelpIconMergeChecked_96.IconHelpText = resources.GetString("HelpIconMergeChecked_96.IconHelpText")
        Me.HelpIconMergeChecked_96.IconIndex = 96
        Me.HelpIconMergeChecked_96.IconNumber = 14
        Me.HelpIconMergeChecked_96.Location = New System.Drawing.Point(1028, 0)
        Me.HelpIconMergeChecked_96.Name = "HelpIconMergeChecked_96"
        Me.HelpIconMergeChecked_96.Size = New System.Drawing.Size(24, 24)
        Me.HelpIconMergeChecked_96.TabIndex = 3
        '
        'HelpIconSaveClearScenario_178
        '
        Me.HelpIconSaveClearScenario_178.BackColor = System.Drawing.Color.Transparent
        Me.HelpIconSaveClearScenario_178.IconHelpText = resources.GetString("HelpIconSaveClearScenario_178.IconHelpText")
        Me.HelpIconSaveClearScenario_178.IconIndex = 178
        Me.HelpIconSaveClearScenario_178.IconNumber = 0
        Me.HelpIconSaveClearScenario_178.Location = New System.Drawing.Point(252, 6)
        Me.HelpIconSaveClearScenario_178.Name = "HelpIconSaveClearScenario_178"
        Me.HelpIconSaveClearScenario_178.Size = New System.Drawing.Size(24, 24)
        Me.HelpIconSaveClearScenario_178.TabIndex = 2
        '
        'UiButtonClearScenario
        '
        Me.UiButtonClearScenario.HighlightActiveButton = False
        Me.UiButtonClearScenario.Image = CType(resources.GetObject("UiButtonClearScenario.Image"), System.Drawing.Image)
        Me.UiButtonClearScenario.Location = New System.Drawing.Point(134, 8)
        Me.UiButtonClearScenario.Name = "UiButtonClearScenario"
        Me.UiButtonClearScenario.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonClearScenario.TabIndex = 1
        Me.UiButtonClearScenario.Text = "Clear Scenario"
        Me.UiButtonClearScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSaveScenario
        '
        Me.UiButtonSaveScenario.HighlightActiveButton = False
        Me.UiButtonSaveScenario.Image = CType(resources.GetObject("UiButtonSaveScenario.Image"), System.Drawing.Image)
        Me.UiButtonSaveScenario.Location = New System.Drawing.Point(16, 8)
        Me.UiButtonSaveScenario.Name = "UiButtonSaveScenario"
        Me.UiButtonSaveScenario.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonSaveScenario.TabIndex = 1
        Me.UiButtonSaveScenario.Text = "Save Scenario"
        Me.UiButtonSaveScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ButtonPrev
        '
        Me.ButtonPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPrev.HighlightActiveButton = False
        Me.ButtonPrev.Location = New System.Drawing.Point(870, 8)
        Me.ButtonPrev.Name = "ButtonPrev"
        Me.ButtonPrev.Size = New System.Drawing.Size(152, 23)
        Me.ButtonPrev.TabIndex = 0
        Me.ButtonPrev.Text = "Previous"
        Me.ButtonPrev.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ButtonNext
        '
        Me.ButtonNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonNext.HighlightActiveButton = False
        Me.ButtonNext.Location = New System.Drawing.Point(1033, 8)
        Me.ButtonNext.Name = "ButtonNext"
        Me.ButtonNext.Size = New System.Drawing.Size(152, 23)
        Me.ButtonNext.TabIndex = 0
        Me.ButtonNext.Text = "Step 2 Mapping -->"
        Me.ButtonNext.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonLoadScenario
        '
        Me.UiButtonLoadScenario.HighlightActiveButton = False
        Me.UiButtonLoadScenario.Image = CType(resources.GetObject("UiButtonLoadScenario.Image"), System.Drawing.Image)
        Me.UiButtonLoadScenario.Location = New System.Drawing.Point(8, 3)
        Me.UiButtonLoadScenario.Name = "UiButtonLoadScenario"
        Me.UiButtonLoadScenario.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonLoadScenario.TabIndex = 1
        Me.UiButtonLoadScenario.Text = "Load Scenario"
        Me.UiButtonLoadScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        '_GroupBoxStage_01
        '
        Me._GroupBoxStage_01.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me._GroupBoxStage_01.Controls.Add(Me.SplitContainer2)
        Me._GroupBoxStage_01.Dock = System.Windows.Forms.DockStyle.Fill
        Me._GroupBoxStage_01.Location = New System.Drawing.Point(0, 0)
        Me._GroupBoxStage_01.Name = "_GroupBoxStage_01"
        Me._GroupBoxStage_01.Size = New System.Drawing.Size(1193, 988)
        Me._GroupBoxStage_01.TabIndex = 6
        Me._GroupBoxStage_01.Text = "Single Table Deduplication Step 1"
        Me._GroupBoxStage_01.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 16)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.UiGroupBoxMainFieldSelection)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.HelpIcon_SelectRecords_179)
        Me.SplitContainer2.Panel2.Controls.Add(Me.UiTabDuplicateSource)
        Me.SplitContainer2.Size = New System.Drawing.Size(1187, 969)
        Me.SplitContainer2.SplitterDistance = 489
        Me.SplitContainer2.TabIndex = 3
        '
        'UiGroupBoxMainFieldSelection
        '
        Me.UiGroupBoxMainFieldSelection.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBoxMainFieldSelection.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me.UiGroupBoxMainFieldSelection.Controls.Add(Me.SplitContainer3)
        Me.UiGroupBoxMainFieldSelection.Controls.Add(Me.PanelTop)
        Me.UiGroupBoxMainFieldSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxMainFieldSelection.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxMainFieldSelection.Name = "UiGroupBoxMainFieldSelection"
        Me.UiGroupBoxMainFieldSelection.Size = New System.Drawing.Size(1187, 489)
        Me.UiGroupBoxMainFieldSelection.TabIndex = 1
        Me.UiGroupBoxMainFieldSelection.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 40)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.UiGroupBoxScenario)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.UiGroupBoxFieldSelection)
        Me.SplitContainer3.Size = New System.Drawing.Size(1181, 446)
        Me.SplitContainer3.SplitterDistance = 650
        Me.SplitContainer3.TabIndex = 2
        '
        'UiGroupBoxScenario
        '
        Me.UiGroupBoxScenario.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me.UiGroupBoxScenario.Controls.Add(Me.ScenarioDirectory1)
        Me.UiGroupBoxScenario.Controls.Add(Me.UiGroupBoxLoadRunDelScenario)
        Me.UiGroupBoxScenario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxScenario.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxScenario.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxScenario.Name = "UiGroupBoxScenario"
        Me.UiGroupBoxScenario.Size = New System.Drawing.Size(650, 446)
        Me.UiGroupBoxScenario.TabIndex = 0
        Me.UiGroupBoxScenario.Text = "Scenario"
        Me.UiGroupBoxScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ScenarioDirectory1
        '
        Me.ScenarioDirectory1.DescriptionText = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Microsoft S" & _
            "ans Serif;}}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "\viewkind4\uc1\pard\f0\fs17\par" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "}" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.ScenarioDirectory1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ScenarioDirectory1.Location = New System.Drawing.Point(0, 16)
        Me.ScenarioDirectory1.Name = "ScenarioDirectory1"
        Me.ScenarioDirectory1.ol = Nothing
        Me.ScenarioDirectory1.Size = New System.Drawing.Size(650, 397)
        Me.ScenarioDirectory1.TabIndex = 4
        '
        'UiGroupBoxLoadRunDelScenario
        '
        Me.UiGroupBoxLoadRunDelScenario.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBoxLoadRunDelScenario.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me.UiGroupBoxLoadRunDelScenario.Controls.Add(Me.HelpIcon2)
        Me.UiGroupBoxLoadRunDelScenario.Controls.Add(Me.UiButtonLoadScenario)
        Me.UiGroupBoxLoadRunDelScenario.Controls.Add(Me.UiButtonRunScenario)
        Me.UiGroupBoxLoadRunDelScenario.Controls.Add(Me.UiButtonDelete)
        Me.UiGroupBoxLoadRunDelScenario.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxLoadRunDelScenario.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxLoadRunDelScenario.Location = New System.Drawing.Point(0, 413)
        Me.UiGroupBoxLoadRunDelScenario.Name = "UiGroupBoxLoadRunDelScenario"
        Me.UiGroupBoxLoadRunDelScenario.Size = New System.Drawing.Size(650, 30)
        Me.UiGroupBoxLoadRunDelScenario.TabIndex = 3
        Me.UiGroupBoxLoadRunDelScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon2
        '
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 88
        Me.HelpIcon2.IconNumber = 3
        Me.HelpIcon2.Location = New System.Drawing.Point(370, 3)
        Me.HelpIcon2.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 18
        '
        'UiButtonRunScenario
        '
        Me.UiButtonRunScenario.HighlightActiveButton = False
        Me.UiButtonRunScenario.Image = CType(resources.GetObject("UiButtonRunScenario.Image"), System.Drawing.Image)
        Me.UiButtonRunScenario.Location = New System.Drawing.Point(128, 3)
        Me.UiButtonRunScenario.Name = "UiButtonRunScenario"
        Me.UiButtonRunScenario.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonRunScenario.TabIndex = 0
        Me.UiButtonRunScenario.Text = "Run Scenario"
        Me.UiButtonRunScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonDelete
        '
        Me.UiButtonDelete.HighlightActiveButton = False
        Me.UiButtonDelete.Image = CType(resources.GetObject("UiButtonDelete.Image"), System.Drawing.Image)
        Me.UiButtonDelete.Location = New System.Drawing.Point(248, 3)
        Me.UiButtonDelete.Name = "UiButtonDelete"
        Me.UiButtonDelete.Size = New System.Drawing.Size(112, 23)
        Me.UiButtonDelete.TabIndex = 0
        Me.UiButtonDelete.Text = "Delete Scenario"
        Me.UiButtonDelete.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxFieldSelection
        '
        Me.UiGroupBoxFieldSelection.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me.UiGroupBoxFieldSelection.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBoxFieldSelection.Controls.Add(Me.fsShowFields)
        Me.UiGroupBoxFieldSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxFieldSelection.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxFieldSelection.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxFieldSelection.Name = "UiGroupBoxFieldSelection"
        Me.UiGroupBoxFieldSelection.Size = New System.Drawing.Size(527, 446)
        Me.UiGroupBoxFieldSelection.TabIndex = 0
        Me.UiGroupBoxFieldSelection.Text = "Fields to show on found duplicates"
        Me.UiGroupBoxFieldSelection.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 87
        Me.HelpIcon1.IconNumber = 2
        Me.HelpIcon1.Location = New System.Drawing.Point(500, 3)
        Me.HelpIcon1.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 18
        '
        'fsShowFields
        '
        Me.fsShowFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fsShowFields.FieldObject = Nothing
        Me.fsShowFields.HideFieldName = False
        Me.fsShowFields.Location = New System.Drawing.Point(0, 16)
        Me.fsShowFields.Margin = New System.Windows.Forms.Padding(4)
        Me.fsShowFields.Name = "fsShowFields"
        Me.fsShowFields.ShowRelationships = True
        Me.fsShowFields.Size = New System.Drawing.Size(527, 427)
        Me.fsShowFields.TabIndex = 19
        '
        'PanelTop
        '
        Me.PanelTop.BackColor = System.Drawing.Color.Transparent
        Me.PanelTop.Controls.Add(Me.HelpIcon7)
        Me.PanelTop.Controls.Add(Me.UiCheckBoxShowPortalUsers)
        Me.PanelTop.Controls.Add(Me.UiComboBoxDedupeObject)
        Me.PanelTop.Controls.Add(Me.TextBoxShortScenarioDescription)
        Me.PanelTop.Controls.Add(Me.label_STD_ShortDescription)
        Me.PanelTop.Controls.Add(Me.Label3)
        Me.PanelTop.Controls.Add(Me.UiButtonUseObject)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(3, 8)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(1181, 32)
        Me.PanelTop.TabIndex = 1
        '
        'HelpIcon7
        '
        Me.HelpIcon7.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon7.IconHelpText = resources.GetString("HelpIcon7.IconHelpText")
        Me.HelpIcon7.IconIndex = 86
        Me.HelpIcon7.IconNumber = 1
        Me.HelpIcon7.Location = New System.Drawing.Point(373, 1)
        Me.HelpIcon7.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon7.Name = "HelpIcon7"
        Me.HelpIcon7.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon7.TabIndex = 18
        '
        'UiCheckBoxShowPortalUsers
        '
        Me.UiCheckBoxShowPortalUsers.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxShowPortalUsers.Location = New System.Drawing.Point(404, 3)
        Me.UiCheckBoxShowPortalUsers.Name = "UiCheckBoxShowPortalUsers"
        Me.UiCheckBoxShowPortalUsers.Size = New System.Drawing.Size(114, 23)
        Me.UiCheckBoxShowPortalUsers.TabIndex = 19
        Me.UiCheckBoxShowPortalUsers.Text = "Show Portal Users"
        Me.UiCheckBoxShowPortalUsers.UseCompatibleTextRendering = True
        Me.UiCheckBoxShowPortalUsers.Visible = False
        Me.UiCheckBoxShowPortalUsers.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiComboBoxDedupeObject
        '
        Me.UiComboBoxDedupeObject.Location = New System.Drawing.Point(153, 4)
        Me.UiComboBoxDedupeObject.Name = "UiComboBoxDedupeObject"
        Me.UiComboBoxDedupeObject.Size = New System.Drawing.Size(131, 20)
        Me.UiComboBoxDedupeObject.TabIndex = 1
        Me.UiComboBoxDedupeObject.Text = "None Selected"
        Me.UiComboBoxDedupeObject.UseCompatibleTextRendering = True
        Me.UiComboBoxDedupeObject.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxShortScenarioDescription
        '
        Me.TextBoxShortScenarioDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxShortScenarioDescription.Location = New System.Drawing.Point(638, 6)
        Me.TextBoxShortScenarioDescription.Name = "TextBoxShortScenarioDescription"
        Me.TextBoxShortScenarioDescription.Size = New System.Drawing.Size(540, 20)
        Me.TextBoxShortScenarioDescription.TabIndex = 20
        '
        'label_STD_ShortDescription
        '
        Me.label_STD_ShortDescription.AutoSize = True
        Me.label_STD_ShortDescription.Location = New System.Drawing.Point(524, 9)
        Me.label_STD_ShortDescription.Name = "label_STD_ShortDescription"
        Me.label_STD_ShortDescription.Size = New System.Drawing.Size(112, 17)
        Me.label_STD_ShortDescription.TabIndex = 19
        Me.label_STD_ShortDescription.Text = "Scenario Description:"
        Me.label_STD_ShortDescription.UseCompatibleTextRendering = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(149, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Salesforce object to dedupe:"
        Me.Label3.UseCompatibleTextRendering = True
        '
        'UiButtonUseObject
        '
        Me.UiButtonUseObject.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Menu
        Me.UiButtonUseObject.Location = New System.Drawing.Point(290, 6)
        Me.UiButtonUseObject.Name = "UiButtonUseObject"
        Me.UiButtonUseObject.Size = New System.Drawing.Size(80, 16)
        Me.UiButtonUseObject.TabIndex = 0
        Me.UiButtonUseObject.Text = "Use Object"
        Me.UiButtonUseObject.UseCompatibleTextRendering = True
        Me.UiButtonUseObject.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon_SelectRecords_179
        '
        Me.HelpIcon_SelectRecords_179.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon_SelectRecords_179.IconHelpText = resources.GetString("HelpIcon_SelectRecords_179.IconHelpText")
        Me.HelpIcon_SelectRecords_179.IconIndex = 179
        Me.HelpIcon_SelectRecords_179.IconNumber = 4
        Me.HelpIcon_SelectRecords_179.Location = New System.Drawing.Point(4, -1)
        Me.HelpIcon_SelectRecords_179.Name = "HelpIcon_SelectRecords_179"
        Me.HelpIcon_SelectRecords_179.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon_SelectRecords_179.TabIndex = 3
        '
        'UiTabDuplicateSource
        '
        Me.UiTabDuplicateSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiTabDuplicateSource.Location = New System.Drawing.Point(0, 0)
        Me.UiTabDuplicateSource.Name = "UiTabDuplicateSource"
        Me.UiTabDuplicateSource.Size = New System.Drawing.Size(1187, 476)
        Me.UiTabDuplicateSource.TabIndex = 2
        Me.UiTabDuplicateSource.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage1, Me.UiTabPage5, Me.UiTabPage2, Me.UiTabPage4, Me.UiTabPage3})
        Me.UiTabDuplicateSource.TabsStateStyles.FormatStyle.ForeColor = System.Drawing.Color.Black
        Me.UiTabDuplicateSource.TabsStateStyles.SelectedFormatStyle.ForeColor = System.Drawing.Color.Black
        Me.UiTabDuplicateSource.VisualStyle = Janus.Windows.UI.Tab.TabVisualStyle.Office2007
        Me.UiTabDuplicateSource.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Controls.Add(Me.UiGroupBox2_Where)
        Me.UiTabPage1.Key = "where"
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(1185, 454)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Tag = "where"
        Me.UiTabPage1.Text = "Select records to search"
        '
        'UiGroupBox2_Where
        '
        Me.UiGroupBox2_Where.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBox2_Where.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me.UiGroupBox2_Where.Controls.Add(Me.whereCondObject3)
        Me.UiGroupBox2_Where.Controls.Add(Me.WhereCondObject)
        Me.UiGroupBox2_Where.Controls.Add(Me.PanelObjectConditions)
        Me.UiGroupBox2_Where.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox2_Where.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox2_Where.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox2_Where.Name = "UiGroupBox2_Where"
        Me.UiGroupBox2_Where.Size = New System.Drawing.Size(1185, 454)
        Me.UiGroupBox2_Where.TabIndex = 1
        Me.UiGroupBox2_Where.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'whereCondObject3
        '
        Me.whereCondObject3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.whereCondObject3.Location = New System.Drawing.Point(0, 0)
        Me.whereCondObject3.Name = "whereCondObject3"
        Me.whereCondObject3.Size = New System.Drawing.Size(1047, 454)
        Me.whereCondObject3.TabIndex = 3
        Me.whereCondObject3.wc_ExpertMode = False
        Me.whereCondObject3.wc_Object = Nothing
        Me.whereCondObject3.wc_ShowRelatedFields = True
        Me.whereCondObject3.wc_WhereDataSet = Nothing
        '
        'WhereCondObject
        '
        Me.WhereCondObject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WhereCondObject.Enabled = False
        Me.WhereCondObject.Location = New System.Drawing.Point(0, 0)
        Me.WhereCondObject.metaDataTable = Nothing
        Me.WhereCondObject.Name = "WhereCondObject"
        Me.WhereCondObject.ORcondition = False
        Me.WhereCondObject.Size = New System.Drawing.Size(1047, 454)
        Me.WhereCondObject.SuppressPrompts = False
        Me.WhereCondObject.TabIndex = 2
        Me.WhereCondObject.Visible = False
        '
        'PanelObjectConditions
        '
        Me.PanelObjectConditions.BackColor = System.Drawing.Color.Transparent
        Me.PanelObjectConditions.Controls.Add(Me.HelpIconLimitBySubset_191)
        Me.PanelObjectConditions.Controls.Add(Me.UiButtonSelectLimitWhere)
        Me.PanelObjectConditions.Controls.Add(Me.UiCheckBoxCompare)
        Me.PanelObjectConditions.Controls.Add(Me.UiButtonConvertWhere)
        Me.PanelObjectConditions.Controls.Add(Me.HelpIcon3)
        Me.PanelObjectConditions.Controls.Add(Me.RadioButtonUseAll)
        Me.PanelObjectConditions.Controls.Add(Me.RadioButtonUseConditions)
        Me.PanelObjectConditions.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelObjectConditions.Location = New System.Drawing.Point(1047, 0)
        Me.PanelObjectConditions.Name = "PanelObjectConditions"
        Me.PanelObjectConditions.Size = New System.Drawing.Size(138, 454)
        Me.PanelObjectConditions.TabIndex = 1
        '
        'HelpIconLimitBySubset_191
        '
        Me.HelpIconLimitBySubset_191.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpIconLimitBySubset_191.BackColor = System.Drawing.Color.Transparent
        Me.HelpIconLimitBySubset_191.IconHelpText = resources.GetString("HelpIconLimitBySubset_191.IconHelpText")
        Me.HelpIconLimitBySubset_191.IconIndex = 191
        Me.HelpIconLimitBySubset_191.IconNumber = 0
        Me.HelpIconLimitBySubset_191.Location = New System.Drawing.Point(43, 324)
        Me.HelpIconLimitBySubset_191.Name = "HelpIconLimitBySubset_191"
        Me.HelpIconLimitBySubset_191.Size = New System.Drawing.Size(24, 24)
        Me.HelpIconLimitBySubset_191.TabIndex = 22
        '
        'UiButtonSelectLimitWhere
        '
        Me.UiButtonSelectLimitWhere.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSelectLimitWhere.Enabled = False
        Me.UiButtonSelectLimitWhere.HighlightActiveButton = False
        Me.UiButtonSelectLimitWhere.Location = New System.Drawing.Point(3, 378)
        Me.UiButtonSelectLimitWhere.Name = "UiButtonSelectLimitWhere"
        Me.UiButtonSelectLimitWhere.Size = New System.Drawing.Size(131, 34)
        Me.UiButtonSelectLimitWhere.TabIndex = 21
        Me.UiButtonSelectLimitWhere.Text = "Select Comparison Criteria"
        Me.UiButtonSelectLimitWhere.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxCompare
        '
        Me.UiCheckBoxCompare.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiCheckBoxCompare.Location = New System.Drawing.Point(3, 354)
        Me.UiCheckBoxCompare.Name = "UiCheckBoxCompare"
        Me.UiCheckBoxCompare.Size = New System.Drawing.Size(132, 18)
        Me.UiCheckBoxCompare.TabIndex = 20
        Me.UiCheckBoxCompare.Text = "Filter Match Results"
        Me.UiCheckBoxCompare.UseCompatibleTextRendering = True
        Me.UiCheckBoxCompare.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonConvertWhere
        '
        Me.UiButtonConvertWhere.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonConvertWhere.HighlightActiveButton = False
        Me.UiButtonConvertWhere.Location = New System.Drawing.Point(3, 414)
        Me.UiButtonConvertWhere.Name = "UiButtonConvertWhere"
        Me.UiButtonConvertWhere.Size = New System.Drawing.Size(131, 37)
        Me.UiButtonConvertWhere.TabIndex = 19
        Me.UiButtonConvertWhere.Text = "Use New Where Condition"
        Me.UiButtonConvertWhere.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon3
        '
        Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
        Me.HelpIcon3.IconIndex = 89
        Me.HelpIcon3.IconNumber = 0
        Me.HelpIcon3.Location = New System.Drawing.Point(80, 16)
        Me.HelpIcon3.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon3.Name = "HelpIcon3"
        Me.HelpIcon3.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon3.TabIndex = 18
        '
        'RadioButtonUseAll
        '
        Me.RadioButtonUseAll.Checked = True
        Me.RadioButtonUseAll.Location = New System.Drawing.Point(8, 16)
        Me.RadioButtonUseAll.Name = "RadioButtonUseAll"
        Me.RadioButtonUseAll.Size = New System.Drawing.Size(72, 24)
        Me.RadioButtonUseAll.TabIndex = 0
        Me.RadioButtonUseAll.TabStop = True
        Me.RadioButtonUseAll.Text = "Use all"
        '
        'RadioButtonUseConditions
        '
        Me.RadioButtonUseConditions.Location = New System.Drawing.Point(8, 37)
        Me.RadioButtonUseConditions.Name = "RadioButtonUseConditions"
        Me.RadioButtonUseConditions.Size = New System.Drawing.Size(96, 24)
        Me.RadioButtonUseConditions.TabIndex = 0
        Me.RadioButtonUseConditions.Text = "Use conditions"
        '
        'UiTabPage5
        '
        Me.UiTabPage5.Controls.Add(Me.UiGroupBoxBulkWhere)
        Me.UiTabPage5.Key = "bulk"
        Me.UiTabPage5.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage5.Name = "UiTabPage5"
        Me.UiTabPage5.Size = New System.Drawing.Size(1185, 454)
        Me.UiTabPage5.TabStop = True
        Me.UiTabPage5.Text = "Select records to search (Bulk API)"
        '
        'UiGroupBoxBulkWhere
        '
        Me.UiGroupBoxBulkWhere.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me.UiGroupBoxBulkWhere.Controls.Add(Me.WhereCondBulk)
        Me.UiGroupBoxBulkWhere.Controls.Add(Me.Panel3)
        Me.UiGroupBoxBulkWhere.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxBulkWhere.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxBulkWhere.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxBulkWhere.Name = "UiGroupBoxBulkWhere"
        Me.UiGroupBoxBulkWhere.Size = New System.Drawing.Size(1185, 454)
        Me.UiGroupBoxBulkWhere.TabIndex = 6
        Me.UiGroupBoxBulkWhere.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'WhereCondBulk
        '
        Me.WhereCondBulk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WhereCondBulk.Location = New System.Drawing.Point(0, 0)
        Me.WhereCondBulk.Name = "WhereCondBulk"
        Me.WhereCondBulk.Size = New System.Drawing.Size(1067, 454)
        Me.WhereCondBulk.TabIndex = 5
        Me.WhereCondBulk.wc_ExpertMode = False
        Me.WhereCondBulk.wc_Object = Nothing
        Me.WhereCondBulk.wc_ShowRelatedFields = True
        Me.WhereCondBulk.wc_WhereDataSet = Nothing
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.HelpIconSelectRecordsToSearchBulk_192)
        Me.Panel3.Controls.Add(Me.RadioButtonUseAllBulk)
        Me.Panel3.Controls.Add(Me.RadioButtonUseConditionsBulk)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(1067, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(118, 454)
        Me.Panel3.TabIndex = 4
        '
        'HelpIconSelectRecordsToSearchBulk_192
        '
        Me.HelpIconSelectRecordsToSearchBulk_192.BackColor = System.Drawing.Color.Transparent
        Me.HelpIconSelectRecordsToSearchBulk_192.IconHelpText = resources.GetString("HelpIconSelectRecordsToSearchBulk_192.IconHelpText")
        Me.HelpIconSelectRecordsToSearchBulk_192.IconIndex = 192
        Me.HelpIconSelectRecordsToSearchBulk_192.IconNumber = 0
        Me.HelpIconSelectRecordsToSearchBulk_192.Location = New System.Drawing.Point(80, 16)
        Me.HelpIconSelectRecordsToSearchBulk_192.Name = "HelpIconSelectRecordsToSearchBulk_192"
        Me.HelpIconSelectRecordsToSearchBulk_192.Size = New System.Drawing.Size(24, 24)
        Me.HelpIconSelectRecordsToSearchBulk_192.TabIndex = 20
        '
        'RadioButtonUseAllBulk
        '
        Me.RadioButtonUseAllBulk.Checked = True
        Me.RadioButtonUseAllBulk.Location = New System.Drawing.Point(8, 16)
        Me.RadioButtonUseAllBulk.Name = "RadioButtonUseAllBulk"
        Me.RadioButtonUseAllBulk.Size = New System.Drawing.Size(72, 24)
        Me.RadioButtonUseAllBulk.TabIndex = 0
        Me.RadioButtonUseAllBulk.TabStop = True
        Me.RadioButtonUseAllBulk.Text = "Use all"
        '
        'RadioButtonUseConditionsBulk
        '
        Me.RadioButtonUseConditionsBulk.Location = New System.Drawing.Point(8, 37)
        Me.RadioButtonUseConditionsBulk.Name = "RadioButtonUseConditionsBulk"
        Me.RadioButtonUseConditionsBulk.Size = New System.Drawing.Size(96, 24)
        Me.RadioButtonUseConditionsBulk.TabIndex = 0
        Me.RadioButtonUseConditionsBulk.Text = "Use conditions"
        '
        'UiTabPage2
        '
        Me.UiTabPage2.Controls.Add(Me.HelpIconSelectMasterFile_190)
        Me.UiTabPage2.Controls.Add(Me.DataFileLoader20081)
        Me.UiTabPage2.Controls.Add(Me.UiGroupBoxIDFields)
        Me.UiTabPage2.Key = "file"
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(1185, 454)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Tag = "file"
        Me.UiTabPage2.Text = "Select Master / Non-Master records from file"
        '
        'HelpIconSelectMasterFile_190
        '
        Me.HelpIconSelectMasterFile_190.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIconSelectMasterFile_190.BackColor = System.Drawing.Color.Transparent
        Me.HelpIconSelectMasterFile_190.IconHelpText = resources.GetString("HelpIconSelectMasterFile_190.IconHelpText")
        Me.HelpIconSelectMasterFile_190.IconIndex = 190
        Me.HelpIconSelectMasterFile_190.IconNumber = 0
        Me.HelpIconSelectMasterFile_190.Location = New System.Drawing.Point(1048, 16)
        Me.HelpIconSelectMasterFile_190.Name = "HelpIconSelectMasterFile_190"
        Me.HelpIconSelectMasterFile_190.Size = New System.Drawing.Size(24, 24)
        Me.HelpIconSelectMasterFile_190.TabIndex = 34
        '
        'DataFileLoader20081
        '
        Me.DataFileLoader20081.ConnectionString = ""
        Me.DataFileLoader20081.DataFileName = ""
        Me.DataFileLoader20081.DataFileNameFull = ""
        Me.DataFileLoader20081.DataImportDataSet = Nothing
        Me.DataFileLoader20081.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataFileLoader20081.DontLoadData = False
        Me.DataFileLoader20081.Extension = ""
        Me.DataFileLoader20081.isDataLoaded = False
        Me.DataFileLoader20081.LoadError = False
        Me.DataFileLoader20081.LoadErrorMsg = Nothing
        Me.DataFileLoader20081.Location = New System.Drawing.Point(0, 0)
        Me.DataFileLoader20081.Name = "DataFileLoader20081"
        Me.DataFileLoader20081.ReadAsUtf8 = False
        Me.DataFileLoader20081.ShowPrompts = True
        Me.DataFileLoader20081.Size = New System.Drawing.Size(1185, 414)
        Me.DataFileLoader20081.TabIndex = 32
        Me.DataFileLoader20081.TablePrefix = ""
        Me.DataFileLoader20081.TableRowCount = 0
        '
        'UiGroupBoxIDFields
        '
        Me.UiGroupBoxIDFields.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me.UiGroupBoxIDFields.Controls.Add(Me.HelpIconMasterField_189)
        Me.UiGroupBoxIDFields.Controls.Add(Me.UiComboBoxServantField)
        Me.UiGroupBoxIDFields.Controls.Add(Me.Label4)
        Me.UiGroupBoxIDFields.Controls.Add(Me.UiComboBoxMasterIDField)
        Me.UiGroupBoxIDFields.Controls.Add(Me.Label1)
        Me.UiGroupBoxIDFields.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxIDFields.Location = New System.Drawing.Point(0, 414)
        Me.UiGroupBoxIDFields.Name = "UiGroupBoxIDFields"
        Me.UiGroupBoxIDFields.Size = New System.Drawing.Size(1185, 40)
        Me.UiGroupBoxIDFields.TabIndex = 33
        Me.UiGroupBoxIDFields.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIconMasterField_189
        '
        Me.HelpIconMasterField_189.BackColor = System.Drawing.Color.Transparent
        Me.HelpIconMasterField_189.IconHelpText = resources.GetString("HelpIconMasterField_189.IconHelpText")
        Me.HelpIconMasterField_189.IconIndex = 189
        Me.HelpIconMasterField_189.IconNumber = 0
        Me.HelpIconMasterField_189.Location = New System.Drawing.Point(703, 11)
        Me.HelpIconMasterField_189.Name = "HelpIconMasterField_189"
        Me.HelpIconMasterField_189.Size = New System.Drawing.Size(24, 24)
        Me.HelpIconMasterField_189.TabIndex = 2
        '
        'UiComboBoxServantField
        '
        Me.UiComboBoxServantField.Location = New System.Drawing.Point(479, 14)
        Me.UiComboBoxServantField.Name = "UiComboBoxServantField"
        Me.UiComboBoxServantField.Size = New System.Drawing.Size(221, 20)
        Me.UiComboBoxServantField.TabIndex = 0
        Me.UiComboBoxServantField.Text = "Select Non-Master ID Field"
        Me.UiComboBoxServantField.UseCompatibleTextRendering = True
        Me.UiComboBoxServantField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(349, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(138, 23)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Field for Non-Master ID:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.UseCompatibleTextRendering = True
        '
        'UiComboBoxMasterIDField
        '
        Me.UiComboBoxMasterIDField.Location = New System.Drawing.Point(114, 14)
        Me.UiComboBoxMasterIDField.Name = "UiComboBoxMasterIDField"
        Me.UiComboBoxMasterIDField.Size = New System.Drawing.Size(221, 20)
        Me.UiComboBoxMasterIDField.TabIndex = 0
        Me.UiComboBoxMasterIDField.Text = "Select Master ID Field"
        Me.UiComboBoxMasterIDField.UseCompatibleTextRendering = True
        Me.UiComboBoxMasterIDField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(6, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Field for Master ID: "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.UseCompatibleTextRendering = True
        '
        'UiTabPage4
        '
        Me.UiTabPage4.Controls.Add(Me.UiGroupBox15)
        Me.UiTabPage4.Controls.Add(Me.UiGroupBox16)
        Me.UiTabPage4.Key = "dupeblocker"
        Me.UiTabPage4.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage4.Name = "UiTabPage4"
        Me.UiTabPage4.Size = New System.Drawing.Size(1185, 454)
        Me.UiTabPage4.TabStop = True
        Me.UiTabPage4.TabVisible = False
        Me.UiTabPage4.Text = "Select from DupeBlocker"
        '
        'UiGroupBox15
        '
        Me.UiGroupBox15.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me.UiGroupBox15.Controls.Add(Me.HelpIconSelectDupeBlockerInfo_187)
        Me.UiGroupBox15.Controls.Add(Me.TextBoxDupeBlocker)
        Me.UiGroupBox15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox15.Location = New System.Drawing.Point(289, 0)
        Me.UiGroupBox15.Name = "UiGroupBox15"
        Me.UiGroupBox15.Size = New System.Drawing.Size(896, 454)
        Me.UiGroupBox15.TabIndex = 3
        Me.UiGroupBox15.Text = "DupeBlocker Scenario Information"
        Me.UiGroupBox15.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIconSelectDupeBlockerInfo_187
        '
        Me.HelpIconSelectDupeBlockerInfo_187.BackColor = System.Drawing.Color.Transparent
        Me.HelpIconSelectDupeBlockerInfo_187.IconHelpText = resources.GetString("HelpIconSelectDupeBlockerInfo_187.IconHelpText")
        Me.HelpIconSelectDupeBlockerInfo_187.IconIndex = 187
        Me.HelpIconSelectDupeBlockerInfo_187.IconNumber = 0
        Me.HelpIconSelectDupeBlockerInfo_187.Location = New System.Drawing.Point(186, 0)
        Me.HelpIconSelectDupeBlockerInfo_187.Name = "HelpIconSelectDupeBlockerInfo_187"
        Me.HelpIconSelectDupeBlockerInfo_187.Size = New System.Drawing.Size(24, 24)
        Me.HelpIconSelectDupeBlockerInfo_187.TabIndex = 1
        '
        'TextBoxDupeBlocker
        '
        Me.TextBoxDupeBlocker.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxDupeBlocker.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxDupeBlocker.Location = New System.Drawing.Point(3, 16)
        Me.TextBoxDupeBlocker.Multiline = True
        Me.TextBoxDupeBlocker.Name = "TextBoxDupeBlocker"
        Me.TextBoxDupeBlocker.ReadOnly = True
        Me.TextBoxDupeBlocker.Size = New System.Drawing.Size(890, 435)
        Me.TextBoxDupeBlocker.TabIndex = 0
        '
        'UiGroupBox16
        '
        Me.UiGroupBox16.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me.UiGroupBox16.Controls.Add(Me.checkListBoxDT_DupeBlocker)
        Me.UiGroupBox16.Controls.Add(Me.HelpIconSelectDupeblockerScenario_188)
        Me.UiGroupBox16.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBox16.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox16.Name = "UiGroupBox16"
        Me.UiGroupBox16.Size = New System.Drawing.Size(289, 454)
        Me.UiGroupBox16.TabIndex = 2
        Me.UiGroupBox16.Text = "Select DupeBlocker Scenario"
        Me.UiGroupBox16.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'checkListBoxDT_DupeBlocker
        '
        Me.checkListBoxDT_DupeBlocker.AllowSelectionCheck = True
        Me.checkListBoxDT_DupeBlocker.CheckBoxes = True
        Me.checkListBoxDT_DupeBlocker.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.checkListBoxDT_DupeBlocker.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.checkListBoxDT_DupeBlocker.ContentPanel.Name = ""
        Me.checkListBoxDT_DupeBlocker.ContentPanel.Size = New System.Drawing.Size(279, 431)
        Me.checkListBoxDT_DupeBlocker.ContentPanel.TabIndex = 3
        Me.checkListBoxDT_DupeBlocker.ContentPanel.TabStop = False
        Me.checkListBoxDT_DupeBlocker.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkListBoxDT_DupeBlocker.Dock = System.Windows.Forms.DockStyle.Fill
        BorderCornerShape22.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape22.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape22.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape22.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        TreeViewFormatStyle22.BorderCornerShape = BorderCornerShape22
        Me.checkListBoxDT_DupeBlocker.FormatStyle = TreeViewFormatStyle22
        Me.checkListBoxDT_DupeBlocker.KeySearchMode = LidorSystems.IntegralUI.Lists.KeySearchMode.MatchFirstLetter
        Me.checkListBoxDT_DupeBlocker.Location = New System.Drawing.Point(3, 16)
        Me.checkListBoxDT_DupeBlocker.Name = "checkListBoxDT_DupeBlocker"
        Me.checkListBoxDT_DupeBlocker.ScrollBarUseTheme = True
        Me.checkListBoxDT_DupeBlocker.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Style1
        Me.checkListBoxDT_DupeBlocker.Size = New System.Drawing.Size(283, 435)
        Me.checkListBoxDT_DupeBlocker.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.checkListBoxDT_DupeBlocker.TabIndex = 2
        '
        'HelpIconSelectDupeblockerScenario_188
        '
        Me.HelpIconSelectDupeblockerScenario_188.BackColor = System.Drawing.Color.Transparent
        Me.HelpIconSelectDupeblockerScenario_188.IconHelpText = resources.GetString("HelpIconSelectDupeblockerScenario_188.IconHelpText")
        Me.HelpIconSelectDupeblockerScenario_188.IconIndex = 188
        Me.HelpIconSelectDupeblockerScenario_188.IconNumber = 0
        Me.HelpIconSelectDupeblockerScenario_188.Location = New System.Drawing.Point(259, 0)
        Me.HelpIconSelectDupeblockerScenario_188.Name = "HelpIconSelectDupeblockerScenario_188"
        Me.HelpIconSelectDupeblockerScenario_188.Size = New System.Drawing.Size(24, 24)
        Me.HelpIconSelectDupeblockerScenario_188.TabIndex = 1
        '
        'UiTabPage3
        '
        Me.UiTabPage3.Controls.Add(Me.UiGroupBox14)
        Me.UiTabPage3.Controls.Add(Me.UiGroupBox13)
        Me.UiTabPage3.Key = "dupemanagement"
        Me.UiTabPage3.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage3.Name = "UiTabPage3"
        Me.UiTabPage3.Size = New System.Drawing.Size(1185, 454)
        Me.UiTabPage3.TabStop = True
        Me.UiTabPage3.TabVisible = False
        Me.UiTabPage3.Text = "Select from Salesforce Duplicate Management"
        '
        'UiGroupBox14
        '
        Me.UiGroupBox14.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me.UiGroupBox14.Controls.Add(Me.HelpIconDupeManagmentInfo_186)
        Me.UiGroupBox14.Controls.Add(Me.TextBoxDupeMgmnt)
        Me.UiGroupBox14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox14.Location = New System.Drawing.Point(289, 0)
        Me.UiGroupBox14.Name = "UiGroupBox14"
        Me.UiGroupBox14.Size = New System.Drawing.Size(896, 454)
        Me.UiGroupBox14.TabIndex = 1
        Me.UiGroupBox14.Text = "Duplicate Rule Information"
        Me.UiGroupBox14.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIconDupeManagmentInfo_186
        '
        Me.HelpIconDupeManagmentInfo_186.BackColor = System.Drawing.Color.Transparent
        Me.HelpIconDupeManagmentInfo_186.IconHelpText = resources.GetString("HelpIconDupeManagmentInfo_186.IconHelpText")
        Me.HelpIconDupeManagmentInfo_186.IconIndex = 186
        Me.HelpIconDupeManagmentInfo_186.IconNumber = 0
        Me.HelpIconDupeManagmentInfo_186.Location = New System.Drawing.Point(186, 0)
        Me.HelpIconDupeManagmentInfo_186.Name = "HelpIconDupeManagmentInfo_186"
        Me.HelpIconDupeManagmentInfo_186.Size = New System.Drawing.Size(24, 24)
        Me.HelpIconDupeManagmentInfo_186.TabIndex = 1
        '
        'TextBoxDupeMgmnt
        '
        Me.TextBoxDupeMgmnt.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxDupeMgmnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxDupeMgmnt.Location = New System.Drawing.Point(3, 16)
        Me.TextBoxDupeMgmnt.Multiline = True
        Me.TextBoxDupeMgmnt.Name = "TextBoxDupeMgmnt"
        Me.TextBoxDupeMgmnt.ReadOnly = True
        Me.TextBoxDupeMgmnt.Size = New System.Drawing.Size(890, 435)
        Me.TextBoxDupeMgmnt.TabIndex = 0
        '
        'UiGroupBox13
        '
        Me.UiGroupBox13.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel3D
        Me.UiGroupBox13.Controls.Add(Me.checkListBoxDT_DupeMgmnt)
        Me.UiGroupBox13.Controls.Add(Me.HelpIconSelectDupeManagementScenario_185)
        Me.UiGroupBox13.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBox13.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox13.Name = "UiGroupBox13"
        Me.UiGroupBox13.Size = New System.Drawing.Size(289, 454)
        Me.UiGroupBox13.TabIndex = 0
        Me.UiGroupBox13.Text = "Select Duplicate Rule"
        Me.UiGroupBox13.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'checkListBoxDT_DupeMgmnt
        '
        Me.checkListBoxDT_DupeMgmnt.AllowSelectionCheck = True
        Me.checkListBoxDT_DupeMgmnt.CheckBoxes = True
        Me.checkListBoxDT_DupeMgmnt.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.checkListBoxDT_DupeMgmnt.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.checkListBoxDT_DupeMgmnt.ContentPanel.Name = ""
        Me.checkListBoxDT_DupeMgmnt.ContentPanel.Size = New System.Drawing.Size(279, 431)
        Me.checkListBoxDT_DupeMgmnt.ContentPanel.TabIndex = 3
        Me.checkListBoxDT_DupeMgmnt.ContentPanel.TabStop = False
        Me.checkListBoxDT_DupeMgmnt.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkListBoxDT_DupeMgmnt.Dock = System.Windows.Forms.DockStyle.Fill
        BorderCornerShape23.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape23.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape23.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        BorderCornerShape23.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Rectangular
        TreeViewFormatStyle23.BorderCornerShape = BorderCornerShape23
        Me.checkListBoxDT_DupeMgmnt.FormatStyle = TreeViewFormatStyle23
        Me.checkListBoxDT_DupeMgmnt.KeySearchMode = LidorSystems.IntegralUI.Lists.KeySearchMode.MatchFirstLetter
        Me.checkListBoxDT_DupeMgmnt.Location = New System.Drawing.Point(3, 16)
        Me.checkListBoxDT_DupeMgmnt.Name = "checkListBoxDT_DupeMgmnt"
        Me.checkListBoxDT_DupeMgmnt.ScrollBarUseTheme = True
        Me.checkListBoxDT_DupeMgmnt.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Style1
        Me.checkListBoxDT_DupeMgmnt.Size = New System.Drawing.Size(283, 435)
        Me.checkListBoxDT_DupeMgmnt.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.checkListBoxDT_DupeMgmnt.TabIndex = 2
        '
        'HelpIconSelectDupeManagementScenario_185
        '
        Me.HelpIconSelectDupeManagementScenario_185.BackColor = System.Drawing.Color.Transparent
        Me.HelpIconSelectDupeManagementScenario_185.IconHelpText = resources.GetString("HelpIconSelectDupeManagementScenario_185.IconHelpText")
        Me.HelpIconSelectDupeManagementScenario_185.IconIndex = 185
        Me.HelpIconSelectDupeManagementScenario_185.IconNumber = 0
        Me.HelpIconSelectDupeManagementScenario_185.Location = New System.Drawing.Point(259, 0)
        Me.HelpIconSelectDupeManagementScenario_185.Name = "HelpIconSelectDupeManagementScenario_185"
        Me.HelpIconSelectDupeManagementScenario_185.Size = New System.Drawing.Size(24, 24)
        Me.HelpIconSelectDupeManagementScenario_185.TabIndex = 1
        '
        'TimerRefreshStatus
        '
        Me.TimerRefreshStatus.Interval = 300
        '
        'SaveGrid
        '
        Me.SaveGrid.DefaultExt = "xls"
        '
        'SingleTableDedupe26
        '
        Me.Controls.Add(Me._GroupBoxStage_01)
        Me.Controls.Add(Me._GroupBoxStage_03)
        Me.Controls.Add(Me._GroupBoxStage_02)
        Me.Controls.Add(Me._Panel_Bottom_NextPreva)
        Me.Controls.Add(Me.TopRebar1)
        Me.Name = "SingleTableDedupe26"
        Me.Size = New System.Drawing.Size(1193, 1028)
        Me.ExplorerBarContainerControl1.ResumeLayout(False)
        CType(Me.checkListBoxDT_MasterRules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox11.ResumeLayout(False)
        Me.ExplorerBarContainerControl10.ResumeLayout(False)
        CType(Me.checkListBoxDT_FieldRules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox12.ResumeLayout(False)
        Me.ExplorerBarContainerControl6.ResumeLayout(False)
        Me.ExplorerBarContainerControl2.ResumeLayout(False)
        CType(Me.checkListBoxDT_UpdateFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExplorerBarContainerControl3.ResumeLayout(False)
        CType(Me.checkListBoxDT_MergeFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBoxCombineFieldsChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxCombineFieldsChecks.ResumeLayout(False)
        CType(Me.UiGroupBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox9.ResumeLayout(False)
        Me.UiGroupBox9.PerformLayout()
        Me.ExplorerBarContainerControl8.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ExplorerBarContainerControl4.ResumeLayout(False)
        CType(Me.checkListBoxDT_MergeObjects, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExplorerBarContainerControl5.ResumeLayout(False)
        CType(Me.GridEXReassignOwners, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExplorerBarContainerControl9.ResumeLayout(False)
        CType(Me.UiGroupBoxTaskCreation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxTaskCreation.ResumeLayout(False)
        Me.UiGroupBoxTaskCreation.PerformLayout()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox4.ResumeLayout(False)
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox3.ResumeLayout(False)
        CType(Me.UiGroupBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox5.ResumeLayout(False)
        CType(Me.UiGroupBoxCampaign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxCampaign.ResumeLayout(False)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.UiGroupBox2.PerformLayout()
        CType(Me._GroupBoxStage_03, System.ComponentModel.ISupportInitialize).EndInit()
        Me._GroupBoxStage_03.ResumeLayout(False)
        CType(Me.GridEXDupes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiContextMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridcontrol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.UiGroupBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox8.ResumeLayout(False)
        CType(Me.UiGroupBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox7.ResumeLayout(False)
        CType(Me.UiGroupBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox6.ResumeLayout(False)
        CType(Me.UiGroupBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox10.ResumeLayout(False)
        Me.PanelSep.ResumeLayout(False)
        CType(Me.ExplorerBarDedupe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExplorerBarDedupe.ResumeLayout(False)
        Me.ExplorerBarDedupe.PerformLayout()
        CType(Me._GroupBoxStage_02, System.ComponentModel.ISupportInitialize).EndInit()
        Me._GroupBoxStage_02.ResumeLayout(False)
        CType(Me.uIGroupBoxMatchCond, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxMatchCond.ResumeLayout(False)
        CType(Me.UiGroupBoxScore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxScore.ResumeLayout(False)
        Me.UiGroupBoxScore.PerformLayout()
        CType(Me.UiGroupBoxReplaceLists, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxReplaceLists.ResumeLayout(False)
        CType(Me._Panel_Bottom_NextPreva, System.ComponentModel.ISupportInitialize).EndInit()
        Me._Panel_Bottom_NextPreva.ResumeLayout(False)
        CType(Me._GroupBoxStage_01, System.ComponentModel.ISupportInitialize).EndInit()
        Me._GroupBoxStage_01.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.UiGroupBoxMainFieldSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxMainFieldSelection.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.UiGroupBoxScenario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxScenario.ResumeLayout(False)
        CType(Me.UiGroupBoxLoadRunDelScenario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxLoadRunDelScenario.ResumeLayout(False)
        CType(Me.UiGroupBoxFieldSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxFieldSelection.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        CType(Me.UiTabDuplicateSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTabDuplicateSource.ResumeLayout(False)
        Me.UiTabPage1.ResumeLayout(False)
        CType(Me.UiGroupBox2_Where, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2_Where.ResumeLayout(False)
        Me.PanelObjectConditions.ResumeLayout(False)
        Me.UiTabPage5.ResumeLayout(False)
        CType(Me.UiGroupBoxBulkWhere, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxBulkWhere.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.UiTabPage2.ResumeLayout(False)
        CType(Me.UiGroupBoxIDFields, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxIDFields.ResumeLayout(False)
        Me.UiTabPage4.ResumeLayout(False)
        CType(Me.UiGroupBox15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox15.ResumeLayout(False)
        Me.UiGroupBox15.PerformLayout()
        CType(Me.UiGroupBox16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox16.ResumeLayout(False)
        CType(Me.checkListBoxDT_DupeBlocker, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTabPage3.ResumeLayout(False)
        CType(Me.UiGroupBox14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox14.ResumeLayout(False)
        Me.UiGroupBox14.PerformLayout()
        CType(Me.UiGroupBox13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox13.ResumeLayout(False)
        CType(Me.checkListBoxDT_DupeMgmnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

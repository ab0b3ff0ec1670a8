<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LeadSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LeadSettings))
        Dim ExplorerBarGroup1 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem1 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup2 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem2 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup3 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem3 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup4 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem4 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Me.ExplorerBarContainerControl1 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.uICheckBoxOverwriteLeadSource = New Janus.Windows.EditControls.UICheckBox()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CbConvertedStatus = New Janus.Windows.EditControls.UIComboBox()
        Me.ExplorerBarContainerControl3 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.UiGroupBoxInactiveOwner = New Janus.Windows.EditControls.UIGroupBox()
        Me.SelectUserComboInactiveOwner = New DemandTools.SelectUserCombo()
        Me.UiRadioButtonInactiveOwnerCustom = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonInactiveOwnerCurrent = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonInactiveOwnerAccount = New Janus.Windows.EditControls.UIRadioButton()
        Me.pnlPanelSpacer = New System.Windows.Forms.Panel()
        Me.uIGContactOwnership = New Janus.Windows.EditControls.UIGroupBox()
        Me.SelectUserComboContactOwner = New DemandTools.SelectUserCombo()
        Me.UiRadioButtonNewContactCustomOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonNewContactAccountOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonNewContactLeadOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.ExplorerBarContainerControl2 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.uIGroupBoxOpportunity = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIComboBoxOppStage = New Janus.Windows.EditControls.UIComboBox()
        Me.lblLabelStage = New System.Windows.Forms.Label()
        Me.uIGroupBoxCloseDate = New Janus.Windows.EditControls.UIGroupBox()
        Me.calendarComboOppDate = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.numericEditBoxDaysFromNow = New Janus.Windows.GridEX.EditControls.NumericEditBox()
        Me.UiRadioButtonOpportunityDefault = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonDaysFromNow = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonDate = New Janus.Windows.EditControls.UIRadioButton()
        Me.uIGroupBoxOpOwner = New Janus.Windows.EditControls.UIGroupBox()
        Me.selectUserComboOppOwner = New DemandTools.SelectUserCombo()
        Me.UiRadioButtonCustomOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonCurrentUser = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonAccountOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonContactOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.uIRadioButtonLeadOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.uICheckBoxAppendCompanyName = New Janus.Windows.EditControls.UICheckBox()
        Me.txtTextBoxOpportunityName = New System.Windows.Forms.TextBox()
        Me.lblLabelOpName = New System.Windows.Forms.Label()
        Me.uICheckBoxCreateOpportunity = New Janus.Windows.EditControls.UICheckBox()
        Me.ExplorerBarContainerControl4 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.uIGroupBoxExtraTask = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBoxExtraTaskSettings = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiCheckBoxSetReminder = New Janus.Windows.EditControls.UICheckBox()
        Me.alvoRixCalControlExtraTask = New DemandTools.AlvoRixCalControl()
        Me.UiComboBoxTaskPriority = New Janus.Windows.EditControls.UIComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.UiComboBoxTaskStatus = New Janus.Windows.EditControls.UIComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.EditBoxAdditionalTaskSubject = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.EditBoxAdditionalTaskDescription = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.UiGroupBoxExtraTaskOwner = New Janus.Windows.EditControls.UIGroupBox()
        Me.SelectUserComboAdditionalTaskOwner = New DemandTools.SelectUserCombo()
        Me.UiRadioButtonAdditionalTaskCustomOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonAdditionalTaskContactOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.uIGroupBoxAdditionalTaskWhatId = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiRadioButtonAdditionalTaskLinkOpportunity = New Janus.Windows.EditControls.UIRadioButton()
        Me.uIRadioButtonAdditionalTaskLinkAccount = New Janus.Windows.EditControls.UIRadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UiCheckBoxCreateExtraTask = New Janus.Windows.EditControls.UICheckBox()
        Me.uIGroupBoxCompletedTask = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIGroupBoxTaskInfo = New Janus.Windows.EditControls.UIGroupBox()
        Me.lblTaskSubject = New System.Windows.Forms.Label()
        Me.editBoxTaskSubject = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.editBoxTaskDescription = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.uIGroupBoxTaskOwner = New Janus.Windows.EditControls.UIGroupBox()
        Me.SelectUserComboTaskOwner = New DemandTools.SelectUserCombo()
        Me.UiRadioButtonTaskCustomOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonTaskContactOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiGroupBoxCompletedTaskWhatId = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiRadioButtonCompletedTaskLinkOpportunity = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonCompletedTaskLinkAccount = New Janus.Windows.EditControls.UIRadioButton()
        Me.pnlPaneltopCheckboxes = New System.Windows.Forms.Panel()
        Me.UiCheckBoxCreateTask = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxCreateEmail = New Janus.Windows.EditControls.UICheckBox()
        Me.HelpIcon2 = New DemandTools.HelpIcon()
        Me.HelpIcon3 = New DemandTools.HelpIcon()
        Me.HelpIcon7 = New DemandTools.HelpIcon()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.explorerBarSingleMatch = New Janus.Windows.ExplorerBar.ExplorerBar()
        Me.ExplorerBarContainerControl1.SuspendLayout()
        Me.ExplorerBarContainerControl3.SuspendLayout()
        CType(Me.UiGroupBoxInactiveOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxInactiveOwner.SuspendLayout()
        CType(Me.uIGContactOwnership, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGContactOwnership.SuspendLayout()
        Me.ExplorerBarContainerControl2.SuspendLayout()
        CType(Me.uIGroupBoxOpportunity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxOpportunity.SuspendLayout()
        CType(Me.uIGroupBoxCloseDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxCloseDate.SuspendLayout()
        CType(Me.uIGroupBoxOpOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxOpOwner.SuspendLayout()
        Me.ExplorerBarContainerControl4.SuspendLayout()
        CType(Me.splitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitContainer1.Panel1.SuspendLayout()
        Me.splitContainer1.Panel2.SuspendLayout()
        Me.splitContainer1.SuspendLayout()
        CType(Me.uIGroupBoxExtraTask, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxExtraTask.SuspendLayout()
        CType(Me.UiGroupBoxExtraTaskSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxExtraTaskSettings.SuspendLayout()
        CType(Me.UiGroupBoxExtraTaskOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxExtraTaskOwner.SuspendLayout()
        CType(Me.uIGroupBoxAdditionalTaskWhatId, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxAdditionalTaskWhatId.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.uIGroupBoxCompletedTask, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxCompletedTask.SuspendLayout()
        CType(Me.uIGroupBoxTaskInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxTaskInfo.SuspendLayout()
        CType(Me.uIGroupBoxTaskOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxTaskOwner.SuspendLayout()
        CType(Me.UiGroupBoxCompletedTaskWhatId, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxCompletedTaskWhatId.SuspendLayout()
        Me.pnlPaneltopCheckboxes.SuspendLayout()
        CType(Me.explorerBarSingleMatch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.explorerBarSingleMatch.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExplorerBarContainerControl1
        '
        Me.ExplorerBarContainerControl1.Controls.Add(Me.uICheckBoxOverwriteLeadSource)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.Label1)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.CbConvertedStatus)
        Me.ExplorerBarContainerControl1.Location = New System.Drawing.Point(9, 32)
        Me.ExplorerBarContainerControl1.Name = "ExplorerBarContainerControl1"
        Me.ExplorerBarContainerControl1.Size = New System.Drawing.Size(939, 33)
        Me.ExplorerBarContainerControl1.TabIndex = 2
        '
        'uICheckBoxOverwriteLeadSource
        '
        Me.uICheckBoxOverwriteLeadSource.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBoxOverwriteLeadSource.Location = New System.Drawing.Point(306, 1)
        Me.uICheckBoxOverwriteLeadSource.Name = "uICheckBoxOverwriteLeadSource"
        Me.uICheckBoxOverwriteLeadSource.Size = New System.Drawing.Size(168, 23)
        Me.uICheckBoxOverwriteLeadSource.TabIndex = 10
        Me.uICheckBoxOverwriteLeadSource.Text = "Overwrite Lead Source"
        Me.uICheckBoxOverwriteLeadSource.VisualStyleManager = Me.VisualStyleManagerMain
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
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Lead Status"
        '
        'CbConvertedStatus
        '
        Me.CbConvertedStatus.Location = New System.Drawing.Point(75, 3)
        Me.CbConvertedStatus.Name = "CbConvertedStatus"
        Me.CbConvertedStatus.Size = New System.Drawing.Size(216, 20)
        Me.CbConvertedStatus.TabIndex = 9
        Me.CbConvertedStatus.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ExplorerBarContainerControl3
        '
        Me.ExplorerBarContainerControl3.Controls.Add(Me.UiGroupBoxInactiveOwner)
        Me.ExplorerBarContainerControl3.Controls.Add(Me.pnlPanelSpacer)
        Me.ExplorerBarContainerControl3.Controls.Add(Me.uIGContactOwnership)
        Me.ExplorerBarContainerControl3.Location = New System.Drawing.Point(9, 101)
        Me.ExplorerBarContainerControl3.Name = "ExplorerBarContainerControl3"
        Me.ExplorerBarContainerControl3.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.ExplorerBarContainerControl3.Size = New System.Drawing.Size(939, 93)
        Me.ExplorerBarContainerControl3.TabIndex = 4
        '
        'UiGroupBoxInactiveOwner
        '
        Me.UiGroupBoxInactiveOwner.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxInactiveOwner.Controls.Add(Me.SelectUserComboInactiveOwner)
        Me.UiGroupBoxInactiveOwner.Controls.Add(Me.UiRadioButtonInactiveOwnerCustom)
        Me.UiGroupBoxInactiveOwner.Controls.Add(Me.UiRadioButtonInactiveOwnerCurrent)
        Me.UiGroupBoxInactiveOwner.Controls.Add(Me.UiRadioButtonInactiveOwnerAccount)
        Me.UiGroupBoxInactiveOwner.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBoxInactiveOwner.Location = New System.Drawing.Point(291, 0)
        Me.UiGroupBoxInactiveOwner.Name = "UiGroupBoxInactiveOwner"
        Me.UiGroupBoxInactiveOwner.Size = New System.Drawing.Size(264, 90)
        Me.UiGroupBoxInactiveOwner.TabIndex = 0
        Me.UiGroupBoxInactiveOwner.Text = "Inactive or Queue Ownership"
        Me.UiGroupBoxInactiveOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SelectUserComboInactiveOwner
        '
        Me.SelectUserComboInactiveOwner.Enabled = False
        Me.SelectUserComboInactiveOwner.Location = New System.Drawing.Point(105, 59)
        Me.SelectUserComboInactiveOwner.Name = "SelectUserComboInactiveOwner"
        Me.SelectUserComboInactiveOwner.Size = New System.Drawing.Size(113, 20)
        Me.SelectUserComboInactiveOwner.TabIndex = 9
        '
        'UiRadioButtonInactiveOwnerCustom
        '
        Me.UiRadioButtonInactiveOwnerCustom.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonInactiveOwnerCustom.Location = New System.Drawing.Point(6, 61)
        Me.UiRadioButtonInactiveOwnerCustom.Name = "UiRadioButtonInactiveOwnerCustom"
        Me.UiRadioButtonInactiveOwnerCustom.Size = New System.Drawing.Size(102, 18)
        Me.UiRadioButtonInactiveOwnerCustom.TabIndex = 8
        Me.UiRadioButtonInactiveOwnerCustom.Text = "Custom Owner"
        Me.UiRadioButtonInactiveOwnerCustom.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonInactiveOwnerCurrent
        '
        Me.UiRadioButtonInactiveOwnerCurrent.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonInactiveOwnerCurrent.Checked = True
        Me.UiRadioButtonInactiveOwnerCurrent.Location = New System.Drawing.Point(6, 40)
        Me.UiRadioButtonInactiveOwnerCurrent.Name = "UiRadioButtonInactiveOwnerCurrent"
        Me.UiRadioButtonInactiveOwnerCurrent.Size = New System.Drawing.Size(116, 18)
        Me.UiRadioButtonInactiveOwnerCurrent.TabIndex = 7
        Me.UiRadioButtonInactiveOwnerCurrent.TabStop = True
        Me.UiRadioButtonInactiveOwnerCurrent.Text = "Current User"
        Me.UiRadioButtonInactiveOwnerCurrent.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonInactiveOwnerAccount
        '
        Me.UiRadioButtonInactiveOwnerAccount.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonInactiveOwnerAccount.Location = New System.Drawing.Point(6, 19)
        Me.UiRadioButtonInactiveOwnerAccount.Name = "UiRadioButtonInactiveOwnerAccount"
        Me.UiRadioButtonInactiveOwnerAccount.Size = New System.Drawing.Size(116, 18)
        Me.UiRadioButtonInactiveOwnerAccount.TabIndex = 6
        Me.UiRadioButtonInactiveOwnerAccount.Text = "Account Owner"
        Me.UiRadioButtonInactiveOwnerAccount.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'pnlPanelSpacer
        '
        Me.pnlPanelSpacer.BackColor = System.Drawing.Color.Transparent
        Me.pnlPanelSpacer.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlPanelSpacer.Location = New System.Drawing.Point(272, 0)
        Me.pnlPanelSpacer.Name = "pnlPanelSpacer"
        Me.pnlPanelSpacer.Size = New System.Drawing.Size(19, 90)
        Me.pnlPanelSpacer.TabIndex = 1
        '
        'uIGContactOwnership
        '
        Me.uIGContactOwnership.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGContactOwnership.Controls.Add(Me.SelectUserComboContactOwner)
        Me.uIGContactOwnership.Controls.Add(Me.UiRadioButtonNewContactCustomOwner)
        Me.uIGContactOwnership.Controls.Add(Me.UiRadioButtonNewContactAccountOwner)
        Me.uIGContactOwnership.Controls.Add(Me.UiRadioButtonNewContactLeadOwner)
        Me.uIGContactOwnership.Dock = System.Windows.Forms.DockStyle.Left
        Me.uIGContactOwnership.Location = New System.Drawing.Point(0, 0)
        Me.uIGContactOwnership.Name = "uIGContactOwnership"
        Me.uIGContactOwnership.Size = New System.Drawing.Size(272, 90)
        Me.uIGContactOwnership.TabIndex = 0
        Me.uIGContactOwnership.Text = "New Contact Ownership"
        Me.uIGContactOwnership.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SelectUserComboContactOwner
        '
        Me.SelectUserComboContactOwner.Enabled = False
        Me.SelectUserComboContactOwner.Location = New System.Drawing.Point(111, 59)
        Me.SelectUserComboContactOwner.Name = "SelectUserComboContactOwner"
        Me.SelectUserComboContactOwner.Size = New System.Drawing.Size(113, 20)
        Me.SelectUserComboContactOwner.TabIndex = 7
        '
        'UiRadioButtonNewContactCustomOwner
        '
        Me.UiRadioButtonNewContactCustomOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonNewContactCustomOwner.Location = New System.Drawing.Point(6, 61)
        Me.UiRadioButtonNewContactCustomOwner.Name = "UiRadioButtonNewContactCustomOwner"
        Me.UiRadioButtonNewContactCustomOwner.Size = New System.Drawing.Size(102, 18)
        Me.UiRadioButtonNewContactCustomOwner.TabIndex = 6
        Me.UiRadioButtonNewContactCustomOwner.Text = "Custom Owner"
        Me.UiRadioButtonNewContactCustomOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonNewContactAccountOwner
        '
        Me.UiRadioButtonNewContactAccountOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonNewContactAccountOwner.Location = New System.Drawing.Point(6, 40)
        Me.UiRadioButtonNewContactAccountOwner.Name = "UiRadioButtonNewContactAccountOwner"
        Me.UiRadioButtonNewContactAccountOwner.Size = New System.Drawing.Size(116, 18)
        Me.UiRadioButtonNewContactAccountOwner.TabIndex = 5
        Me.UiRadioButtonNewContactAccountOwner.Text = "Account Owner"
        Me.UiRadioButtonNewContactAccountOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonNewContactLeadOwner
        '
        Me.UiRadioButtonNewContactLeadOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonNewContactLeadOwner.Checked = True
        Me.UiRadioButtonNewContactLeadOwner.Location = New System.Drawing.Point(6, 19)
        Me.UiRadioButtonNewContactLeadOwner.Name = "UiRadioButtonNewContactLeadOwner"
        Me.UiRadioButtonNewContactLeadOwner.Size = New System.Drawing.Size(136, 18)
        Me.UiRadioButtonNewContactLeadOwner.TabIndex = 4
        Me.UiRadioButtonNewContactLeadOwner.TabStop = True
        Me.UiRadioButtonNewContactLeadOwner.Text = "Lead Owner (Default)"
        Me.UiRadioButtonNewContactLeadOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ExplorerBarContainerControl2
        '
        Me.ExplorerBarContainerControl2.Controls.Add(Me.uIGroupBoxOpportunity)
        Me.ExplorerBarContainerControl2.Controls.Add(Me.uICheckBoxCreateOpportunity)
        Me.ExplorerBarContainerControl2.Location = New System.Drawing.Point(9, 230)
        Me.ExplorerBarContainerControl2.Name = "ExplorerBarContainerControl2"
        Me.ExplorerBarContainerControl2.Size = New System.Drawing.Size(939, 219)
        Me.ExplorerBarContainerControl2.TabIndex = 3
        '
        'uIGroupBoxOpportunity
        '
        Me.uIGroupBoxOpportunity.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxOpportunity.Controls.Add(Me.uIComboBoxOppStage)
        Me.uIGroupBoxOpportunity.Controls.Add(Me.lblLabelStage)
        Me.uIGroupBoxOpportunity.Controls.Add(Me.uIGroupBoxCloseDate)
        Me.uIGroupBoxOpportunity.Controls.Add(Me.uIGroupBoxOpOwner)
        Me.uIGroupBoxOpportunity.Controls.Add(Me.uICheckBoxAppendCompanyName)
        Me.uIGroupBoxOpportunity.Controls.Add(Me.txtTextBoxOpportunityName)
        Me.uIGroupBoxOpportunity.Controls.Add(Me.lblLabelOpName)
        Me.uIGroupBoxOpportunity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxOpportunity.Enabled = False
        Me.uIGroupBoxOpportunity.FrameStyle = Janus.Windows.EditControls.FrameStyle.Etched
        Me.uIGroupBoxOpportunity.Location = New System.Drawing.Point(0, 24)
        Me.uIGroupBoxOpportunity.Name = "uIGroupBoxOpportunity"
        Me.uIGroupBoxOpportunity.Size = New System.Drawing.Size(939, 195)
        Me.uIGroupBoxOpportunity.TabIndex = 0
        Me.uIGroupBoxOpportunity.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIComboBoxOppStage
        '
        Me.uIComboBoxOppStage.Location = New System.Drawing.Point(111, 29)
        Me.uIComboBoxOppStage.Name = "uIComboBoxOppStage"
        Me.uIComboBoxOppStage.Size = New System.Drawing.Size(155, 20)
        Me.uIComboBoxOppStage.TabIndex = 9
        Me.uIComboBoxOppStage.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'lblLabelStage
        '
        Me.lblLabelStage.AutoSize = True
        Me.lblLabelStage.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelStage.Location = New System.Drawing.Point(14, 34)
        Me.lblLabelStage.Name = "lblLabelStage"
        Me.lblLabelStage.Size = New System.Drawing.Size(92, 13)
        Me.lblLabelStage.TabIndex = 8
        Me.lblLabelStage.Text = "Opportunity Stage"
        '
        'uIGroupBoxCloseDate
        '
        Me.uIGroupBoxCloseDate.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxCloseDate.Controls.Add(Me.calendarComboOppDate)
        Me.uIGroupBoxCloseDate.Controls.Add(Me.numericEditBoxDaysFromNow)
        Me.uIGroupBoxCloseDate.Controls.Add(Me.UiRadioButtonOpportunityDefault)
        Me.uIGroupBoxCloseDate.Controls.Add(Me.UiRadioButtonDaysFromNow)
        Me.uIGroupBoxCloseDate.Controls.Add(Me.UiRadioButtonDate)
        Me.uIGroupBoxCloseDate.Location = New System.Drawing.Point(283, 59)
        Me.uIGroupBoxCloseDate.Name = "uIGroupBoxCloseDate"
        Me.uIGroupBoxCloseDate.Size = New System.Drawing.Size(240, 113)
        Me.uIGroupBoxCloseDate.TabIndex = 7
        Me.uIGroupBoxCloseDate.Text = "Close Date"
        Me.uIGroupBoxCloseDate.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'calendarComboOppDate
        '
        Me.calendarComboOppDate.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.calendarComboOppDate.Location = New System.Drawing.Point(25, 39)
        Me.calendarComboOppDate.Name = "calendarComboOppDate"
        Me.calendarComboOppDate.Size = New System.Drawing.Size(194, 20)
        Me.calendarComboOppDate.TabIndex = 5
        Me.calendarComboOppDate.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2007
        Me.calendarComboOppDate.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'numericEditBoxDaysFromNow
        '
        Me.numericEditBoxDaysFromNow.DecimalDigits = 0
        Me.numericEditBoxDaysFromNow.Location = New System.Drawing.Point(124, 60)
        Me.numericEditBoxDaysFromNow.Name = "numericEditBoxDaysFromNow"
        Me.numericEditBoxDaysFromNow.Size = New System.Drawing.Size(33, 20)
        Me.numericEditBoxDaysFromNow.TabIndex = 9
        Me.numericEditBoxDaysFromNow.Text = "30"
        Me.numericEditBoxDaysFromNow.UseCompatibleTextRendering = True
        Me.numericEditBoxDaysFromNow.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.numericEditBoxDaysFromNow.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonOpportunityDefault
        '
        Me.UiRadioButtonOpportunityDefault.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonOpportunityDefault.Checked = True
        Me.UiRadioButtonOpportunityDefault.Location = New System.Drawing.Point(6, 19)
        Me.UiRadioButtonOpportunityDefault.Name = "UiRadioButtonOpportunityDefault"
        Me.UiRadioButtonOpportunityDefault.Size = New System.Drawing.Size(116, 18)
        Me.UiRadioButtonOpportunityDefault.TabIndex = 8
        Me.UiRadioButtonOpportunityDefault.TabStop = True
        Me.UiRadioButtonOpportunityDefault.Text = "Default"
        Me.UiRadioButtonOpportunityDefault.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonDaysFromNow
        '
        Me.UiRadioButtonDaysFromNow.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonDaysFromNow.Location = New System.Drawing.Point(6, 61)
        Me.UiRadioButtonDaysFromNow.Name = "UiRadioButtonDaysFromNow"
        Me.UiRadioButtonDaysFromNow.Size = New System.Drawing.Size(112, 18)
        Me.UiRadioButtonDaysFromNow.TabIndex = 6
        Me.UiRadioButtonDaysFromNow.Text = "# Days From Now"
        Me.UiRadioButtonDaysFromNow.UseCompatibleTextRendering = True
        Me.UiRadioButtonDaysFromNow.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonDate
        '
        Me.UiRadioButtonDate.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonDate.Location = New System.Drawing.Point(6, 40)
        Me.UiRadioButtonDate.Name = "UiRadioButtonDate"
        Me.UiRadioButtonDate.Size = New System.Drawing.Size(13, 18)
        Me.UiRadioButtonDate.TabIndex = 6
        Me.UiRadioButtonDate.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxOpOwner
        '
        Me.uIGroupBoxOpOwner.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxOpOwner.Controls.Add(Me.selectUserComboOppOwner)
        Me.uIGroupBoxOpOwner.Controls.Add(Me.UiRadioButtonCustomOwner)
        Me.uIGroupBoxOpOwner.Controls.Add(Me.UiRadioButtonCurrentUser)
        Me.uIGroupBoxOpOwner.Controls.Add(Me.UiRadioButtonAccountOwner)
        Me.uIGroupBoxOpOwner.Controls.Add(Me.UiRadioButtonContactOwner)
        Me.uIGroupBoxOpOwner.Controls.Add(Me.uIRadioButtonLeadOwner)
        Me.uIGroupBoxOpOwner.Location = New System.Drawing.Point(17, 59)
        Me.uIGroupBoxOpOwner.Name = "uIGroupBoxOpOwner"
        Me.uIGroupBoxOpOwner.Size = New System.Drawing.Size(249, 125)
        Me.uIGroupBoxOpOwner.TabIndex = 4
        Me.uIGroupBoxOpOwner.Text = "New Opportunity Owner"
        Me.uIGroupBoxOpOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'selectUserComboOppOwner
        '
        Me.selectUserComboOppOwner.Enabled = False
        Me.selectUserComboOppOwner.Location = New System.Drawing.Point(105, 101)
        Me.selectUserComboOppOwner.Name = "selectUserComboOppOwner"
        Me.selectUserComboOppOwner.Size = New System.Drawing.Size(138, 20)
        Me.selectUserComboOppOwner.TabIndex = 6
        '
        'UiRadioButtonCustomOwner
        '
        Me.UiRadioButtonCustomOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonCustomOwner.Location = New System.Drawing.Point(6, 103)
        Me.UiRadioButtonCustomOwner.Name = "UiRadioButtonCustomOwner"
        Me.UiRadioButtonCustomOwner.Size = New System.Drawing.Size(116, 18)
        Me.UiRadioButtonCustomOwner.TabIndex = 3
        Me.UiRadioButtonCustomOwner.Text = "Custom Owner"
        Me.UiRadioButtonCustomOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonCurrentUser
        '
        Me.UiRadioButtonCurrentUser.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonCurrentUser.Location = New System.Drawing.Point(6, 82)
        Me.UiRadioButtonCurrentUser.Name = "UiRadioButtonCurrentUser"
        Me.UiRadioButtonCurrentUser.Size = New System.Drawing.Size(116, 18)
        Me.UiRadioButtonCurrentUser.TabIndex = 3
        Me.UiRadioButtonCurrentUser.Text = "Current User"
        Me.UiRadioButtonCurrentUser.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonAccountOwner
        '
        Me.UiRadioButtonAccountOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonAccountOwner.Location = New System.Drawing.Point(6, 61)
        Me.UiRadioButtonAccountOwner.Name = "UiRadioButtonAccountOwner"
        Me.UiRadioButtonAccountOwner.Size = New System.Drawing.Size(116, 18)
        Me.UiRadioButtonAccountOwner.TabIndex = 3
        Me.UiRadioButtonAccountOwner.Text = "Account Owner"
        Me.UiRadioButtonAccountOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonContactOwner
        '
        Me.UiRadioButtonContactOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonContactOwner.Location = New System.Drawing.Point(6, 40)
        Me.UiRadioButtonContactOwner.Name = "UiRadioButtonContactOwner"
        Me.UiRadioButtonContactOwner.Size = New System.Drawing.Size(116, 18)
        Me.UiRadioButtonContactOwner.TabIndex = 3
        Me.UiRadioButtonContactOwner.Text = "Contact Owner"
        Me.UiRadioButtonContactOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIRadioButtonLeadOwner
        '
        Me.uIRadioButtonLeadOwner.BackColor = System.Drawing.Color.Transparent
        Me.uIRadioButtonLeadOwner.Checked = True
        Me.uIRadioButtonLeadOwner.Location = New System.Drawing.Point(6, 19)
        Me.uIRadioButtonLeadOwner.Name = "uIRadioButtonLeadOwner"
        Me.uIRadioButtonLeadOwner.Size = New System.Drawing.Size(136, 18)
        Me.uIRadioButtonLeadOwner.TabIndex = 3
        Me.uIRadioButtonLeadOwner.TabStop = True
        Me.uIRadioButtonLeadOwner.Text = "Lead Owner (Default)"
        Me.uIRadioButtonLeadOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uICheckBoxAppendCompanyName
        '
        Me.uICheckBoxAppendCompanyName.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBoxAppendCompanyName.Location = New System.Drawing.Point(396, 3)
        Me.uICheckBoxAppendCompanyName.Name = "uICheckBoxAppendCompanyName"
        Me.uICheckBoxAppendCompanyName.Size = New System.Drawing.Size(156, 23)
        Me.uICheckBoxAppendCompanyName.TabIndex = 2
        Me.uICheckBoxAppendCompanyName.Text = "Append Company Name"
        Me.uICheckBoxAppendCompanyName.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'txtTextBoxOpportunityName
        '
        Me.txtTextBoxOpportunityName.Location = New System.Drawing.Point(111, 3)
        Me.txtTextBoxOpportunityName.Name = "txtTextBoxOpportunityName"
        Me.txtTextBoxOpportunityName.Size = New System.Drawing.Size(279, 20)
        Me.txtTextBoxOpportunityName.TabIndex = 1
        Me.txtTextBoxOpportunityName.Text = "From Lead Convert - "
        '
        'lblLabelOpName
        '
        Me.lblLabelOpName.AutoSize = True
        Me.lblLabelOpName.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelOpName.Location = New System.Drawing.Point(14, 6)
        Me.lblLabelOpName.Name = "lblLabelOpName"
        Me.lblLabelOpName.Size = New System.Drawing.Size(92, 13)
        Me.lblLabelOpName.TabIndex = 0
        Me.lblLabelOpName.Text = "Opportunity Name"
        '
        'uICheckBoxCreateOpportunity
        '
        Me.uICheckBoxCreateOpportunity.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBoxCreateOpportunity.Dock = System.Windows.Forms.DockStyle.Top
        Me.uICheckBoxCreateOpportunity.Location = New System.Drawing.Point(0, 0)
        Me.uICheckBoxCreateOpportunity.Name = "uICheckBoxCreateOpportunity"
        Me.uICheckBoxCreateOpportunity.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.uICheckBoxCreateOpportunity.Size = New System.Drawing.Size(939, 24)
        Me.uICheckBoxCreateOpportunity.TabIndex = 1
        Me.uICheckBoxCreateOpportunity.Text = "Create Opportunity"
        Me.uICheckBoxCreateOpportunity.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ExplorerBarContainerControl4
        '
        Me.ExplorerBarContainerControl4.AutoScroll = True
        Me.ExplorerBarContainerControl4.AutoSize = True
        Me.ExplorerBarContainerControl4.Controls.Add(Me.splitContainer1)
        Me.ExplorerBarContainerControl4.Controls.Add(Me.UiCheckBoxCreateEmail)
        Me.ExplorerBarContainerControl4.Location = New System.Drawing.Point(9, 485)
        Me.ExplorerBarContainerControl4.Name = "ExplorerBarContainerControl4"
        Me.ExplorerBarContainerControl4.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.ExplorerBarContainerControl4.Size = New System.Drawing.Size(923, 386)
        Me.ExplorerBarContainerControl4.TabIndex = 5
        '
        'splitContainer1
        '
        Me.splitContainer1.Dock = System.Windows.Forms.DockStyle.Left
        Me.splitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.splitContainer1.Name = "splitContainer1"
        '
        'splitContainer1.Panel1
        '
        Me.splitContainer1.Panel1.Controls.Add(Me.uIGroupBoxExtraTask)
        '
        'splitContainer1.Panel2
        '
        Me.splitContainer1.Panel2.Controls.Add(Me.uIGroupBoxCompletedTask)
        Me.splitContainer1.Size = New System.Drawing.Size(865, 358)
        Me.splitContainer1.SplitterDistance = 417
        Me.splitContainer1.TabIndex = 7
        '
        'uIGroupBoxExtraTask
        '
        Me.uIGroupBoxExtraTask.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxExtraTask.Controls.Add(Me.UiGroupBoxExtraTaskSettings)
        Me.uIGroupBoxExtraTask.Controls.Add(Me.UiGroupBoxExtraTaskOwner)
        Me.uIGroupBoxExtraTask.Controls.Add(Me.uIGroupBoxAdditionalTaskWhatId)
        Me.uIGroupBoxExtraTask.Controls.Add(Me.Panel1)
        Me.uIGroupBoxExtraTask.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxExtraTask.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxExtraTask.Name = "uIGroupBoxExtraTask"
        Me.uIGroupBoxExtraTask.Size = New System.Drawing.Size(417, 358)
        Me.uIGroupBoxExtraTask.TabIndex = 6
        Me.uIGroupBoxExtraTask.Text = "Task Creation"
        Me.uIGroupBoxExtraTask.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxExtraTaskSettings
        '
        Me.UiGroupBoxExtraTaskSettings.BackColor = System.Drawing.Color.Transparent
        Me.UiGroupBoxExtraTaskSettings.Controls.Add(Me.UiCheckBoxSetReminder)
        Me.UiGroupBoxExtraTaskSettings.Controls.Add(Me.alvoRixCalControlExtraTask)
        Me.UiGroupBoxExtraTaskSettings.Controls.Add(Me.UiComboBoxTaskPriority)
        Me.UiGroupBoxExtraTaskSettings.Controls.Add(Me.Label5)
        Me.UiGroupBoxExtraTaskSettings.Controls.Add(Me.UiComboBoxTaskStatus)
        Me.UiGroupBoxExtraTaskSettings.Controls.Add(Me.Label6)
        Me.UiGroupBoxExtraTaskSettings.Controls.Add(Me.Label9)
        Me.UiGroupBoxExtraTaskSettings.Controls.Add(Me.Label3)
        Me.UiGroupBoxExtraTaskSettings.Controls.Add(Me.EditBoxAdditionalTaskSubject)
        Me.UiGroupBoxExtraTaskSettings.Controls.Add(Me.Label4)
        Me.UiGroupBoxExtraTaskSettings.Controls.Add(Me.EditBoxAdditionalTaskDescription)
        Me.UiGroupBoxExtraTaskSettings.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxExtraTaskSettings.FrameStyle = Janus.Windows.EditControls.FrameStyle.Bottom
        Me.UiGroupBoxExtraTaskSettings.Location = New System.Drawing.Point(3, 161)
        Me.UiGroupBoxExtraTaskSettings.Name = "UiGroupBoxExtraTaskSettings"
        Me.UiGroupBoxExtraTaskSettings.Size = New System.Drawing.Size(411, 187)
        Me.UiGroupBoxExtraTaskSettings.TabIndex = 12
        Me.UiGroupBoxExtraTaskSettings.Text = "Task Settings"
        Me.UiGroupBoxExtraTaskSettings.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxSetReminder
        '
        Me.UiCheckBoxSetReminder.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxSetReminder.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UiCheckBoxSetReminder.Checked = True
        Me.UiCheckBoxSetReminder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UiCheckBoxSetReminder.Location = New System.Drawing.Point(246, 75)
        Me.UiCheckBoxSetReminder.Name = "UiCheckBoxSetReminder"
        Me.UiCheckBoxSetReminder.Size = New System.Drawing.Size(102, 23)
        Me.UiCheckBoxSetReminder.TabIndex = 16
        Me.UiCheckBoxSetReminder.Text = "Set Reminder"
        Me.UiCheckBoxSetReminder.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'alvoRixCalControlExtraTask
        '
        Me.alvoRixCalControlExtraTask.BackColor = System.Drawing.Color.Transparent
        Me.alvoRixCalControlExtraTask.CalMode = True
        Me.alvoRixCalControlExtraTask.Location = New System.Drawing.Point(74, 75)
        Me.alvoRixCalControlExtraTask.Name = "alvoRixCalControlExtraTask"
        Me.alvoRixCalControlExtraTask.SetValue = "2018-02-02"
        Me.alvoRixCalControlExtraTask.Size = New System.Drawing.Size(156, 22)
        Me.alvoRixCalControlExtraTask.TabIndex = 15
        '
        'UiComboBoxTaskPriority
        '
        Me.UiComboBoxTaskPriority.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UiComboBoxTaskPriority.Location = New System.Drawing.Point(297, 44)
        Me.UiComboBoxTaskPriority.Name = "UiComboBoxTaskPriority"
        Me.UiComboBoxTaskPriority.Size = New System.Drawing.Size(106, 20)
        Me.UiComboBoxTaskPriority.TabIndex = 14
        Me.UiComboBoxTaskPriority.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(243, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Priority:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UiComboBoxTaskStatus
        '
        Me.UiComboBoxTaskStatus.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UiComboBoxTaskStatus.Location = New System.Drawing.Point(74, 45)
        Me.UiComboBoxTaskStatus.Name = "UiComboBoxTaskStatus"
        Me.UiComboBoxTaskStatus.Size = New System.Drawing.Size(128, 20)
        Me.UiComboBoxTaskStatus.TabIndex = 11
        Me.UiComboBoxTaskStatus.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(8, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Due Date:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(20, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Status:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(22, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Subject:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EditBoxAdditionalTaskSubject
        '
        Me.EditBoxAdditionalTaskSubject.Location = New System.Drawing.Point(74, 19)
        Me.EditBoxAdditionalTaskSubject.Name = "EditBoxAdditionalTaskSubject"
        Me.EditBoxAdditionalTaskSubject.Size = New System.Drawing.Size(329, 20)
        Me.EditBoxAdditionalTaskSubject.TabIndex = 0
        Me.EditBoxAdditionalTaskSubject.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(5, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Description:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EditBoxAdditionalTaskDescription
        '
        Me.EditBoxAdditionalTaskDescription.Location = New System.Drawing.Point(74, 104)
        Me.EditBoxAdditionalTaskDescription.Multiline = True
        Me.EditBoxAdditionalTaskDescription.Name = "EditBoxAdditionalTaskDescription"
        Me.EditBoxAdditionalTaskDescription.Size = New System.Drawing.Size(297, 70)
        Me.EditBoxAdditionalTaskDescription.TabIndex = 2
        Me.EditBoxAdditionalTaskDescription.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxExtraTaskOwner
        '
        Me.UiGroupBoxExtraTaskOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiGroupBoxExtraTaskOwner.Controls.Add(Me.SelectUserComboAdditionalTaskOwner)
        Me.UiGroupBoxExtraTaskOwner.Controls.Add(Me.UiRadioButtonAdditionalTaskCustomOwner)
        Me.UiGroupBoxExtraTaskOwner.Controls.Add(Me.UiRadioButtonAdditionalTaskContactOwner)
        Me.UiGroupBoxExtraTaskOwner.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxExtraTaskOwner.FrameStyle = Janus.Windows.EditControls.FrameStyle.Bottom
        Me.UiGroupBoxExtraTaskOwner.Location = New System.Drawing.Point(3, 88)
        Me.UiGroupBoxExtraTaskOwner.Name = "UiGroupBoxExtraTaskOwner"
        Me.UiGroupBoxExtraTaskOwner.Size = New System.Drawing.Size(411, 73)
        Me.UiGroupBoxExtraTaskOwner.TabIndex = 11
        Me.UiGroupBoxExtraTaskOwner.Text = "Task Owner"
        Me.UiGroupBoxExtraTaskOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SelectUserComboAdditionalTaskOwner
        '
        Me.SelectUserComboAdditionalTaskOwner.Enabled = False
        Me.SelectUserComboAdditionalTaskOwner.Location = New System.Drawing.Point(174, 38)
        Me.SelectUserComboAdditionalTaskOwner.Name = "SelectUserComboAdditionalTaskOwner"
        Me.SelectUserComboAdditionalTaskOwner.Size = New System.Drawing.Size(113, 20)
        Me.SelectUserComboAdditionalTaskOwner.TabIndex = 9
        '
        'UiRadioButtonAdditionalTaskCustomOwner
        '
        Me.UiRadioButtonAdditionalTaskCustomOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonAdditionalTaskCustomOwner.Location = New System.Drawing.Point(25, 40)
        Me.UiRadioButtonAdditionalTaskCustomOwner.Name = "UiRadioButtonAdditionalTaskCustomOwner"
        Me.UiRadioButtonAdditionalTaskCustomOwner.Size = New System.Drawing.Size(143, 18)
        Me.UiRadioButtonAdditionalTaskCustomOwner.TabIndex = 8
        Me.UiRadioButtonAdditionalTaskCustomOwner.Text = "Custom Owner"
        Me.UiRadioButtonAdditionalTaskCustomOwner.UseCompatibleTextRendering = True
        Me.UiRadioButtonAdditionalTaskCustomOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonAdditionalTaskContactOwner
        '
        Me.UiRadioButtonAdditionalTaskContactOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonAdditionalTaskContactOwner.Checked = True
        Me.UiRadioButtonAdditionalTaskContactOwner.Location = New System.Drawing.Point(25, 19)
        Me.UiRadioButtonAdditionalTaskContactOwner.Name = "UiRadioButtonAdditionalTaskContactOwner"
        Me.UiRadioButtonAdditionalTaskContactOwner.Size = New System.Drawing.Size(175, 18)
        Me.UiRadioButtonAdditionalTaskContactOwner.TabIndex = 5
        Me.UiRadioButtonAdditionalTaskContactOwner.TabStop = True
        Me.UiRadioButtonAdditionalTaskContactOwner.Text = "Contact Owner (Default)"
        Me.UiRadioButtonAdditionalTaskContactOwner.UseCompatibleTextRendering = True
        Me.UiRadioButtonAdditionalTaskContactOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxAdditionalTaskWhatId
        '
        Me.uIGroupBoxAdditionalTaskWhatId.BackColor = System.Drawing.Color.Transparent
        Me.uIGroupBoxAdditionalTaskWhatId.Controls.Add(Me.UiRadioButtonAdditionalTaskLinkOpportunity)
        Me.uIGroupBoxAdditionalTaskWhatId.Controls.Add(Me.uIRadioButtonAdditionalTaskLinkAccount)
        Me.uIGroupBoxAdditionalTaskWhatId.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxAdditionalTaskWhatId.FrameStyle = Janus.Windows.EditControls.FrameStyle.Bottom
        Me.uIGroupBoxAdditionalTaskWhatId.Location = New System.Drawing.Point(3, 40)
        Me.uIGroupBoxAdditionalTaskWhatId.Name = "uIGroupBoxAdditionalTaskWhatId"
        Me.uIGroupBoxAdditionalTaskWhatId.Size = New System.Drawing.Size(411, 48)
        Me.uIGroupBoxAdditionalTaskWhatId.TabIndex = 14
        Me.uIGroupBoxAdditionalTaskWhatId.Text = "Link task to"
        Me.uIGroupBoxAdditionalTaskWhatId.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonAdditionalTaskLinkOpportunity
        '
        Me.UiRadioButtonAdditionalTaskLinkOpportunity.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonAdditionalTaskLinkOpportunity.Location = New System.Drawing.Point(107, 17)
        Me.UiRadioButtonAdditionalTaskLinkOpportunity.Name = "UiRadioButtonAdditionalTaskLinkOpportunity"
        Me.UiRadioButtonAdditionalTaskLinkOpportunity.Size = New System.Drawing.Size(93, 20)
        Me.UiRadioButtonAdditionalTaskLinkOpportunity.TabIndex = 0
        Me.UiRadioButtonAdditionalTaskLinkOpportunity.Text = "Opportunity"
        Me.UiRadioButtonAdditionalTaskLinkOpportunity.UseCompatibleTextRendering = True
        Me.UiRadioButtonAdditionalTaskLinkOpportunity.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIRadioButtonAdditionalTaskLinkAccount
        '
        Me.uIRadioButtonAdditionalTaskLinkAccount.BackColor = System.Drawing.Color.Transparent
        Me.uIRadioButtonAdditionalTaskLinkAccount.Checked = True
        Me.uIRadioButtonAdditionalTaskLinkAccount.Location = New System.Drawing.Point(25, 18)
        Me.uIRadioButtonAdditionalTaskLinkAccount.Name = "uIRadioButtonAdditionalTaskLinkAccount"
        Me.uIRadioButtonAdditionalTaskLinkAccount.Size = New System.Drawing.Size(76, 20)
        Me.uIRadioButtonAdditionalTaskLinkAccount.TabIndex = 0
        Me.uIRadioButtonAdditionalTaskLinkAccount.TabStop = True
        Me.uIRadioButtonAdditionalTaskLinkAccount.Text = "Account"
        Me.uIRadioButtonAdditionalTaskLinkAccount.UseCompatibleTextRendering = True
        Me.uIRadioButtonAdditionalTaskLinkAccount.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.UiCheckBoxCreateExtraTask)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.Panel1.Size = New System.Drawing.Size(411, 24)
        Me.Panel1.TabIndex = 13
        '
        'UiCheckBoxCreateExtraTask
        '
        Me.UiCheckBoxCreateExtraTask.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxCreateExtraTask.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiCheckBoxCreateExtraTask.Location = New System.Drawing.Point(0, 0)
        Me.UiCheckBoxCreateExtraTask.Name = "UiCheckBoxCreateExtraTask"
        Me.UiCheckBoxCreateExtraTask.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.UiCheckBoxCreateExtraTask.Size = New System.Drawing.Size(142, 21)
        Me.UiCheckBoxCreateExtraTask.TabIndex = 2
        Me.UiCheckBoxCreateExtraTask.Text = "Create Task"
        Me.UiCheckBoxCreateExtraTask.UseCompatibleTextRendering = True
        Me.UiCheckBoxCreateExtraTask.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxCompletedTask
        '
        Me.uIGroupBoxCompletedTask.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxCompletedTask.Controls.Add(Me.uIGroupBoxTaskInfo)
        Me.uIGroupBoxCompletedTask.Controls.Add(Me.uIGroupBoxTaskOwner)
        Me.uIGroupBoxCompletedTask.Controls.Add(Me.UiGroupBoxCompletedTaskWhatId)
        Me.uIGroupBoxCompletedTask.Controls.Add(Me.pnlPaneltopCheckboxes)
        Me.uIGroupBoxCompletedTask.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxCompletedTask.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxCompletedTask.Name = "uIGroupBoxCompletedTask"
        Me.uIGroupBoxCompletedTask.Size = New System.Drawing.Size(444, 358)
        Me.uIGroupBoxCompletedTask.TabIndex = 5
        Me.uIGroupBoxCompletedTask.Text = "Completed Task"
        Me.uIGroupBoxCompletedTask.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxTaskInfo
        '
        Me.uIGroupBoxTaskInfo.BackColor = System.Drawing.Color.Transparent
        Me.uIGroupBoxTaskInfo.Controls.Add(Me.lblTaskSubject)
        Me.uIGroupBoxTaskInfo.Controls.Add(Me.editBoxTaskSubject)
        Me.uIGroupBoxTaskInfo.Controls.Add(Me.Label2)
        Me.uIGroupBoxTaskInfo.Controls.Add(Me.editBoxTaskDescription)
        Me.uIGroupBoxTaskInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxTaskInfo.FrameStyle = Janus.Windows.EditControls.FrameStyle.Bottom
        Me.uIGroupBoxTaskInfo.Location = New System.Drawing.Point(3, 157)
        Me.uIGroupBoxTaskInfo.Name = "uIGroupBoxTaskInfo"
        Me.uIGroupBoxTaskInfo.Size = New System.Drawing.Size(438, 146)
        Me.uIGroupBoxTaskInfo.TabIndex = 10
        Me.uIGroupBoxTaskInfo.Text = "Task Settings"
        Me.uIGroupBoxTaskInfo.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'lblTaskSubject
        '
        Me.lblTaskSubject.AutoSize = True
        Me.lblTaskSubject.BackColor = System.Drawing.Color.Transparent
        Me.lblTaskSubject.Location = New System.Drawing.Point(22, 25)
        Me.lblTaskSubject.Name = "lblTaskSubject"
        Me.lblTaskSubject.Size = New System.Drawing.Size(46, 13)
        Me.lblTaskSubject.TabIndex = 1
        Me.lblTaskSubject.Text = "Subject:"
        '
        'editBoxTaskSubject
        '
        Me.editBoxTaskSubject.Location = New System.Drawing.Point(89, 22)
        Me.editBoxTaskSubject.Name = "editBoxTaskSubject"
        Me.editBoxTaskSubject.Size = New System.Drawing.Size(297, 20)
        Me.editBoxTaskSubject.TabIndex = 0
        Me.editBoxTaskSubject.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(22, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Description:"
        '
        'editBoxTaskDescription
        '
        Me.editBoxTaskDescription.Location = New System.Drawing.Point(89, 48)
        Me.editBoxTaskDescription.Multiline = True
        Me.editBoxTaskDescription.Name = "editBoxTaskDescription"
        Me.editBoxTaskDescription.Size = New System.Drawing.Size(297, 70)
        Me.editBoxTaskDescription.TabIndex = 2
        Me.editBoxTaskDescription.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxTaskOwner
        '
        Me.uIGroupBoxTaskOwner.BackColor = System.Drawing.Color.Transparent
        Me.uIGroupBoxTaskOwner.Controls.Add(Me.SelectUserComboTaskOwner)
        Me.uIGroupBoxTaskOwner.Controls.Add(Me.UiRadioButtonTaskCustomOwner)
        Me.uIGroupBoxTaskOwner.Controls.Add(Me.UiRadioButtonTaskContactOwner)
        Me.uIGroupBoxTaskOwner.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxTaskOwner.FrameStyle = Janus.Windows.EditControls.FrameStyle.Bottom
        Me.uIGroupBoxTaskOwner.Location = New System.Drawing.Point(3, 88)
        Me.uIGroupBoxTaskOwner.Name = "uIGroupBoxTaskOwner"
        Me.uIGroupBoxTaskOwner.Size = New System.Drawing.Size(438, 69)
        Me.uIGroupBoxTaskOwner.TabIndex = 3
        Me.uIGroupBoxTaskOwner.Text = "Task Owner"
        Me.uIGroupBoxTaskOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SelectUserComboTaskOwner
        '
        Me.SelectUserComboTaskOwner.Enabled = False
        Me.SelectUserComboTaskOwner.Location = New System.Drawing.Point(171, 38)
        Me.SelectUserComboTaskOwner.Name = "SelectUserComboTaskOwner"
        Me.SelectUserComboTaskOwner.Size = New System.Drawing.Size(113, 20)
        Me.SelectUserComboTaskOwner.TabIndex = 9
        '
        'UiRadioButtonTaskCustomOwner
        '
        Me.UiRadioButtonTaskCustomOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonTaskCustomOwner.Location = New System.Drawing.Point(25, 40)
        Me.UiRadioButtonTaskCustomOwner.Name = "UiRadioButtonTaskCustomOwner"
        Me.UiRadioButtonTaskCustomOwner.Size = New System.Drawing.Size(113, 18)
        Me.UiRadioButtonTaskCustomOwner.TabIndex = 8
        Me.UiRadioButtonTaskCustomOwner.Text = "Custom Owner"
        Me.UiRadioButtonTaskCustomOwner.UseCompatibleTextRendering = True
        Me.UiRadioButtonTaskCustomOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonTaskContactOwner
        '
        Me.UiRadioButtonTaskContactOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonTaskContactOwner.Checked = True
        Me.UiRadioButtonTaskContactOwner.Location = New System.Drawing.Point(25, 19)
        Me.UiRadioButtonTaskContactOwner.Name = "UiRadioButtonTaskContactOwner"
        Me.UiRadioButtonTaskContactOwner.Size = New System.Drawing.Size(161, 18)
        Me.UiRadioButtonTaskContactOwner.TabIndex = 5
        Me.UiRadioButtonTaskContactOwner.TabStop = True
        Me.UiRadioButtonTaskContactOwner.Text = "Contact Owner (Default)"
        Me.UiRadioButtonTaskContactOwner.UseCompatibleTextRendering = True
        Me.UiRadioButtonTaskContactOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxCompletedTaskWhatId
        '
        Me.UiGroupBoxCompletedTaskWhatId.BackColor = System.Drawing.Color.Transparent
        Me.UiGroupBoxCompletedTaskWhatId.Controls.Add(Me.UiRadioButtonCompletedTaskLinkOpportunity)
        Me.UiGroupBoxCompletedTaskWhatId.Controls.Add(Me.UiRadioButtonCompletedTaskLinkAccount)
        Me.UiGroupBoxCompletedTaskWhatId.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxCompletedTaskWhatId.FrameStyle = Janus.Windows.EditControls.FrameStyle.Bottom
        Me.UiGroupBoxCompletedTaskWhatId.Location = New System.Drawing.Point(3, 40)
        Me.UiGroupBoxCompletedTaskWhatId.Name = "UiGroupBoxCompletedTaskWhatId"
        Me.UiGroupBoxCompletedTaskWhatId.Size = New System.Drawing.Size(438, 48)
        Me.UiGroupBoxCompletedTaskWhatId.TabIndex = 15
        Me.UiGroupBoxCompletedTaskWhatId.Text = "Link task to"
        Me.UiGroupBoxCompletedTaskWhatId.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonCompletedTaskLinkOpportunity
        '
        Me.UiRadioButtonCompletedTaskLinkOpportunity.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonCompletedTaskLinkOpportunity.Location = New System.Drawing.Point(107, 17)
        Me.UiRadioButtonCompletedTaskLinkOpportunity.Name = "UiRadioButtonCompletedTaskLinkOpportunity"
        Me.UiRadioButtonCompletedTaskLinkOpportunity.Size = New System.Drawing.Size(93, 20)
        Me.UiRadioButtonCompletedTaskLinkOpportunity.TabIndex = 0
        Me.UiRadioButtonCompletedTaskLinkOpportunity.Text = "Opportunity"
        Me.UiRadioButtonCompletedTaskLinkOpportunity.UseCompatibleTextRendering = True
        Me.UiRadioButtonCompletedTaskLinkOpportunity.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonCompletedTaskLinkAccount
        '
        Me.UiRadioButtonCompletedTaskLinkAccount.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonCompletedTaskLinkAccount.Checked = True
        Me.UiRadioButtonCompletedTaskLinkAccount.Location = New System.Drawing.Point(25, 18)
        Me.UiRadioButtonCompletedTaskLinkAccount.Name = "UiRadioButtonCompletedTaskLinkAccount"
        Me.UiRadioButtonCompletedTaskLinkAccount.Size = New System.Drawing.Size(76, 20)
        Me.UiRadioButtonCompletedTaskLinkAccount.TabIndex = 0
        Me.UiRadioButtonCompletedTaskLinkAccount.TabStop = True
        Me.UiRadioButtonCompletedTaskLinkAccount.Text = "Account"
        Me.UiRadioButtonCompletedTaskLinkAccount.UseCompatibleTextRendering = True
        Me.UiRadioButtonCompletedTaskLinkAccount.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'pnlPaneltopCheckboxes
        '
        Me.pnlPaneltopCheckboxes.BackColor = System.Drawing.Color.Transparent
        Me.pnlPaneltopCheckboxes.Controls.Add(Me.UiCheckBoxCreateTask)
        Me.pnlPaneltopCheckboxes.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPaneltopCheckboxes.Location = New System.Drawing.Point(3, 16)
        Me.pnlPaneltopCheckboxes.Name = "pnlPaneltopCheckboxes"
        Me.pnlPaneltopCheckboxes.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.pnlPaneltopCheckboxes.Size = New System.Drawing.Size(438, 24)
        Me.pnlPaneltopCheckboxes.TabIndex = 4
        '
        'UiCheckBoxCreateTask
        '
        Me.UiCheckBoxCreateTask.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxCreateTask.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiCheckBoxCreateTask.Location = New System.Drawing.Point(0, 0)
        Me.UiCheckBoxCreateTask.Name = "UiCheckBoxCreateTask"
        Me.UiCheckBoxCreateTask.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.UiCheckBoxCreateTask.Size = New System.Drawing.Size(200, 21)
        Me.UiCheckBoxCreateTask.TabIndex = 2
        Me.UiCheckBoxCreateTask.Text = "Create Completed Task"
        Me.UiCheckBoxCreateTask.UseCompatibleTextRendering = True
        Me.UiCheckBoxCreateTask.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxCreateEmail
        '
        Me.UiCheckBoxCreateEmail.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxCreateEmail.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiCheckBoxCreateEmail.Location = New System.Drawing.Point(0, 0)
        Me.UiCheckBoxCreateEmail.Name = "UiCheckBoxCreateEmail"
        Me.UiCheckBoxCreateEmail.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.UiCheckBoxCreateEmail.Size = New System.Drawing.Size(923, 25)
        Me.UiCheckBoxCreateEmail.TabIndex = 2
        Me.UiCheckBoxCreateEmail.Text = "Create Email for Contact Owner"
        Me.UiCheckBoxCreateEmail.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon2
        '
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 216
        Me.HelpIcon2.IconNumber = 0
        Me.HelpIcon2.Location = New System.Drawing.Point(170, 3)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 40
        '
        'HelpIcon3
        '
        Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
        Me.HelpIcon3.IconIndex = 217
        Me.HelpIcon3.IconNumber = 0
        Me.HelpIcon3.Location = New System.Drawing.Point(218, 3)
        Me.HelpIcon3.Name = "HelpIcon3"
        Me.HelpIcon3.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon3.TabIndex = 40
        '
        'HelpIcon7
        '
        Me.HelpIcon7.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon7.IconHelpText = resources.GetString("HelpIcon7.IconHelpText")
        Me.HelpIcon7.IconIndex = 214
        Me.HelpIcon7.IconNumber = 0
        Me.HelpIcon7.Location = New System.Drawing.Point(93, 3)
        Me.HelpIcon7.Name = "HelpIcon7"
        Me.HelpIcon7.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon7.TabIndex = 40
        '
        'HelpIcon1
        '
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 215
        Me.HelpIcon1.IconNumber = 0
        Me.HelpIcon1.Location = New System.Drawing.Point(131, 3)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 40
        '
        'explorerBarSingleMatch
        '
        Me.explorerBarSingleMatch.Controls.Add(Me.HelpIcon3)
        Me.explorerBarSingleMatch.Controls.Add(Me.HelpIcon2)
        Me.explorerBarSingleMatch.Controls.Add(Me.HelpIcon1)
        Me.explorerBarSingleMatch.Controls.Add(Me.HelpIcon7)
        Me.explorerBarSingleMatch.Controls.Add(Me.ExplorerBarContainerControl1)
        Me.explorerBarSingleMatch.Controls.Add(Me.ExplorerBarContainerControl2)
        Me.explorerBarSingleMatch.Controls.Add(Me.ExplorerBarContainerControl3)
        Me.explorerBarSingleMatch.Controls.Add(Me.ExplorerBarContainerControl4)
        Me.explorerBarSingleMatch.Dock = System.Windows.Forms.DockStyle.Fill
        ExplorerBarItem1.Container = True
        ExplorerBarItem1.ContainerControl = Me.ExplorerBarContainerControl1
        ExplorerBarItem1.ContainerHeight = 33
        ExplorerBarItem1.Key = "Item1"
        ExplorerBarItem1.Text = "New Item"
        ExplorerBarGroup1.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem1})
        ExplorerBarGroup1.Key = "leadsettings"
        ExplorerBarGroup1.Text = "Lead Settings"
        ExplorerBarItem2.Container = True
        ExplorerBarItem2.ContainerControl = Me.ExplorerBarContainerControl3
        ExplorerBarItem2.ContainerHeight = 93
        ExplorerBarItem2.Key = "Item1"
        ExplorerBarItem2.Text = "New Item"
        ExplorerBarGroup2.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem2})
        ExplorerBarGroup2.Key = "ownershipsettings"
        ExplorerBarGroup2.Text = "Ownership Settings"
        ExplorerBarItem3.Container = True
        ExplorerBarItem3.ContainerControl = Me.ExplorerBarContainerControl2
        ExplorerBarItem3.ContainerHeight = 219
        ExplorerBarItem3.Key = "Item1"
        ExplorerBarItem3.Text = "New Item"
        ExplorerBarGroup3.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem3})
        ExplorerBarGroup3.Key = "opportunitysettings"
        ExplorerBarGroup3.Text = "Opportunity Settings"
        ExplorerBarItem4.Container = True
        ExplorerBarItem4.ContainerControl = Me.ExplorerBarContainerControl4
        ExplorerBarItem4.ContainerHeight = 386
        ExplorerBarItem4.Key = "Item1"
        ExplorerBarItem4.Selected = True
        ExplorerBarItem4.Text = "New Item"
        ExplorerBarGroup4.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem4})
        ExplorerBarGroup4.Key = "notificationsettings"
        ExplorerBarGroup4.Text = "Notification Settings"
        Me.explorerBarSingleMatch.Groups.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarGroup() {ExplorerBarGroup1, ExplorerBarGroup2, ExplorerBarGroup3, ExplorerBarGroup4})
        Me.explorerBarSingleMatch.Location = New System.Drawing.Point(0, 0)
        Me.explorerBarSingleMatch.Name = "explorerBarSingleMatch"
        Me.explorerBarSingleMatch.Size = New System.Drawing.Size(974, 893)
        Me.explorerBarSingleMatch.TabIndex = 4
        Me.explorerBarSingleMatch.VerticalScrollBar = Janus.Windows.ExplorerBar.VerticalScrollBar.Show
        Me.explorerBarSingleMatch.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LeadSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.explorerBarSingleMatch)
        Me.Name = "LeadSettings"
        Me.Size = New System.Drawing.Size(974, 893)
        Me.ExplorerBarContainerControl1.ResumeLayout(False)
        Me.ExplorerBarContainerControl3.ResumeLayout(False)
        CType(Me.UiGroupBoxInactiveOwner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxInactiveOwner.ResumeLayout(False)
        CType(Me.uIGContactOwnership, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGContactOwnership.ResumeLayout(False)
        Me.ExplorerBarContainerControl2.ResumeLayout(False)
        CType(Me.uIGroupBoxOpportunity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxOpportunity.ResumeLayout(False)
        Me.uIGroupBoxOpportunity.PerformLayout()
        CType(Me.uIGroupBoxCloseDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxCloseDate.ResumeLayout(False)
        Me.uIGroupBoxCloseDate.PerformLayout()
        CType(Me.uIGroupBoxOpOwner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxOpOwner.ResumeLayout(False)
        Me.ExplorerBarContainerControl4.ResumeLayout(False)
        Me.splitContainer1.Panel1.ResumeLayout(False)
        Me.splitContainer1.Panel2.ResumeLayout(False)
        CType(Me.splitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitContainer1.ResumeLayout(False)
        CType(Me.uIGroupBoxExtraTask, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxExtraTask.ResumeLayout(False)
        CType(Me.UiGroupBoxExtraTaskSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxExtraTaskSettings.ResumeLayout(False)
        Me.UiGroupBoxExtraTaskSettings.PerformLayout()
        CType(Me.UiGroupBoxExtraTaskOwner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxExtraTaskOwner.ResumeLayout(False)
        CType(Me.uIGroupBoxAdditionalTaskWhatId, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxAdditionalTaskWhatId.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.uIGroupBoxCompletedTask, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxCompletedTask.ResumeLayout(False)
        CType(Me.uIGroupBoxTaskInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxTaskInfo.ResumeLayout(False)
        Me.uIGroupBoxTaskInfo.PerformLayout()
        CType(Me.uIGroupBoxTaskOwner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxTaskOwner.ResumeLayout(False)
        CType(Me.UiGroupBoxCompletedTaskWhatId, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxCompletedTaskWhatId.ResumeLayout(False)
        Me.pnlPaneltopCheckboxes.ResumeLayout(False)
        CType(Me.explorerBarSingleMatch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.explorerBarSingleMatch.ResumeLayout(False)
        Me.explorerBarSingleMatch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents explorerBarSingleMatch As Janus.Windows.ExplorerBar.ExplorerBar
    Friend WithEvents ExplorerBarContainerControl1 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents uICheckBoxOverwriteLeadSource As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CbConvertedStatus As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents ExplorerBarContainerControl2 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents uIGroupBoxOpportunity As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIComboBoxOppStage As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents lblLabelStage As System.Windows.Forms.Label
    Friend WithEvents uIGroupBoxCloseDate As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents calendarComboOppDate As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents numericEditBoxDaysFromNow As Janus.Windows.GridEX.EditControls.NumericEditBox
    Friend WithEvents UiRadioButtonOpportunityDefault As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonDaysFromNow As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonDate As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents uIGroupBoxOpOwner As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents selectUserComboOppOwner As DemandTools.SelectUserCombo
    Friend WithEvents UiRadioButtonCustomOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonCurrentUser As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonAccountOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonContactOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents uIRadioButtonLeadOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents uICheckBoxAppendCompanyName As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents txtTextBoxOpportunityName As System.Windows.Forms.TextBox
    Friend WithEvents lblLabelOpName As System.Windows.Forms.Label
    Friend WithEvents uICheckBoxCreateOpportunity As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents ExplorerBarContainerControl3 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents UiGroupBoxInactiveOwner As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents SelectUserComboInactiveOwner As DemandTools.SelectUserCombo
    Friend WithEvents UiRadioButtonInactiveOwnerCustom As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonInactiveOwnerCurrent As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonInactiveOwnerAccount As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents pnlPanelSpacer As System.Windows.Forms.Panel
    Friend WithEvents uIGContactOwnership As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents SelectUserComboContactOwner As DemandTools.SelectUserCombo
    Friend WithEvents UiRadioButtonNewContactCustomOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonNewContactAccountOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonNewContactLeadOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents ExplorerBarContainerControl4 As Janus.Windows.ExplorerBar.ExplorerBarContainerControl
    Friend WithEvents editBoxTaskDescription As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTaskSubject As System.Windows.Forms.Label
    Friend WithEvents editBoxTaskSubject As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents UiCheckBoxCreateEmail As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxCreateTask As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents uIGroupBoxCompletedTask As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIGroupBoxTaskOwner As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIGroupBoxTaskInfo As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents SelectUserComboTaskOwner As DemandTools.SelectUserCombo
    Friend WithEvents UiRadioButtonTaskCustomOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonTaskContactOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents pnlPaneltopCheckboxes As System.Windows.Forms.Panel
    Friend WithEvents uIGroupBoxExtraTask As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxExtraTaskSettings As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents EditBoxAdditionalTaskSubject As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents EditBoxAdditionalTaskDescription As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents UiGroupBoxExtraTaskOwner As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents SelectUserComboAdditionalTaskOwner As DemandTools.SelectUserCombo
    Friend WithEvents UiRadioButtonAdditionalTaskCustomOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonAdditionalTaskContactOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiComboBoxTaskPriority As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents UiComboBoxTaskStatus As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents UiCheckBoxSetReminder As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents alvoRixCalControlExtraTask As DemandTools.AlvoRixCalControl
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UiCheckBoxCreateExtraTask As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents splitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents uIGroupBoxAdditionalTaskWhatId As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiRadioButtonAdditionalTaskLinkOpportunity As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents uIRadioButtonAdditionalTaskLinkAccount As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiGroupBoxCompletedTaskWhatId As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiRadioButtonCompletedTaskLinkOpportunity As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonCompletedTaskLinkAccount As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents HelpIcon7 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon1 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon2 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon3 As DemandTools.HelpIcon
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LeadConvertionFinalMatch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LeadConvertionFinalMatch))
        Dim Scheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.uIGroupBoxTop = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBoxAccountSettings = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.matchingConditionsFinalMatch = New DemandTools.MatchingConditions()
        Me.UiCheckBoxLimitDuplicateAccounts = New Janus.Windows.EditControls.UICheckBox()
        Me.uIGroupBoxTopInner = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon7 = New DemandTools.HelpIcon()
        Me.lblLabelObjectName = New System.Windows.Forms.Label()
        Me.uIRadioButtonDoNothing = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonConvertLead = New Janus.Windows.EditControls.UIRadioButton()
        Me.leadSettings1 = New DemandTools.LeadSettings()
        Me.uIGroupBoxLeadSettings = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIGroupBoxDefaultSelection = New Janus.Windows.EditControls.UIGroupBox()
        Me.uICheckBoxSelectActiveOwner = New Janus.Windows.EditControls.UICheckBox()
        Me.UiRadioButtonLastModified = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonNewestRecord = New Janus.Windows.EditControls.UIRadioButton()
        Me.uIRadioButtonSelectOldest = New Janus.Windows.EditControls.UIRadioButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.uIGroupBoxTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxTop.SuspendLayout()
        CType(Me.UiGroupBoxAccountSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxAccountSettings.SuspendLayout()
        CType(Me.uIGroupBoxTopInner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxTopInner.SuspendLayout()
        CType(Me.uIGroupBoxLeadSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxLeadSettings.SuspendLayout()
        CType(Me.uIGroupBoxDefaultSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxDefaultSelection.SuspendLayout()
        Me.SuspendLayout()
        '
        'uIGroupBoxTop
        '
        Me.uIGroupBoxTop.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxTop.Controls.Add(Me.UiGroupBoxAccountSettings)
        Me.uIGroupBoxTop.Controls.Add(Me.uIGroupBoxTopInner)
        Me.uIGroupBoxTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxTop.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxTop.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxTop.Name = "uIGroupBoxTop"
        Me.uIGroupBoxTop.Size = New System.Drawing.Size(703, 242)
        Me.uIGroupBoxTop.TabIndex = 0
        Me.uIGroupBoxTop.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxAccountSettings
        '
        Me.UiGroupBoxAccountSettings.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBoxAccountSettings.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxAccountSettings.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBoxAccountSettings.Controls.Add(Me.matchingConditionsFinalMatch)
        Me.UiGroupBoxAccountSettings.Controls.Add(Me.UiCheckBoxLimitDuplicateAccounts)
        Me.UiGroupBoxAccountSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxAccountSettings.Enabled = False
        Me.UiGroupBoxAccountSettings.Location = New System.Drawing.Point(0, 50)
        Me.UiGroupBoxAccountSettings.Name = "UiGroupBoxAccountSettings"
        Me.UiGroupBoxAccountSettings.Size = New System.Drawing.Size(703, 192)
        Me.UiGroupBoxAccountSettings.TabIndex = 17
        Me.UiGroupBoxAccountSettings.Text = "New Account Duplicate Prevention Settings"
        Me.UiGroupBoxAccountSettings.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 209
        Me.HelpIcon1.IconNumber = 0
        Me.HelpIcon1.Location = New System.Drawing.Point(230, 10)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 40
        '
        'matchingConditionsFinalMatch
        '
        Me.matchingConditionsFinalMatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.matchingConditionsFinalMatch.Enabled = False
        Me.matchingConditionsFinalMatch.FromObject = "Lead"
        Me.matchingConditionsFinalMatch.FromObjectField = ""
        Me.matchingConditionsFinalMatch.FromObjectFieldCaption = "Lead Field"
        Me.matchingConditionsFinalMatch.Location = New System.Drawing.Point(3, 40)
        Me.matchingConditionsFinalMatch.MappingDataSet = Nothing
        Me.matchingConditionsFinalMatch.MatchBlankName = "BlankMatch"
        Me.matchingConditionsFinalMatch.MatchDataTableName = ""
        Me.matchingConditionsFinalMatch.MatchFieldName = "MatchField"
        Me.matchingConditionsFinalMatch.MatchFieldNameCaption = "Field to Match"
        Me.matchingConditionsFinalMatch.Name = "matchingConditionsFinalMatch"
        Me.matchingConditionsFinalMatch.SfdcObject = ""
        Me.matchingConditionsFinalMatch.ShowFromField = False
        Me.matchingConditionsFinalMatch.ShowFromObjectField = False
        Me.matchingConditionsFinalMatch.ShowMatchBlank = True
        Me.matchingConditionsFinalMatch.ShowRelationships = True
        Me.matchingConditionsFinalMatch.ShowScoreColumn = False
        Me.matchingConditionsFinalMatch.Size = New System.Drawing.Size(697, 149)
        Me.matchingConditionsFinalMatch.TabIndex = 2
        '
        'UiCheckBoxLimitDuplicateAccounts
        '
        Me.UiCheckBoxLimitDuplicateAccounts.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxLimitDuplicateAccounts.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiCheckBoxLimitDuplicateAccounts.Location = New System.Drawing.Point(3, 16)
        Me.UiCheckBoxLimitDuplicateAccounts.Name = "UiCheckBoxLimitDuplicateAccounts"
        Me.UiCheckBoxLimitDuplicateAccounts.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.UiCheckBoxLimitDuplicateAccounts.Size = New System.Drawing.Size(697, 24)
        Me.UiCheckBoxLimitDuplicateAccounts.TabIndex = 0
        Me.UiCheckBoxLimitDuplicateAccounts.Text = "Limit new Account duplicates by field"
        Me.UiCheckBoxLimitDuplicateAccounts.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxTopInner
        '
        Me.uIGroupBoxTopInner.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxTopInner.Controls.Add(Me.HelpIcon7)
        Me.uIGroupBoxTopInner.Controls.Add(Me.lblLabelObjectName)
        Me.uIGroupBoxTopInner.Controls.Add(Me.uIRadioButtonDoNothing)
        Me.uIGroupBoxTopInner.Controls.Add(Me.UiRadioButtonConvertLead)
        Me.uIGroupBoxTopInner.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxTopInner.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxTopInner.Name = "uIGroupBoxTopInner"
        Me.uIGroupBoxTopInner.Size = New System.Drawing.Size(703, 50)
        Me.uIGroupBoxTopInner.TabIndex = 16
        Me.uIGroupBoxTopInner.Text = "Final Match Lead Options"
        Me.uIGroupBoxTopInner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon7
        '
        Me.HelpIcon7.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon7.IconHelpText = resources.GetString("HelpIcon7.IconHelpText")
        Me.HelpIcon7.IconIndex = 208
        Me.HelpIcon7.IconNumber = 0
        Me.HelpIcon7.Location = New System.Drawing.Point(372, 15)
        Me.HelpIcon7.Name = "HelpIcon7"
        Me.HelpIcon7.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon7.TabIndex = 40
        '
        'lblLabelObjectName
        '
        Me.lblLabelObjectName.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelObjectName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelObjectName.ForeColor = System.Drawing.Color.Red
        Me.lblLabelObjectName.Location = New System.Drawing.Point(6, 16)
        Me.lblLabelObjectName.Name = "lblLabelObjectName"
        Me.lblLabelObjectName.Size = New System.Drawing.Size(129, 23)
        Me.lblLabelObjectName.TabIndex = 13
        Me.lblLabelObjectName.Text = "Final Match"
        Me.lblLabelObjectName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'uIRadioButtonDoNothing
        '
        Me.uIRadioButtonDoNothing.BackColor = System.Drawing.Color.Transparent
        Me.uIRadioButtonDoNothing.Checked = True
        Me.uIRadioButtonDoNothing.Location = New System.Drawing.Point(141, 16)
        Me.uIRadioButtonDoNothing.Name = "uIRadioButtonDoNothing"
        Me.uIRadioButtonDoNothing.Size = New System.Drawing.Size(83, 23)
        Me.uIRadioButtonDoNothing.TabIndex = 14
        Me.uIRadioButtonDoNothing.TabStop = True
        Me.uIRadioButtonDoNothing.Text = "Do Nothing"
        Me.uIRadioButtonDoNothing.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonConvertLead
        '
        Me.UiRadioButtonConvertLead.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonConvertLead.Location = New System.Drawing.Point(230, 16)
        Me.UiRadioButtonConvertLead.Name = "UiRadioButtonConvertLead"
        Me.UiRadioButtonConvertLead.Size = New System.Drawing.Size(136, 23)
        Me.UiRadioButtonConvertLead.TabIndex = 14
        Me.UiRadioButtonConvertLead.Text = "New Contact/Account"
        Me.UiRadioButtonConvertLead.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'leadSettings1
        '
        Me.leadSettings1.AdditionalTaskOwner = DemandTools.LeadConvertTaskOwner.contactOwner
        Me.leadSettings1.AutoScroll = True
        Me.leadSettings1.CompletedTaskOwner = DemandTools.LeadConvertTaskOwner.contactOwner
        Me.leadSettings1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadSettings1.Enabled = False
        Me.leadSettings1.InactiveOwnerShipSettings = DemandTools.LeadConvertInactiveOwner.currentUser
        Me.leadSettings1.oi = CType(resources.GetObject("leadSettings1.LeadSettings"), DTdataStore.LM_LeadSettings)
        Me.leadSettings1.Location = New System.Drawing.Point(3, 16)
        Me.leadSettings1.MatchType = DemandTools.LeadConvertMatchType.accountMatch
        Me.leadSettings1.Name = "leadSettings1"
        Me.leadSettings1.NewContactOwnerGroupBoxText = "New Contact Ownership"
        Me.leadSettings1.NewOpportunityCloseDate = DemandTools.LeadConvertOppCloseDate.defaultUsed
        Me.leadSettings1.NewOpportunityOwner = DemandTools.LeadConvertOpportunityOwner.leadOwner
        Me.leadSettings1.OwnerShipSettings = DemandTools.LeadConvertNewContactOwnership.leadOwner
        Me.leadSettings1.Size = New System.Drawing.Size(697, 410)
        Me.leadSettings1.TabIndex = 3
        '
        'uIGroupBoxLeadSettings
        '
        Me.uIGroupBoxLeadSettings.AutoScroll = True
        Me.uIGroupBoxLeadSettings.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxLeadSettings.Controls.Add(Me.leadSettings1)
        Me.uIGroupBoxLeadSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxLeadSettings.Location = New System.Drawing.Point(0, 320)
        Me.uIGroupBoxLeadSettings.Name = "uIGroupBoxLeadSettings"
        Me.uIGroupBoxLeadSettings.Size = New System.Drawing.Size(703, 429)
        Me.uIGroupBoxLeadSettings.TabIndex = 4
        Me.uIGroupBoxLeadSettings.Text = "Lead Conversion Settings"
        Me.uIGroupBoxLeadSettings.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxDefaultSelection
        '
        Me.uIGroupBoxDefaultSelection.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Container
        Me.uIGroupBoxDefaultSelection.Controls.Add(Me.uICheckBoxSelectActiveOwner)
        Me.uIGroupBoxDefaultSelection.Controls.Add(Me.UiRadioButtonLastModified)
        Me.uIGroupBoxDefaultSelection.Controls.Add(Me.UiRadioButtonNewestRecord)
        Me.uIGroupBoxDefaultSelection.Controls.Add(Me.uIRadioButtonSelectOldest)
        Me.uIGroupBoxDefaultSelection.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxDefaultSelection.Location = New System.Drawing.Point(0, 242)
        Me.uIGroupBoxDefaultSelection.Name = "uIGroupBoxDefaultSelection"
        Me.uIGroupBoxDefaultSelection.Size = New System.Drawing.Size(703, 78)
        Me.uIGroupBoxDefaultSelection.TabIndex = 5
        Me.uIGroupBoxDefaultSelection.Text = "Default Record Selection"
        Me.uIGroupBoxDefaultSelection.Visible = False
        Me.uIGroupBoxDefaultSelection.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uICheckBoxSelectActiveOwner
        '
        Me.uICheckBoxSelectActiveOwner.BackColor = System.Drawing.Color.Transparent
        Me.uICheckBoxSelectActiveOwner.Checked = True
        Me.uICheckBoxSelectActiveOwner.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uICheckBoxSelectActiveOwner.Location = New System.Drawing.Point(174, 12)
        Me.uICheckBoxSelectActiveOwner.Name = "uICheckBoxSelectActiveOwner"
        Me.uICheckBoxSelectActiveOwner.Size = New System.Drawing.Size(104, 23)
        Me.uICheckBoxSelectActiveOwner.TabIndex = 1
        Me.uICheckBoxSelectActiveOwner.Text = "Active Owner"
        Me.uICheckBoxSelectActiveOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonLastModified
        '
        Me.UiRadioButtonLastModified.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonLastModified.Location = New System.Drawing.Point(22, 52)
        Me.UiRadioButtonLastModified.Name = "UiRadioButtonLastModified"
        Me.UiRadioButtonLastModified.Size = New System.Drawing.Size(136, 19)
        Me.UiRadioButtonLastModified.TabIndex = 0
        Me.UiRadioButtonLastModified.Text = "Last Modified Record"
        Me.UiRadioButtonLastModified.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonNewestRecord
        '
        Me.UiRadioButtonNewestRecord.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonNewestRecord.Location = New System.Drawing.Point(22, 33)
        Me.UiRadioButtonNewestRecord.Name = "UiRadioButtonNewestRecord"
        Me.UiRadioButtonNewestRecord.Size = New System.Drawing.Size(104, 19)
        Me.UiRadioButtonNewestRecord.TabIndex = 0
        Me.UiRadioButtonNewestRecord.Text = "Newest Record"
        Me.UiRadioButtonNewestRecord.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIRadioButtonSelectOldest
        '
        Me.uIRadioButtonSelectOldest.BackColor = System.Drawing.Color.Transparent
        Me.uIRadioButtonSelectOldest.Checked = True
        Me.uIRadioButtonSelectOldest.Location = New System.Drawing.Point(22, 14)
        Me.uIRadioButtonSelectOldest.Name = "uIRadioButtonSelectOldest"
        Me.uIRadioButtonSelectOldest.Size = New System.Drawing.Size(104, 19)
        Me.uIRadioButtonSelectOldest.TabIndex = 0
        Me.uIRadioButtonSelectOldest.TabStop = True
        Me.uIRadioButtonSelectOldest.Text = "Oldest Record"
        Me.uIRadioButtonSelectOldest.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        Scheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        Scheme1.Name = "Scheme0"
        Scheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Scheme1.VisualStyle = Janus.Windows.Common.VisualStyle.VS2005
        Me.VisualStyleManagerMain.ColorSchemes.Add(Scheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'LeadConvertionFinalMatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uIGroupBoxLeadSettings)
        Me.Controls.Add(Me.uIGroupBoxDefaultSelection)
        Me.Controls.Add(Me.uIGroupBoxTop)
        Me.Name = "LeadConvertionFinalMatch"
        Me.Size = New System.Drawing.Size(703, 749)
        CType(Me.uIGroupBoxTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxTop.ResumeLayout(False)
        CType(Me.UiGroupBoxAccountSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxAccountSettings.ResumeLayout(False)
        CType(Me.uIGroupBoxTopInner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxTopInner.ResumeLayout(False)
        CType(Me.uIGroupBoxLeadSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxLeadSettings.ResumeLayout(False)
        CType(Me.uIGroupBoxDefaultSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxDefaultSelection.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uIGroupBoxTop As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents lblLabelObjectName As System.Windows.Forms.Label
    Friend WithEvents uIRadioButtonDoNothing As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonConvertLead As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents uIGroupBoxTopInner As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxAccountSettings As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiCheckBoxLimitDuplicateAccounts As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents matchingConditionsFinalMatch As DemandTools.MatchingConditions
    Friend WithEvents leadSettings1 As DemandTools.LeadSettings
    Friend WithEvents uIGroupBoxLeadSettings As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIGroupBoxDefaultSelection As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uICheckBoxSelectActiveOwner As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiRadioButtonLastModified As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonNewestRecord As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents uIRadioButtonSelectOldest As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents HelpIcon1 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon7 As DemandTools.HelpIcon
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

End Class

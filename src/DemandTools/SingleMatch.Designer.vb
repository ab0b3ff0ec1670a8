<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SingleMatch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SingleMatch))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.uIGroupBoxTop = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon7 = New DemandTools.HelpIcon()
        Me.txtTextBoxName = New System.Windows.Forms.TextBox()
        Me.lblLabelObjectName = New System.Windows.Forms.Label()
        Me.UiButtonMoveUp = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonCloneTab = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonMoveDown = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonDeleteTab = New Janus.Windows.EditControls.UIButton()
        Me.uIGroupBoxMatchingCondition = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.matchingConditionsSingleMatch = New DemandTools.MatchingConditions()
        Me.uIGroupBoxDefaultSelection = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon2 = New DemandTools.HelpIcon()
        Me.uICheckBoxSelectActiveOwner = New Janus.Windows.EditControls.UICheckBox()
        Me.UiRadioButtonLastModified = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonNewestRecord = New Janus.Windows.EditControls.UIRadioButton()
        Me.uIRadioButtonSelectOldest = New Janus.Windows.EditControls.UIRadioButton()
        Me.uIGroupBoxLeadSettings = New Janus.Windows.EditControls.UIGroupBox()
        Me.leadSettings1 = New DemandTools.LeadSettings()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.uIGroupBoxTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxTop.SuspendLayout()
        CType(Me.uIGroupBoxMatchingCondition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxMatchingCondition.SuspendLayout()
        CType(Me.uIGroupBoxDefaultSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxDefaultSelection.SuspendLayout()
        CType(Me.uIGroupBoxLeadSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxLeadSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'uIGroupBoxTop
        '
        Me.uIGroupBoxTop.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlLight
        Me.uIGroupBoxTop.Controls.Add(Me.HelpIcon7)
        Me.uIGroupBoxTop.Controls.Add(Me.txtTextBoxName)
        Me.uIGroupBoxTop.Controls.Add(Me.lblLabelObjectName)
        Me.uIGroupBoxTop.Controls.Add(Me.UiButtonMoveUp)
        Me.uIGroupBoxTop.Controls.Add(Me.UiButtonCloneTab)
        Me.uIGroupBoxTop.Controls.Add(Me.UiButtonMoveDown)
        Me.uIGroupBoxTop.Controls.Add(Me.UiButtonDeleteTab)
        Me.uIGroupBoxTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxTop.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxTop.Name = "uIGroupBoxTop"
        Me.uIGroupBoxTop.Size = New System.Drawing.Size(593, 50)
        Me.uIGroupBoxTop.TabIndex = 0
        Me.uIGroupBoxTop.Text = "Match Condition Lead Options"
        Me.uIGroupBoxTop.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon7
        '
        Me.HelpIcon7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon7.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon7.IconHelpText = resources.GetString("HelpIcon7.IconHelpText")
        Me.HelpIcon7.IconIndex = 211
        Me.HelpIcon7.IconNumber = 0
        Me.HelpIcon7.Location = New System.Drawing.Point(448, 0)
        Me.HelpIcon7.Name = "HelpIcon7"
        Me.HelpIcon7.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon7.TabIndex = 40
        '
        'txtTextBoxName
        '
        Me.txtTextBoxName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTextBoxName.Location = New System.Drawing.Point(141, 16)
        Me.txtTextBoxName.Name = "txtTextBoxName"
        Me.txtTextBoxName.Size = New System.Drawing.Size(196, 20)
        Me.txtTextBoxName.TabIndex = 13
        '
        'lblLabelObjectName
        '
        Me.lblLabelObjectName.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelObjectName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelObjectName.ForeColor = System.Drawing.Color.Blue
        Me.lblLabelObjectName.Location = New System.Drawing.Point(6, 16)
        Me.lblLabelObjectName.Name = "lblLabelObjectName"
        Me.lblLabelObjectName.Size = New System.Drawing.Size(129, 23)
        Me.lblLabelObjectName.TabIndex = 12
        Me.lblLabelObjectName.Text = "Object Match"
        Me.lblLabelObjectName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UiButtonMoveUp
        '
        Me.UiButtonMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonMoveUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonMoveUp.HighlightActiveButton = False
        Me.UiButtonMoveUp.Icon = CType(resources.GetObject("UiButtonMoveUp.Icon"), System.Drawing.Icon)
        Me.UiButtonMoveUp.Location = New System.Drawing.Point(343, 14)
        Me.UiButtonMoveUp.Name = "UiButtonMoveUp"
        Me.UiButtonMoveUp.Size = New System.Drawing.Size(54, 23)
        Me.UiButtonMoveUp.TabIndex = 2
        Me.UiButtonMoveUp.Text = "Move"
        Me.UiButtonMoveUp.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCloneTab
        '
        Me.UiButtonCloneTab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCloneTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonCloneTab.HighlightActiveButton = False
        Me.UiButtonCloneTab.Icon = CType(resources.GetObject("UiButtonCloneTab.Icon"), System.Drawing.Icon)
        Me.UiButtonCloneTab.Location = New System.Drawing.Point(527, 14)
        Me.UiButtonCloneTab.Name = "UiButtonCloneTab"
        Me.UiButtonCloneTab.Size = New System.Drawing.Size(56, 23)
        Me.UiButtonCloneTab.TabIndex = 4
        Me.UiButtonCloneTab.Text = "Clone"
        Me.UiButtonCloneTab.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonMoveDown
        '
        Me.UiButtonMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonMoveDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonMoveDown.HighlightActiveButton = False
        Me.UiButtonMoveDown.Icon = CType(resources.GetObject("UiButtonMoveDown.Icon"), System.Drawing.Icon)
        Me.UiButtonMoveDown.Location = New System.Drawing.Point(403, 14)
        Me.UiButtonMoveDown.Name = "UiButtonMoveDown"
        Me.UiButtonMoveDown.Size = New System.Drawing.Size(56, 23)
        Me.UiButtonMoveDown.TabIndex = 3
        Me.UiButtonMoveDown.Text = "Move"
        Me.UiButtonMoveDown.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonDeleteTab
        '
        Me.UiButtonDeleteTab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonDeleteTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonDeleteTab.HighlightActiveButton = False
        Me.UiButtonDeleteTab.Icon = CType(resources.GetObject("UiButtonDeleteTab.Icon"), System.Drawing.Icon)
        Me.UiButtonDeleteTab.Location = New System.Drawing.Point(465, 14)
        Me.UiButtonDeleteTab.Name = "UiButtonDeleteTab"
        Me.UiButtonDeleteTab.Size = New System.Drawing.Size(56, 23)
        Me.UiButtonDeleteTab.TabIndex = 4
        Me.UiButtonDeleteTab.Text = "Delete"
        Me.UiButtonDeleteTab.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxMatchingCondition
        '
        Me.uIGroupBoxMatchingCondition.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlLight
        Me.uIGroupBoxMatchingCondition.Controls.Add(Me.HelpIcon1)
        Me.uIGroupBoxMatchingCondition.Controls.Add(Me.matchingConditionsSingleMatch)
        Me.uIGroupBoxMatchingCondition.Controls.Add(Me.uIGroupBoxDefaultSelection)
        Me.uIGroupBoxMatchingCondition.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxMatchingCondition.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.uIGroupBoxMatchingCondition.Location = New System.Drawing.Point(0, 50)
        Me.uIGroupBoxMatchingCondition.Name = "uIGroupBoxMatchingCondition"
        Me.uIGroupBoxMatchingCondition.Size = New System.Drawing.Size(593, 247)
        Me.uIGroupBoxMatchingCondition.TabIndex = 1
        Me.uIGroupBoxMatchingCondition.Text = "Lead To Object Mapping Conditions"
        Me.uIGroupBoxMatchingCondition.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 212
        Me.HelpIcon1.IconNumber = 0
        Me.HelpIcon1.Location = New System.Drawing.Point(270, 136)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 40
        '
        'matchingConditionsSingleMatch
        '
        Me.matchingConditionsSingleMatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.matchingConditionsSingleMatch.FromObject = "Lead"
        Me.matchingConditionsSingleMatch.FromObjectField = ""
        Me.matchingConditionsSingleMatch.FromObjectFieldCaption = "Lead Field"
        Me.matchingConditionsSingleMatch.Location = New System.Drawing.Point(0, 16)
        Me.matchingConditionsSingleMatch.MappingDataSet = Nothing
        Me.matchingConditionsSingleMatch.MatchBlankName = "BlankMatch"
        Me.matchingConditionsSingleMatch.MatchDataTableName = ""
        Me.matchingConditionsSingleMatch.MatchFieldName = "MatchField"
        Me.matchingConditionsSingleMatch.MatchFieldNameCaption = "Field to Match"
        Me.matchingConditionsSingleMatch.Name = "matchingConditionsSingleMatch"
        Me.matchingConditionsSingleMatch.SfdcObject = ""
        Me.matchingConditionsSingleMatch.ShowFromField = False
        Me.matchingConditionsSingleMatch.ShowFromObjectField = False
        Me.matchingConditionsSingleMatch.ShowMatchBlank = True
        Me.matchingConditionsSingleMatch.ShowRelationships = True
        Me.matchingConditionsSingleMatch.ShowScoreColumn = False
        Me.matchingConditionsSingleMatch.Size = New System.Drawing.Size(593, 150)
        Me.matchingConditionsSingleMatch.TabIndex = 1
        '
        'uIGroupBoxDefaultSelection
        '
        Me.uIGroupBoxDefaultSelection.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlLightLight
        Me.uIGroupBoxDefaultSelection.Controls.Add(Me.HelpIcon2)
        Me.uIGroupBoxDefaultSelection.Controls.Add(Me.uICheckBoxSelectActiveOwner)
        Me.uIGroupBoxDefaultSelection.Controls.Add(Me.UiRadioButtonLastModified)
        Me.uIGroupBoxDefaultSelection.Controls.Add(Me.UiRadioButtonNewestRecord)
        Me.uIGroupBoxDefaultSelection.Controls.Add(Me.uIRadioButtonSelectOldest)
        Me.uIGroupBoxDefaultSelection.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.uIGroupBoxDefaultSelection.Location = New System.Drawing.Point(0, 166)
        Me.uIGroupBoxDefaultSelection.Name = "uIGroupBoxDefaultSelection"
        Me.uIGroupBoxDefaultSelection.Size = New System.Drawing.Size(593, 78)
        Me.uIGroupBoxDefaultSelection.TabIndex = 2
        Me.uIGroupBoxDefaultSelection.Text = "Default Record Selection"
        Me.uIGroupBoxDefaultSelection.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon2
        '
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 213
        Me.HelpIcon2.IconNumber = 0
        Me.HelpIcon2.Location = New System.Drawing.Point(123, 28)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 40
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
        'uIGroupBoxLeadSettings
        '
        Me.uIGroupBoxLeadSettings.AutoScroll = True
        Me.uIGroupBoxLeadSettings.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlLight
        Me.uIGroupBoxLeadSettings.Controls.Add(Me.leadSettings1)
        Me.uIGroupBoxLeadSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxLeadSettings.Location = New System.Drawing.Point(0, 297)
        Me.uIGroupBoxLeadSettings.Name = "uIGroupBoxLeadSettings"
        Me.uIGroupBoxLeadSettings.Size = New System.Drawing.Size(593, 587)
        Me.uIGroupBoxLeadSettings.TabIndex = 3
        Me.uIGroupBoxLeadSettings.Text = "Lead Conversion Settings"
        Me.uIGroupBoxLeadSettings.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'leadSettings1
        '
        Me.leadSettings1.AdditionalTaskOwner = DemandTools.LeadConvertTaskOwner.contactOwner
        Me.leadSettings1.AutoScroll = True
        Me.leadSettings1.CompletedTaskOwner = DemandTools.LeadConvertTaskOwner.contactOwner
        Me.leadSettings1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadSettings1.InactiveOwnerShipSettings = DemandTools.LeadConvertInactiveOwner.currentUser
        Me.leadSettings1.oi = CType(resources.GetObject("leadSettings1.LeadSettings"), DTdataStore.LM_LeadSettings)
        Me.leadSettings1.Location = New System.Drawing.Point(3, 16)
        Me.leadSettings1.MatchType = DemandTools.LeadConvertMatchType.accountMatch
        Me.leadSettings1.Name = "leadSettings1"
        Me.leadSettings1.NewContactOwnerGroupBoxText = "New Contact Ownership"
        Me.leadSettings1.NewOpportunityCloseDate = DemandTools.LeadConvertOppCloseDate.defaultUsed
        Me.leadSettings1.NewOpportunityOwner = DemandTools.LeadConvertOpportunityOwner.leadOwner
        Me.leadSettings1.OwnerShipSettings = DemandTools.LeadConvertNewContactOwnership.leadOwner
        Me.leadSettings1.Size = New System.Drawing.Size(587, 568)
        Me.leadSettings1.TabIndex = 2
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
        'SingleMatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uIGroupBoxLeadSettings)
        Me.Controls.Add(Me.uIGroupBoxMatchingCondition)
        Me.Controls.Add(Me.uIGroupBoxTop)
        Me.Name = "SingleMatch"
        Me.Size = New System.Drawing.Size(593, 884)
        CType(Me.uIGroupBoxTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxTop.ResumeLayout(False)
        Me.uIGroupBoxTop.PerformLayout()
        CType(Me.uIGroupBoxMatchingCondition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxMatchingCondition.ResumeLayout(False)
        CType(Me.uIGroupBoxDefaultSelection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxDefaultSelection.ResumeLayout(False)
        CType(Me.uIGroupBoxLeadSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxLeadSettings.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uIGroupBoxTop As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents lblLabelObjectName As System.Windows.Forms.Label
    Friend WithEvents uIGroupBoxMatchingCondition As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents matchingConditionsSingleMatch As DemandTools.MatchingConditions
    Friend WithEvents UiButtonMoveUp As Janus.Windows.EditControls.UIButton
    Friend WithEvents VisualStyleManagerfids As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents UiButtonCloneTab As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonMoveDown As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonDeleteTab As Janus.Windows.EditControls.UIButton
    Friend WithEvents leadSettings1 As DemandTools.LeadSettings
    Friend WithEvents uIGroupBoxLeadSettings As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIGroupBoxDefaultSelection As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiRadioButtonLastModified As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonNewestRecord As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents uIRadioButtonSelectOldest As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents uICheckBoxSelectActiveOwner As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents txtTextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents HelpIcon7 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon1 As DemandTools.HelpIcon
    Friend WithEvents HelpIcon2 As DemandTools.HelpIcon
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LeadConvertInfo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LeadConvertInfo))
        Me.UiGroupBoxBottom = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonConvert = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBoxNotification = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiGroupBoxViaTask = New Janus.Windows.EditControls.UIGroupBox()
        Me.PanelTaskCreation = New System.Windows.Forms.Panel()
        Me.TextBoxTaskDescription = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxTaskSubject = New System.Windows.Forms.TextBox()
        Me.LabelSubject = New System.Windows.Forms.Label()
        Me.CheckBoxTask = New Janus.Windows.EditControls.UICheckBox()
        Me.UiGroupBoxViaEmail = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiCheckBoxCreateEmail = New Janus.Windows.EditControls.UICheckBox()
        Me.UiGroupBoxLeadStatus = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiComboBoxLeadStatus = New Janus.Windows.EditControls.UIComboBox()
        Me.UiGroupBoxOpportunity = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiCheckBoxUseCompanyName = New Janus.Windows.EditControls.UICheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UiCheckBoxCreateOpportunity = New Janus.Windows.EditControls.UICheckBox()
        Me.UiGroupBoxOwner = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiRadioButtonOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonLeadOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiButtonFilter = New Janus.Windows.EditControls.UIButton()
        Me.UiComboBoxUser = New Janus.Windows.EditControls.UIComboBox()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxBottom.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.UiGroupBoxNotification, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxNotification.SuspendLayout()
        CType(Me.UiGroupBoxViaTask, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxViaTask.SuspendLayout()
        Me.PanelTaskCreation.SuspendLayout()
        CType(Me.UiGroupBoxViaEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxViaEmail.SuspendLayout()
        CType(Me.UiGroupBoxLeadStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxLeadStatus.SuspendLayout()
        CType(Me.UiGroupBoxOpportunity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxOpportunity.SuspendLayout()
        CType(Me.UiGroupBoxOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxOwner.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBoxBottom
        '
        Me.UiGroupBoxBottom.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxBottom.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonConvert)
        Me.UiGroupBoxBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxBottom.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxBottom.Location = New System.Drawing.Point(0, 491)
        Me.UiGroupBoxBottom.Name = "UiGroupBoxBottom"
        Me.UiGroupBoxBottom.Size = New System.Drawing.Size(296, 34)
        Me.UiGroupBoxBottom.TabIndex = 0
        '
        'HelpIcon1
        '
        Me.HelpIcon1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 149
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(81, 3)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 8
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(218, 3)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        '
        'UiButtonConvert
        '
        Me.UiButtonConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonConvert.HighlightActiveButton = False
        Me.UiButtonConvert.Location = New System.Drawing.Point(111, 3)
        Me.UiButtonConvert.Name = "UiButtonConvert"
        Me.UiButtonConvert.Size = New System.Drawing.Size(101, 23)
        Me.UiButtonConvert.TabIndex = 0
        Me.UiButtonConvert.Text = "Convert Selected"
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ButtonFace
        Me.UiGroupBox2.Controls.Add(Me.UiGroupBoxNotification)
        Me.UiGroupBox2.Controls.Add(Me.UiGroupBoxLeadStatus)
        Me.UiGroupBox2.Controls.Add(Me.UiGroupBoxOpportunity)
        Me.UiGroupBox2.Controls.Add(Me.UiGroupBoxOwner)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(296, 491)
        Me.UiGroupBox2.TabIndex = 1
        '
        'UiGroupBoxNotification
        '
        Me.UiGroupBoxNotification.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxNotification.Controls.Add(Me.UiGroupBoxViaTask)
        Me.UiGroupBoxNotification.Controls.Add(Me.UiGroupBoxViaEmail)
        Me.UiGroupBoxNotification.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxNotification.Location = New System.Drawing.Point(0, 218)
        Me.UiGroupBoxNotification.Name = "UiGroupBoxNotification"
        Me.UiGroupBoxNotification.Size = New System.Drawing.Size(296, 273)
        Me.UiGroupBoxNotification.TabIndex = 2
        Me.UiGroupBoxNotification.Text = "Notification"
        '
        'UiGroupBoxViaTask
        '
        Me.UiGroupBoxViaTask.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxViaTask.Controls.Add(Me.PanelTaskCreation)
        Me.UiGroupBoxViaTask.Controls.Add(Me.CheckBoxTask)
        Me.UiGroupBoxViaTask.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxViaTask.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBoxViaTask.Location = New System.Drawing.Point(3, 63)
        Me.UiGroupBoxViaTask.Name = "UiGroupBoxViaTask"
        Me.UiGroupBoxViaTask.Size = New System.Drawing.Size(290, 207)
        Me.UiGroupBoxViaTask.TabIndex = 5
        Me.UiGroupBoxViaTask.Text = "Via Task"
        '
        'PanelTaskCreation
        '
        Me.PanelTaskCreation.BackColor = System.Drawing.Color.Transparent
        Me.PanelTaskCreation.Controls.Add(Me.TextBoxTaskDescription)
        Me.PanelTaskCreation.Controls.Add(Me.Label7)
        Me.PanelTaskCreation.Controls.Add(Me.TextBoxTaskSubject)
        Me.PanelTaskCreation.Controls.Add(Me.LabelSubject)
        Me.PanelTaskCreation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTaskCreation.Enabled = False
        Me.PanelTaskCreation.Location = New System.Drawing.Point(0, 39)
        Me.PanelTaskCreation.Name = "PanelTaskCreation"
        Me.PanelTaskCreation.Size = New System.Drawing.Size(290, 165)
        Me.PanelTaskCreation.TabIndex = 3
        '
        'TextBoxTaskDescription
        '
        Me.TextBoxTaskDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxTaskDescription.Location = New System.Drawing.Point(0, 78)
        Me.TextBoxTaskDescription.Multiline = True
        Me.TextBoxTaskDescription.Name = "TextBoxTaskDescription"
        Me.TextBoxTaskDescription.Size = New System.Drawing.Size(290, 87)
        Me.TextBoxTaskDescription.TabIndex = 4
        Me.TextBoxTaskDescription.Text = "A lead was converted to a contact and assigned to you "
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label7.Location = New System.Drawing.Point(0, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(290, 29)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Task Description"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxTaskSubject
        '
        Me.TextBoxTaskSubject.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBoxTaskSubject.Location = New System.Drawing.Point(0, 29)
        Me.TextBoxTaskSubject.Name = "TextBoxTaskSubject"
        Me.TextBoxTaskSubject.Size = New System.Drawing.Size(290, 20)
        Me.TextBoxTaskSubject.TabIndex = 1
        Me.TextBoxTaskSubject.Text = "New contact assigned to you"
        '
        'LabelSubject
        '
        Me.LabelSubject.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelSubject.Location = New System.Drawing.Point(0, 0)
        Me.LabelSubject.Name = "LabelSubject"
        Me.LabelSubject.Size = New System.Drawing.Size(290, 29)
        Me.LabelSubject.TabIndex = 2
        Me.LabelSubject.Text = "Subject"
        Me.LabelSubject.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBoxTask
        '
        Me.CheckBoxTask.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxTask.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBoxTask.Location = New System.Drawing.Point(0, 16)
        Me.CheckBoxTask.Name = "CheckBoxTask"
        Me.CheckBoxTask.Size = New System.Drawing.Size(290, 23)
        Me.CheckBoxTask.TabIndex = 7
        Me.CheckBoxTask.Text = "Create Task for Contact owner"
        '
        'UiGroupBoxViaEmail
        '
        Me.UiGroupBoxViaEmail.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxViaEmail.Controls.Add(Me.UiCheckBoxCreateEmail)
        Me.UiGroupBoxViaEmail.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxViaEmail.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBoxViaEmail.Location = New System.Drawing.Point(3, 16)
        Me.UiGroupBoxViaEmail.Name = "UiGroupBoxViaEmail"
        Me.UiGroupBoxViaEmail.Size = New System.Drawing.Size(290, 47)
        Me.UiGroupBoxViaEmail.TabIndex = 5
        Me.UiGroupBoxViaEmail.Text = "Via Email"
        '
        'UiCheckBoxCreateEmail
        '
        Me.UiCheckBoxCreateEmail.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxCreateEmail.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiCheckBoxCreateEmail.Location = New System.Drawing.Point(0, 16)
        Me.UiCheckBoxCreateEmail.Name = "UiCheckBoxCreateEmail"
        Me.UiCheckBoxCreateEmail.Size = New System.Drawing.Size(290, 23)
        Me.UiCheckBoxCreateEmail.TabIndex = 0
        Me.UiCheckBoxCreateEmail.Text = "Send email notification to new Contact owner"
        '
        'UiGroupBoxLeadStatus
        '
        Me.UiGroupBoxLeadStatus.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxLeadStatus.Controls.Add(Me.UiComboBoxLeadStatus)
        Me.UiGroupBoxLeadStatus.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxLeadStatus.Location = New System.Drawing.Point(0, 166)
        Me.UiGroupBoxLeadStatus.Name = "UiGroupBoxLeadStatus"
        Me.UiGroupBoxLeadStatus.Size = New System.Drawing.Size(296, 52)
        Me.UiGroupBoxLeadStatus.TabIndex = 3
        Me.UiGroupBoxLeadStatus.Text = "Converted Lead Status"
        '
        'UiComboBoxLeadStatus
        '
        Me.UiComboBoxLeadStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiComboBoxLeadStatus.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UiComboBoxLeadStatus.Location = New System.Drawing.Point(12, 20)
        Me.UiComboBoxLeadStatus.Name = "UiComboBoxLeadStatus"
        Me.UiComboBoxLeadStatus.Size = New System.Drawing.Size(278, 20)
        Me.UiComboBoxLeadStatus.TabIndex = 0
        '
        'UiGroupBoxOpportunity
        '
        Me.UiGroupBoxOpportunity.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxOpportunity.Controls.Add(Me.UiCheckBoxUseCompanyName)
        Me.UiGroupBoxOpportunity.Controls.Add(Me.TextBox1)
        Me.UiGroupBoxOpportunity.Controls.Add(Me.Label1)
        Me.UiGroupBoxOpportunity.Controls.Add(Me.UiCheckBoxCreateOpportunity)
        Me.UiGroupBoxOpportunity.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxOpportunity.Location = New System.Drawing.Point(0, 71)
        Me.UiGroupBoxOpportunity.Name = "UiGroupBoxOpportunity"
        Me.UiGroupBoxOpportunity.Size = New System.Drawing.Size(296, 95)
        Me.UiGroupBoxOpportunity.TabIndex = 1
        Me.UiGroupBoxOpportunity.Text = "Opportunity Options"
        '
        'UiCheckBoxUseCompanyName
        '
        Me.UiCheckBoxUseCompanyName.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxUseCompanyName.Enabled = False
        Me.UiCheckBoxUseCompanyName.Location = New System.Drawing.Point(12, 62)
        Me.UiCheckBoxUseCompanyName.Name = "UiCheckBoxUseCompanyName"
        Me.UiCheckBoxUseCompanyName.Size = New System.Drawing.Size(123, 23)
        Me.UiCheckBoxUseCompanyName.TabIndex = 3
        Me.UiCheckBoxUseCompanyName.Text = "Use Company Name"
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(107, 42)
        Me.TextBox1.MaxLength = 80
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(183, 20)
        Me.TextBox1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Enabled = False
        Me.Label1.Location = New System.Drawing.Point(6, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Opportunity Name:"
        '
        'UiCheckBoxCreateOpportunity
        '
        Me.UiCheckBoxCreateOpportunity.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxCreateOpportunity.Location = New System.Drawing.Point(12, 19)
        Me.UiCheckBoxCreateOpportunity.Name = "UiCheckBoxCreateOpportunity"
        Me.UiCheckBoxCreateOpportunity.Size = New System.Drawing.Size(104, 23)
        Me.UiCheckBoxCreateOpportunity.TabIndex = 0
        Me.UiCheckBoxCreateOpportunity.Text = "Create Opportunity"
        '
        'UiGroupBoxOwner
        '
        Me.UiGroupBoxOwner.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxOwner.Controls.Add(Me.UiRadioButtonOwner)
        Me.UiGroupBoxOwner.Controls.Add(Me.UiRadioButtonLeadOwner)
        Me.UiGroupBoxOwner.Controls.Add(Me.UiButtonFilter)
        Me.UiGroupBoxOwner.Controls.Add(Me.UiComboBoxUser)
        Me.UiGroupBoxOwner.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBoxOwner.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxOwner.Name = "UiGroupBoxOwner"
        Me.UiGroupBoxOwner.Size = New System.Drawing.Size(296, 71)
        Me.UiGroupBoxOwner.TabIndex = 0
        Me.UiGroupBoxOwner.Text = "New Contact/Account Owner"
        '
        'UiRadioButtonOwner
        '
        Me.UiRadioButtonOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonOwner.Location = New System.Drawing.Point(12, 34)
        Me.UiRadioButtonOwner.Name = "UiRadioButtonOwner"
        Me.UiRadioButtonOwner.Size = New System.Drawing.Size(13, 23)
        Me.UiRadioButtonOwner.TabIndex = 6
        '
        'UiRadioButtonLeadOwner
        '
        Me.UiRadioButtonLeadOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonLeadOwner.Checked = True
        Me.UiRadioButtonLeadOwner.Location = New System.Drawing.Point(12, 12)
        Me.UiRadioButtonLeadOwner.Name = "UiRadioButtonLeadOwner"
        Me.UiRadioButtonLeadOwner.Size = New System.Drawing.Size(104, 23)
        Me.UiRadioButtonLeadOwner.TabIndex = 6
        Me.UiRadioButtonLeadOwner.TabStop = True
        Me.UiRadioButtonLeadOwner.Text = "Use Lead Owner"
        '
        'UiButtonFilter
        '
        Me.UiButtonFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonFilter.Enabled = False
        Me.UiButtonFilter.HighlightActiveButton = False
        Me.UiButtonFilter.Icon = CType(resources.GetObject("UiButtonFilter.Icon"), System.Drawing.Icon)
        Me.UiButtonFilter.Location = New System.Drawing.Point(230, 36)
        Me.UiButtonFilter.Name = "UiButtonFilter"
        Me.UiButtonFilter.Size = New System.Drawing.Size(60, 23)
        Me.UiButtonFilter.TabIndex = 5
        Me.UiButtonFilter.Text = "Filter"
        '
        'UiComboBoxUser
        '
        Me.UiComboBoxUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiComboBoxUser.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UiComboBoxUser.Enabled = False
        Me.UiComboBoxUser.Location = New System.Drawing.Point(31, 37)
        Me.UiComboBoxUser.Name = "UiComboBoxUser"
        Me.UiComboBoxUser.Size = New System.Drawing.Size(193, 20)
        Me.UiComboBoxUser.TabIndex = 4
        Me.UiComboBoxUser.Text = "Select Owner"
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Vista
        '
        'LeadConvertInfo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(296, 525)
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Controls.Add(Me.UiGroupBoxBottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "LeadConvertInfo"
        Me.Text = "Lead Conversion Settings"
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxBottom.ResumeLayout(False)
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        CType(Me.UiGroupBoxNotification, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxNotification.ResumeLayout(False)
        CType(Me.UiGroupBoxViaTask, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxViaTask.ResumeLayout(False)
        Me.PanelTaskCreation.ResumeLayout(False)
        Me.PanelTaskCreation.PerformLayout()
        CType(Me.UiGroupBoxViaEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxViaEmail.ResumeLayout(False)
        CType(Me.UiGroupBoxLeadStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxLeadStatus.ResumeLayout(False)
        CType(Me.UiGroupBoxOpportunity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxOpportunity.ResumeLayout(False)
        Me.UiGroupBoxOpportunity.PerformLayout()
        CType(Me.UiGroupBoxOwner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxOwner.ResumeLayout(False)
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UiGroupBoxBottom As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonConvert As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxOwner As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonFilter As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiComboBoxUser As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiRadioButtonOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonLeadOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiGroupBoxOpportunity As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UiCheckBoxCreateOpportunity As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents UiCheckBoxUseCompanyName As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiGroupBoxNotification As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiCheckBoxCreateEmail As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiGroupBoxLeadStatus As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiComboBoxLeadStatus As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents TextBoxTaskDescription As System.Windows.Forms.TextBox
    Friend WithEvents PanelTaskCreation As System.Windows.Forms.Panel
    Friend WithEvents LabelSubject As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTaskSubject As System.Windows.Forms.TextBox
    Friend WithEvents UiGroupBoxViaTask As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxViaEmail As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents CheckBoxTask As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents HelpIcon1 As DemandTools.HelpIcon
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectCampaignForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectCampaignForm))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiGroupBoxDefCampaign = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.UiButtonOK = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiComboBoxCampaign = New Janus.Windows.EditControls.UIComboBox()
        Me.UiComboBoxCampaignStatus = New Janus.Windows.EditControls.UIComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiGroupBoxDefCampaign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxDefCampaign.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBoxDefCampaign
        '
        Me.UiGroupBoxDefCampaign.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.TopBorderLine
        Me.UiGroupBoxDefCampaign.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBoxDefCampaign.Controls.Add(Me.UiButtonOK)
        Me.UiGroupBoxDefCampaign.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBoxDefCampaign.Controls.Add(Me.UiComboBoxCampaign)
        Me.UiGroupBoxDefCampaign.Controls.Add(Me.UiComboBoxCampaignStatus)
        Me.UiGroupBoxDefCampaign.Controls.Add(Me.Label1)
        Me.UiGroupBoxDefCampaign.Controls.Add(Me.Label2)
        Me.UiGroupBoxDefCampaign.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxDefCampaign.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxDefCampaign.Name = "UiGroupBoxDefCampaign"
        Me.UiGroupBoxDefCampaign.Size = New System.Drawing.Size(370, 104)
        Me.UiGroupBoxDefCampaign.TabIndex = 5
        Me.UiGroupBoxDefCampaign.Text = "Default Campaign"
        Me.UiGroupBoxDefCampaign.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 147
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(178, 73)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 8
        '
        'UiButtonOK
        '
        Me.UiButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonOK.HighlightActiveButton = False
        Me.UiButtonOK.Location = New System.Drawing.Point(208, 75)
        Me.UiButtonOK.Name = "UiButtonOK"
        Me.UiButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonOK.TabIndex = 6
        Me.UiButtonOK.Text = "OK"
        Me.UiButtonOK.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(289, 75)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 6
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiComboBoxCampaign
        '
        Me.UiComboBoxCampaign.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiComboBoxCampaign.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UiComboBoxCampaign.Location = New System.Drawing.Point(75, 21)
        Me.UiComboBoxCampaign.Name = "UiComboBoxCampaign"
        Me.UiComboBoxCampaign.Size = New System.Drawing.Size(280, 20)
        Me.UiComboBoxCampaign.TabIndex = 1
        Me.UiComboBoxCampaign.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiComboBoxCampaignStatus
        '
        Me.UiComboBoxCampaignStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiComboBoxCampaignStatus.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UiComboBoxCampaignStatus.Location = New System.Drawing.Point(75, 47)
        Me.UiComboBoxCampaignStatus.Name = "UiComboBoxCampaignStatus"
        Me.UiComboBoxCampaignStatus.Size = New System.Drawing.Size(280, 20)
        Me.UiComboBoxCampaignStatus.TabIndex = 5
        Me.UiComboBoxCampaignStatus.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Campaign:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Status:"
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2010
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
        'SelectCampaignForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(370, 104)
        Me.Controls.Add(Me.UiGroupBoxDefCampaign)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SelectCampaignForm"
        Me.Text = "Select Campaign"
        CType(Me.UiGroupBoxDefCampaign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxDefCampaign.ResumeLayout(False)
        Me.UiGroupBoxDefCampaign.PerformLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UiGroupBoxDefCampaign As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiComboBoxCampaignStatus As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UiButtonOK As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiComboBoxCampaign As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HelpIcon1 As DemandTools.HelpIcon
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

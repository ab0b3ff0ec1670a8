<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountIdToLeadField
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
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.uIGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.fieldTreeLeadField = New DemandTools.FieldTree()
        Me.uIGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.lblLabelStatus = New System.Windows.Forms.Label()
        Me.uIProgressBar1 = New Janus.Windows.EditControls.UIProgressBar()
        Me.uIGroupBox3 = New Janus.Windows.EditControls.UIGroupBox()
        Me.lblLabelSelectedField = New System.Windows.Forms.Label()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.uIButtonAddAccountIds = New Janus.Windows.EditControls.UIButton()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.uIGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBox1.SuspendLayout()
        CType(Me.uIGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBox2.SuspendLayout()
        CType(Me.uIGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBox3.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uIGroupBox1
        '
        Me.uIGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBox1.Controls.Add(Me.fieldTreeLeadField)
        Me.uIGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBox1.Name = "uIGroupBox1"
        Me.uIGroupBox1.Size = New System.Drawing.Size(388, 297)
        Me.uIGroupBox1.TabIndex = 0
        Me.uIGroupBox1.Text = "Select Lead Field"
        Me.uIGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'fieldTreeLeadField
        '
        Me.fieldTreeLeadField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fieldTreeLeadField.ExtraFields = Nothing
        Me.fieldTreeLeadField.ft_Createable = False
        Me.fieldTreeLeadField.ft_Filterable = False
        Me.fieldTreeLeadField.ft_Nullable = False
        Me.fieldTreeLeadField.ft_Object = Nothing
        Me.fieldTreeLeadField.ft_ShowChecks = False
        Me.fieldTreeLeadField.ft_Updateable = False
        Me.fieldTreeLeadField.ft_UserSpecialFields = False
        Me.fieldTreeLeadField.HideFields = Nothing
        Me.fieldTreeLeadField.LimitString = ""
        Me.fieldTreeLeadField.Location = New System.Drawing.Point(3, 16)
        Me.fieldTreeLeadField.Name = "fieldTreeLeadField"
        Me.fieldTreeLeadField.ShowRelationships = True
        Me.fieldTreeLeadField.Size = New System.Drawing.Size(382, 278)
        Me.fieldTreeLeadField.TabIndex = 0
        Me.fieldTreeLeadField.TopExtraField = Nothing
        '
        'uIGroupBox2
        '
        Me.uIGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBox2.Controls.Add(Me.lblLabelStatus)
        Me.uIGroupBox2.Controls.Add(Me.uIProgressBar1)
        Me.uIGroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.uIGroupBox2.Location = New System.Drawing.Point(0, 297)
        Me.uIGroupBox2.Name = "uIGroupBox2"
        Me.uIGroupBox2.Size = New System.Drawing.Size(388, 91)
        Me.uIGroupBox2.TabIndex = 1
        Me.uIGroupBox2.Text = "Status"
        Me.uIGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'lblLabelStatus
        '
        Me.lblLabelStatus.AutoSize = True
        Me.lblLabelStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelStatus.Location = New System.Drawing.Point(12, 54)
        Me.lblLabelStatus.Name = "lblLabelStatus"
        Me.lblLabelStatus.Size = New System.Drawing.Size(55, 13)
        Me.lblLabelStatus.TabIndex = 1
        Me.lblLabelStatus.Text = "Waiting...."
        '
        'uIProgressBar1
        '
        Me.uIProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIProgressBar1.Location = New System.Drawing.Point(12, 19)
        Me.uIProgressBar1.Name = "uIProgressBar1"
        Me.uIProgressBar1.Size = New System.Drawing.Size(364, 23)
        Me.uIProgressBar1.TabIndex = 0
        Me.uIProgressBar1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBox3
        '
        Me.uIGroupBox3.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBox3.Controls.Add(Me.lblLabelSelectedField)
        Me.uIGroupBox3.Controls.Add(Me.UiButtonCancel)
        Me.uIGroupBox3.Controls.Add(Me.uIButtonAddAccountIds)
        Me.uIGroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.uIGroupBox3.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBox3.Location = New System.Drawing.Point(0, 388)
        Me.uIGroupBox3.Name = "uIGroupBox3"
        Me.uIGroupBox3.Size = New System.Drawing.Size(388, 35)
        Me.uIGroupBox3.TabIndex = 2
        Me.uIGroupBox3.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'lblLabelSelectedField
        '
        Me.lblLabelSelectedField.AutoSize = True
        Me.lblLabelSelectedField.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelSelectedField.Location = New System.Drawing.Point(12, 13)
        Me.lblLabelSelectedField.Name = "lblLabelSelectedField"
        Me.lblLabelSelectedField.Size = New System.Drawing.Size(0, 13)
        Me.lblLabelSelectedField.TabIndex = 1
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(181, 6)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(99, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonAddAccountIds
        '
        Me.uIButtonAddAccountIds.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonAddAccountIds.HighlightActiveButton = False
        Me.uIButtonAddAccountIds.Location = New System.Drawing.Point(286, 6)
        Me.uIButtonAddAccountIds.Name = "uIButtonAddAccountIds"
        Me.uIButtonAddAccountIds.Size = New System.Drawing.Size(99, 23)
        Me.uIButtonAddAccountIds.TabIndex = 0
        Me.uIButtonAddAccountIds.Text = "Add Account Id's"
        Me.uIButtonAddAccountIds.VisualStyleManager = Me.VisualStyleManagerMain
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
        'AccountIdToLeadField
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(388, 423)
        Me.Controls.Add(Me.uIGroupBox1)
        Me.Controls.Add(Me.uIGroupBox2)
        Me.Controls.Add(Me.uIGroupBox3)
        Me.Name = "AccountIdToLeadField"
        Me.Text = "Copy Account Id"
        CType(Me.uIGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBox1.ResumeLayout(False)
        CType(Me.uIGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBox2.ResumeLayout(False)
        Me.uIGroupBox2.PerformLayout()
        CType(Me.uIGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBox3.ResumeLayout(False)
        Me.uIGroupBox3.PerformLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents uIGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIGroupBox3 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents uIButtonAddAccountIds As Janus.Windows.EditControls.UIButton
    Friend WithEvents fieldTreeLeadField As DemandTools.FieldTree
    Friend WithEvents lblLabelStatus As System.Windows.Forms.Label
    Friend WithEvents uIProgressBar1 As Janus.Windows.EditControls.UIProgressBar
    Friend WithEvents lblLabelSelectedField As System.Windows.Forms.Label
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

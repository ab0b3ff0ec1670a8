<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailVerifyForm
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
        Dim TreeViewFormatStyle1 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape1 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.uIGroupBoxBackground = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIGroupBoxStatusField = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIGroupBoxAPIKey = New Janus.Windows.EditControls.UIGroupBox()
        Me.txtTextBoxApiKey = New System.Windows.Forms.TextBox()
        Me.uIGroupBoxBottom = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonCancel2 = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonUse = New Janus.Windows.EditControls.UIButton()
        Me.checkListBoxDT_field = New DemandTools.CheckListBoxDT_Tree()
        Me.uIProgressBarStatus = New Janus.Windows.EditControls.UIProgressBar()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uIGroupBoxBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxBackground.SuspendLayout()
        CType(Me.uIGroupBoxStatusField, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxStatusField.SuspendLayout()
        CType(Me.uIGroupBoxAPIKey, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxAPIKey.SuspendLayout()
        CType(Me.uIGroupBoxBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxBottom.SuspendLayout()
        CType(Me.checkListBoxDT_field, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.checkListBoxDT_field.SuspendLayout()
        Me.SuspendLayout()
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = Janus.Windows.Ribbon.VisualStyle.VisualStudio2010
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
        'uIGroupBoxBackground
        '
        Me.uIGroupBoxBackground.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxBackground.Controls.Add(Me.uIGroupBoxStatusField)
        Me.uIGroupBoxBackground.Controls.Add(Me.uIGroupBoxAPIKey)
        Me.uIGroupBoxBackground.Controls.Add(Me.uIGroupBoxBottom)
        Me.uIGroupBoxBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxBackground.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxBackground.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxBackground.Name = "uIGroupBoxBackground"
        Me.uIGroupBoxBackground.Size = New System.Drawing.Size(269, 322)
        Me.uIGroupBoxBackground.TabIndex = 0
        Me.uIGroupBoxBackground.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxStatusField
        '
        Me.uIGroupBoxStatusField.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxStatusField.Controls.Add(Me.checkListBoxDT_field)
        Me.uIGroupBoxStatusField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uIGroupBoxStatusField.Location = New System.Drawing.Point(0, 44)
        Me.uIGroupBoxStatusField.Name = "uIGroupBoxStatusField"
        Me.uIGroupBoxStatusField.Size = New System.Drawing.Size(269, 241)
        Me.uIGroupBoxStatusField.TabIndex = 3
        Me.uIGroupBoxStatusField.Text = "Field to populate with STATUS"
        Me.uIGroupBoxStatusField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIGroupBoxAPIKey
        '
        Me.uIGroupBoxAPIKey.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxAPIKey.Controls.Add(Me.txtTextBoxApiKey)
        Me.uIGroupBoxAPIKey.Dock = System.Windows.Forms.DockStyle.Top
        Me.uIGroupBoxAPIKey.Location = New System.Drawing.Point(0, 0)
        Me.uIGroupBoxAPIKey.Name = "uIGroupBoxAPIKey"
        Me.uIGroupBoxAPIKey.Size = New System.Drawing.Size(269, 44)
        Me.uIGroupBoxAPIKey.TabIndex = 2
        Me.uIGroupBoxAPIKey.Text = "API Key"
        Me.uIGroupBoxAPIKey.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'txtTextBoxApiKey
        '
        Me.txtTextBoxApiKey.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTextBoxApiKey.Location = New System.Drawing.Point(3, 16)
        Me.txtTextBoxApiKey.Name = "txtTextBoxApiKey"
        Me.txtTextBoxApiKey.Size = New System.Drawing.Size(263, 20)
        Me.txtTextBoxApiKey.TabIndex = 0
        '
        'uIGroupBoxBottom
        '
        Me.uIGroupBoxBottom.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxBottom.Controls.Add(Me.UiButtonCancel2)
        Me.uIGroupBoxBottom.Controls.Add(Me.UiButtonUse)
        Me.uIGroupBoxBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.uIGroupBoxBottom.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.uIGroupBoxBottom.Location = New System.Drawing.Point(0, 285)
        Me.uIGroupBoxBottom.Name = "uIGroupBoxBottom"
        Me.uIGroupBoxBottom.Size = New System.Drawing.Size(269, 37)
        Me.uIGroupBoxBottom.TabIndex = 4
        Me.uIGroupBoxBottom.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel2
        '
        Me.UiButtonCancel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel2.Location = New System.Drawing.Point(110, 6)
        Me.UiButtonCancel2.Name = "UiButtonCancel2"
        Me.UiButtonCancel2.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel2.TabIndex = 1
        Me.UiButtonCancel2.Text = "Cancel"
        Me.UiButtonCancel2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonUse
        '
        Me.UiButtonUse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonUse.Location = New System.Drawing.Point(191, 6)
        Me.UiButtonUse.Name = "UiButtonUse"
        Me.UiButtonUse.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonUse.TabIndex = 2
        Me.UiButtonUse.Text = "Use"
        Me.UiButtonUse.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'checkListBoxDT_field
        '
        Me.checkListBoxDT_field.AllowSelectionCheck = True
        Me.checkListBoxDT_field.CheckBoxes = True
        Me.checkListBoxDT_field.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.checkListBoxDT_field.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.checkListBoxDT_field.ContentPanel.Name = ""
        Me.checkListBoxDT_field.ContentPanel.Size = New System.Drawing.Size(259, 218)
        Me.checkListBoxDT_field.ContentPanel.TabIndex = 3
        Me.checkListBoxDT_field.ContentPanel.TabStop = False
        Me.checkListBoxDT_field.Controls.Add(Me.uIProgressBarStatus)
        Me.checkListBoxDT_field.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkListBoxDT_field.Dock = System.Windows.Forms.DockStyle.Fill
        BorderCornerShape1.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Sharp
        BorderCornerShape1.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Sharp
        BorderCornerShape1.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Sharp
        BorderCornerShape1.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Sharp
        TreeViewFormatStyle1.BorderCornerShape = BorderCornerShape1
        Me.checkListBoxDT_field.FormatStyle = TreeViewFormatStyle1
        Me.checkListBoxDT_field.KeySearchMode = LidorSystems.IntegralUI.Lists.KeySearchMode.SearchAnyPosition
        Me.checkListBoxDT_field.Location = New System.Drawing.Point(3, 16)
        Me.checkListBoxDT_field.Name = "checkListBoxDT_field"
        Me.checkListBoxDT_field.ScrollBarUseTheme = True
        Me.checkListBoxDT_field.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.VisualStudio2010DarkGray
        Me.checkListBoxDT_field.Size = New System.Drawing.Size(263, 222)
        Me.checkListBoxDT_field.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.checkListBoxDT_field.TabIndex = 0
        Me.checkListBoxDT_field.Text = "Check list box d t_ tree1"
        '
        'uIProgressBarStatus
        '
        Me.uIProgressBarStatus.Location = New System.Drawing.Point(9, 69)
        Me.uIProgressBarStatus.Name = "uIProgressBarStatus"
        Me.uIProgressBarStatus.ShowPercentage = True
        Me.uIProgressBarStatus.Size = New System.Drawing.Size(245, 23)
        Me.uIProgressBarStatus.TabIndex = 4
        Me.uIProgressBarStatus.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'EmailVerifyForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(269, 322)
        Me.Controls.Add(Me.uIGroupBoxBackground)
        Me.Name = "EmailVerifyForm"
        Me.Text = "Email Verification"
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uIGroupBoxBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxBackground.ResumeLayout(False)
        CType(Me.uIGroupBoxStatusField, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxStatusField.ResumeLayout(False)
        CType(Me.uIGroupBoxAPIKey, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxAPIKey.ResumeLayout(False)
        Me.uIGroupBoxAPIKey.PerformLayout()
        CType(Me.uIGroupBoxBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxBottom.ResumeLayout(False)
        CType(Me.checkListBoxDT_field, System.ComponentModel.ISupportInitialize).EndInit()
        Me.checkListBoxDT_field.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents uIGroupBoxBackground As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents txtTextBoxApiKey As System.Windows.Forms.TextBox
    Friend WithEvents uIGroupBoxAPIKey As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIGroupBoxStatusField As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIGroupBoxBottom As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonCancel2 As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonUse As Janus.Windows.EditControls.UIButton
    Friend WithEvents checkListBoxDT_field As CheckListBoxDT_Tree
    Friend WithEvents uIProgressBarStatus As Janus.Windows.EditControls.UIProgressBar
End Class

Imports System.ComponentModel
Imports Janus.Windows.Common
Imports Janus.Windows.EditControls
Imports Janus.Windows.Ribbon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FieldChooser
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
        Me.ButtonPanel = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonCheckAll = New Janus.Windows.EditControls.UIButton()
        Me.uIButtonUseField = New Janus.Windows.EditControls.UIButton()
        Me.FieldTreeSelect = New DemandTools.FieldTree()
        Me.officeFormAdornerMain = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.ButtonPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ButtonPanel.SuspendLayout()
        CType(Me.officeFormAdornerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonPanel
        '
        Me.ButtonPanel.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Custom
        Me.ButtonPanel.Controls.Add(Me.UiButtonCancel)
        Me.ButtonPanel.Controls.Add(Me.UiButtonCheckAll)
        Me.ButtonPanel.Controls.Add(Me.uIButtonUseField)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 322)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(269, 30)
        Me.ButtonPanel.TabIndex = 0
        Me.ButtonPanel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(120, 4)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(70, 23)
        Me.UiButtonCancel.TabIndex = 2
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCheckAll
        '
        Me.UiButtonCheckAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCheckAll.HighlightActiveButton = False
        Me.UiButtonCheckAll.Location = New System.Drawing.Point(44, 4)
        Me.UiButtonCheckAll.Name = "UiButtonCheckAll"
        Me.UiButtonCheckAll.Size = New System.Drawing.Size(70, 23)
        Me.UiButtonCheckAll.TabIndex = 2
        Me.UiButtonCheckAll.Text = "Check All"
        Me.UiButtonCheckAll.Visible = False
        Me.UiButtonCheckAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonUseField
        '
        Me.uIButtonUseField.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonUseField.HighlightActiveButton = False
        Me.uIButtonUseField.Location = New System.Drawing.Point(196, 4)
        Me.uIButtonUseField.Name = "uIButtonUseField"
        Me.uIButtonUseField.Size = New System.Drawing.Size(70, 23)
        Me.uIButtonUseField.TabIndex = 2
        Me.uIButtonUseField.Text = "Use Field(s)"
        Me.uIButtonUseField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'FieldTreeSelect
        '
        Me.FieldTreeSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldTreeSelect.ExtraFields = Nothing
        Me.FieldTreeSelect.ft_Createable = False
        Me.FieldTreeSelect.ft_Filterable = False
        Me.FieldTreeSelect.ft_Nullable = False
        Me.FieldTreeSelect.ft_Object = Nothing
        Me.FieldTreeSelect.ft_ShowChecks = False
        Me.FieldTreeSelect.ft_Updateable = False
        Me.FieldTreeSelect.ft_UserSpecialFields = False
        Me.FieldTreeSelect.HideFields = Nothing
        Me.FieldTreeSelect.LimitString = ""
        Me.FieldTreeSelect.Location = New System.Drawing.Point(0, 0)
        Me.FieldTreeSelect.Name = "FieldTreeSelect"
        Me.FieldTreeSelect.ShowRelationships = True
        Me.FieldTreeSelect.Size = New System.Drawing.Size(269, 322)
        Me.FieldTreeSelect.TabIndex = 1
        Me.FieldTreeSelect.TopExtraField = Nothing
        '
        'officeFormAdornerMain
        '
        Me.officeFormAdornerMain.Form = Me
        Me.officeFormAdornerMain.OfficeCustomColor = System.Drawing.SystemColors.Window
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.VS2012
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'FieldChooser
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(269, 352)
        Me.Controls.Add(Me.FieldTreeSelect)
        Me.Controls.Add(Me.ButtonPanel)
        Me.Name = "FieldChooser"
        Me.Text = "Select Field"
        CType(Me.ButtonPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ButtonPanel.ResumeLayout(False)
        CType(Me.officeFormAdornerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonPanel As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents FieldTreeSelect As DemandTools.FieldTree
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonCheckAll As Janus.Windows.EditControls.UIButton
    Friend WithEvents uIButtonUseField As Janus.Windows.EditControls.UIButton
    Friend WithEvents officeFormAdornerMain As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

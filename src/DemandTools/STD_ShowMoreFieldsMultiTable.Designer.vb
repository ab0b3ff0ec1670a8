<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class STD_ShowMoreFieldsMultiTable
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
    Friend WithEvents FieldTreeShow As DemandTools.FieldTree
    Friend WithEvents UiGroupBoxOkCancel As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonOK As Janus.Windows.EditControls.UIButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiGroupBoxOkCancel = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonOK = New Janus.Windows.EditControls.UIButton()
        Me.FieldTreeShow = New DemandTools.FieldTree()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiGroupBoxOkCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxOkCancel.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBoxOkCancel
        '
        Me.UiGroupBoxOkCancel.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.GroupBox3D
        Me.UiGroupBoxOkCancel.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBoxOkCancel.Controls.Add(Me.UiButtonOK)
        Me.UiGroupBoxOkCancel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxOkCancel.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxOkCancel.Location = New System.Drawing.Point(0, 327)
        Me.UiGroupBoxOkCancel.Name = "UiGroupBoxOkCancel"
        Me.UiGroupBoxOkCancel.Size = New System.Drawing.Size(392, 33)
        Me.UiGroupBoxOkCancel.TabIndex = 1
        Me.UiGroupBoxOkCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(314, 3)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonOK
        '
        Me.UiButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonOK.HighlightActiveButton = False
        Me.UiButtonOK.Location = New System.Drawing.Point(233, 3)
        Me.UiButtonOK.Name = "UiButtonOK"
        Me.UiButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonOK.TabIndex = 0
        Me.UiButtonOK.Text = "OK"
        Me.UiButtonOK.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'FieldTreeShow
        '
        Me.FieldTreeShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldTreeShow.ExtraFields = Nothing
        Me.FieldTreeShow.ft_Createable = False
        Me.FieldTreeShow.ft_Filterable = False
        Me.FieldTreeShow.ft_Nullable = False
        Me.FieldTreeShow.ft_Object = Nothing
        Me.FieldTreeShow.ft_ShowChecks = False
        Me.FieldTreeShow.ft_Updateable = False
        Me.FieldTreeShow.ft_UserSpecialFields = False
        Me.FieldTreeShow.HideFields = Nothing
        Me.FieldTreeShow.LimitString = ""
        Me.FieldTreeShow.Location = New System.Drawing.Point(0, 0)
        Me.FieldTreeShow.Name = "FieldTreeShow"
        Me.FieldTreeShow.ShowRelationships = True
        Me.FieldTreeShow.Size = New System.Drawing.Size(392, 327)
        Me.FieldTreeShow.TabIndex = 0
        Me.FieldTreeShow.TopExtraField = Nothing
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2007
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
        'STD_ShowMoreFieldsMultiTable
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(392, 360)
        Me.Controls.Add(Me.FieldTreeShow)
        Me.Controls.Add(Me.UiGroupBoxOkCancel)
        Me.Name = "STD_ShowMoreFieldsMultiTable"
        Me.Text = "Show More Fields"
        CType(Me.UiGroupBoxOkCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxOkCancel.ResumeLayout(False)
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

End Class

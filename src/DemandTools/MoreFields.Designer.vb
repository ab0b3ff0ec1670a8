<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MoreFields
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MoreFields))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.UiButtonDownload = New Janus.Windows.EditControls.UIButton()
        Me.FieldTree1 = New DemandTools.FieldTree()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonDownload)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 456)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(378, 34)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 134
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(188, 3)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 6
        '
        'UiButtonDownload
        '
        Me.UiButtonDownload.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonDownload.HighlightActiveButton = False
        Me.UiButtonDownload.Location = New System.Drawing.Point(218, 3)
        Me.UiButtonDownload.Name = "UiButtonDownload"
        Me.UiButtonDownload.Size = New System.Drawing.Size(157, 23)
        Me.UiButtonDownload.TabIndex = 1
        Me.UiButtonDownload.Text = "Download Additional Fields"
        Me.UiButtonDownload.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'FieldTree1
        '
        Me.FieldTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldTree1.ExtraFields = Nothing
        Me.FieldTree1.ft_Createable = False
        Me.FieldTree1.ft_Filterable = False
        Me.FieldTree1.ft_Nullable = False
        Me.FieldTree1.ft_Object = Nothing
        Me.FieldTree1.ft_ShowChecks = False
        Me.FieldTree1.ft_Updateable = False
        Me.FieldTree1.ft_UserSpecialFields = False
        Me.FieldTree1.HideFields = Nothing
        Me.FieldTree1.LimitString = ""
        Me.FieldTree1.Location = New System.Drawing.Point(0, 0)
        Me.FieldTree1.Name = "FieldTree1"
        Me.FieldTree1.ShowRelationships = True
        Me.FieldTree1.Size = New System.Drawing.Size(378, 456)
        Me.FieldTree1.TabIndex = 1
        Me.FieldTree1.TopExtraField = Nothing
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2003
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
        'MoreFields
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(378, 490)
        Me.Controls.Add(Me.FieldTree1)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Name = "MoreFields"
        Me.Text = "MoreFields"
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonDownload As Janus.Windows.EditControls.UIButton
    Friend WithEvents FieldTree1 As DemandTools.FieldTree
    Friend WithEvents HelpIcon1 As DemandTools.HelpIcon
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

End Class

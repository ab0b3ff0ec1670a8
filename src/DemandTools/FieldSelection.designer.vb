<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FieldSelection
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.FieldTree1 = New DemandTools.FieldTree()
        Me.GridEXFields = New Janus.Windows.GridEX.GridEX()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.uIButtonCheckAll = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonClear = New Janus.Windows.EditControls.UIButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.GridEXFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.FieldTree1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GridEXFields)
        Me.SplitContainer1.Size = New System.Drawing.Size(669, 282)
        Me.SplitContainer1.SplitterDistance = 334
        Me.SplitContainer1.TabIndex = 0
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
        Me.FieldTree1.Size = New System.Drawing.Size(334, 282)
        Me.FieldTree1.TabIndex = 0
        Me.FieldTree1.TopExtraField = Nothing
        '
        'GridEXFields
        '
        Me.GridEXFields.AllowDrop = True
        Me.GridEXFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXFields.Location = New System.Drawing.Point(0, 0)
        Me.GridEXFields.Name = "GridEXFields"
        Me.GridEXFields.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXFields.Size = New System.Drawing.Size(331, 282)
        Me.GridEXFields.TabIndex = 0
        Me.GridEXFields.UseCompatibleTextRendering = True
        Me.GridEXFields.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXFields.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2010
        Me.GridEXFields.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.Office2007
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.uIButtonCheckAll)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonClear)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 282)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(669, 30)
        Me.UiGroupBox1.TabIndex = 1
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'uIButtonCheckAll
        '
        Me.uIButtonCheckAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uIButtonCheckAll.HighlightActiveButton = False
        Me.uIButtonCheckAll.Location = New System.Drawing.Point(478, 3)
        Me.uIButtonCheckAll.Name = "uIButtonCheckAll"
        Me.uIButtonCheckAll.Size = New System.Drawing.Size(91, 23)
        Me.uIButtonCheckAll.TabIndex = 1
        Me.uIButtonCheckAll.Text = "Check All"
        Me.uIButtonCheckAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClear
        '
        Me.UiButtonClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonClear.HighlightActiveButton = False
        Me.UiButtonClear.Location = New System.Drawing.Point(575, 3)
        Me.UiButtonClear.Name = "UiButtonClear"
        Me.UiButtonClear.Size = New System.Drawing.Size(91, 23)
        Me.UiButtonClear.TabIndex = 0
        Me.UiButtonClear.Text = "Clear"
        Me.UiButtonClear.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'FieldSelection
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Name = "FieldSelection"
        Me.Size = New System.Drawing.Size(669, 312)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.GridEXFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents FieldTree1 As FieldTree
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonClear As Janus.Windows.EditControls.UIButton
    Friend WithEvents GridEXFields As Janus.Windows.GridEX.GridEX
    Friend WithEvents Timer1 As Timer
    Friend WithEvents uIButtonCheckAll As Janus.Windows.EditControls.UIButton
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

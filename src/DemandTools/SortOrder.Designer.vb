<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SortOrder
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
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.SortColumn3 = New DemandTools.SortColumn()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SortColumn2 = New DemandTools.SortColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SortColumn1 = New DemandTools.SortColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UiButtonShow = New Janus.Windows.EditControls.UIButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiButtonReset = New Janus.Windows.EditControls.UIButton()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlLight
        Me.UiGroupBox1.Controls.Add(Me.SortColumn3)
        Me.UiGroupBox1.Controls.Add(Me.Label3)
        Me.UiGroupBox1.Controls.Add(Me.SortColumn2)
        Me.UiGroupBox1.Controls.Add(Me.Label2)
        Me.UiGroupBox1.Controls.Add(Me.SortColumn1)
        Me.UiGroupBox1.Controls.Add(Me.Label1)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonShow)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonReset)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(162, 148)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SortColumn3
        '
        Me.SortColumn3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SortColumn3.Ascending = True
        Me.SortColumn3.BackColor = System.Drawing.Color.Transparent
        Me.SortColumn3.Location = New System.Drawing.Point(0, 94)
        Me.SortColumn3.Name = "SortColumn3"
        Me.SortColumn3.Size = New System.Drawing.Size(162, 20)
        Me.SortColumn3.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(0, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(102, 18)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Tertiary Sort Column"
        '
        'SortColumn2
        '
        Me.SortColumn2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SortColumn2.Ascending = True
        Me.SortColumn2.BackColor = System.Drawing.Color.Transparent
        Me.SortColumn2.Location = New System.Drawing.Point(0, 56)
        Me.SortColumn2.Name = "SortColumn2"
        Me.SortColumn2.Size = New System.Drawing.Size(162, 20)
        Me.SortColumn2.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(0, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(118, 18)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Secondary Sort Column"
        '
        'SortColumn1
        '
        Me.SortColumn1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SortColumn1.Ascending = True
        Me.SortColumn1.BackColor = System.Drawing.Color.Transparent
        Me.SortColumn1.Location = New System.Drawing.Point(0, 18)
        Me.SortColumn1.Name = "SortColumn1"
        Me.SortColumn1.Size = New System.Drawing.Size(162, 20)
        Me.SortColumn1.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(101, 18)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Primary Sort Column"
        '
        'UiButtonShow
        '
        Me.UiButtonShow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UiButtonShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonShow.HighlightActiveButton = False
        Me.UiButtonShow.Location = New System.Drawing.Point(3, 120)
        Me.UiButtonShow.Name = "UiButtonShow"
        Me.UiButtonShow.Size = New System.Drawing.Size(73, 20)
        Me.UiButtonShow.TabIndex = 5
        Me.UiButtonShow.Text = "Sort"
        Me.UiButtonShow.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.OfficeXP
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'UiButtonReset
        '
        Me.UiButtonReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonReset.HighlightActiveButton = False
        Me.UiButtonReset.Location = New System.Drawing.Point(82, 120)
        Me.UiButtonReset.Name = "UiButtonReset"
        Me.UiButtonReset.Size = New System.Drawing.Size(77, 20)
        Me.UiButtonReset.TabIndex = 4
        Me.UiButtonReset.Text = "Clear Sort"
        Me.UiButtonReset.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SortOrder
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Name = "SortOrder"
        Me.Size = New System.Drawing.Size(162, 148)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonShow As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonReset As Janus.Windows.EditControls.UIButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SortColumn3 As DemandTools.SortColumn
    Friend WithEvents SortColumn2 As DemandTools.SortColumn
    Friend WithEvents SortColumn1 As DemandTools.SortColumn
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

End Class

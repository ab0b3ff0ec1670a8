<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridSearch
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
        Me.Backgroun = New Janus.Windows.EditControls.UIGroupBox()
        Me.ValueSelectorSetValue = New DemandTools.ValueSelector()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UiComboMatch = New Janus.Windows.EditControls.UIComboBox()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UicbField = New Janus.Windows.EditControls.UIComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelStackSize = New System.Windows.Forms.Label()
        Me.UiGroupBoxBottom = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonShow = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonReset = New Janus.Windows.EditControls.UIButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonShowChangedRows = New Janus.Windows.EditControls.UIButton()
        CType(Me.Backgroun, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Backgroun.SuspendLayout()
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxBottom.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Backgroun
        '
        Me.Backgroun.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.Backgroun.Controls.Add(Me.ValueSelectorSetValue)
        Me.Backgroun.Controls.Add(Me.Label3)
        Me.Backgroun.Controls.Add(Me.UiComboMatch)
        Me.Backgroun.Controls.Add(Me.Label2)
        Me.Backgroun.Controls.Add(Me.UicbField)
        Me.Backgroun.Controls.Add(Me.Label1)
        Me.Backgroun.Controls.Add(Me.LabelStackSize)
        Me.Backgroun.Controls.Add(Me.UiGroupBoxBottom)
        Me.Backgroun.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Backgroun.Location = New System.Drawing.Point(0, 29)
        Me.Backgroun.Name = "Backgroun"
        Me.Backgroun.Size = New System.Drawing.Size(145, 261)
        Me.Backgroun.TabIndex = 0
        Me.Backgroun.Text = "Show Matching Rows"
        Me.Backgroun.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ValueSelectorSetValue
        '
        Me.ValueSelectorSetValue.BackColor = System.Drawing.Color.Transparent
        Me.ValueSelectorSetValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValueSelectorSetValue.Location = New System.Drawing.Point(3, 104)
        Me.ValueSelectorSetValue.Name = "ValueSelectorSetValue"
        Me.ValueSelectorSetValue.Size = New System.Drawing.Size(139, 107)
        Me.ValueSelectorSetValue.TabIndex = 5
        Me.ValueSelectorSetValue.vs_LimitMultiSelect = False
        Me.ValueSelectorSetValue.vs_Object = Nothing
        Me.ValueSelectorSetValue.vs_ShowInactive = True
        Me.ValueSelectorSetValue.vs_splitCommaValues = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Location = New System.Drawing.Point(3, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(37, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Value:"
        '
        'UiComboMatch
        '
        Me.UiComboMatch.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UiComboMatch.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiComboMatch.Location = New System.Drawing.Point(3, 68)
        Me.UiComboMatch.Name = "UiComboMatch"
        Me.UiComboMatch.Size = New System.Drawing.Size(139, 20)
        Me.UiComboMatch.TabIndex = 3
        Me.UiComboMatch.VisualStyleManager = Me.VisualStyleManagerMain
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(3, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(51, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Operator:"
        '
        'UicbField
        '
        Me.UicbField.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UicbField.Dock = System.Windows.Forms.DockStyle.Top
        Me.UicbField.Location = New System.Drawing.Point(3, 32)
        Me.UicbField.Name = "UicbField"
        Me.UicbField.Size = New System.Drawing.Size(139, 20)
        Me.UicbField.TabIndex = 0
        Me.UicbField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(3, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Field:"
        '
        'LabelStackSize
        '
        Me.LabelStackSize.AutoSize = True
        Me.LabelStackSize.BackColor = System.Drawing.Color.Transparent
        Me.LabelStackSize.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabelStackSize.ForeColor = System.Drawing.Color.Red
        Me.LabelStackSize.Location = New System.Drawing.Point(3, 211)
        Me.LabelStackSize.Name = "LabelStackSize"
        Me.LabelStackSize.Size = New System.Drawing.Size(0, 13)
        Me.LabelStackSize.TabIndex = 7
        Me.LabelStackSize.Visible = False
        '
        'UiGroupBoxBottom
        '
        Me.UiGroupBoxBottom.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonShow)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonReset)
        Me.UiGroupBoxBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxBottom.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxBottom.Location = New System.Drawing.Point(3, 224)
        Me.UiGroupBoxBottom.Name = "UiGroupBoxBottom"
        Me.UiGroupBoxBottom.Size = New System.Drawing.Size(139, 34)
        Me.UiGroupBoxBottom.TabIndex = 6
        Me.UiGroupBoxBottom.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonShow
        '
        Me.UiButtonShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonShow.HighlightActiveButton = False
        Me.UiButtonShow.Location = New System.Drawing.Point(0, 3)
        Me.UiButtonShow.Name = "UiButtonShow"
        Me.UiButtonShow.Size = New System.Drawing.Size(66, 28)
        Me.UiButtonShow.TabIndex = 3
        Me.UiButtonShow.Text = "Limit Records"
        Me.UiButtonShow.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonReset
        '
        Me.UiButtonReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonReset.HighlightActiveButton = False
        Me.UiButtonReset.Location = New System.Drawing.Point(73, 3)
        Me.UiButtonReset.Name = "UiButtonReset"
        Me.UiButtonReset.Size = New System.Drawing.Size(66, 28)
        Me.UiButtonReset.TabIndex = 3
        Me.UiButtonReset.Text = "Show All Records"
        Me.UiButtonReset.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.UiButtonShowChangedRows)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(145, 29)
        Me.UiGroupBox1.TabIndex = 1
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonShowChangedRows
        '
        Me.UiButtonShowChangedRows.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonShowChangedRows.HighlightActiveButton = False
        Me.UiButtonShowChangedRows.Location = New System.Drawing.Point(3, 3)
        Me.UiButtonShowChangedRows.Name = "UiButtonShowChangedRows"
        Me.UiButtonShowChangedRows.Size = New System.Drawing.Size(139, 23)
        Me.UiButtonShowChangedRows.TabIndex = 0
        Me.UiButtonShowChangedRows.Text = "Show Changed Rows"
        Me.UiButtonShowChangedRows.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'GridSearch
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.Backgroun)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Name = "GridSearch"
        Me.Size = New System.Drawing.Size(145, 290)
        CType(Me.Backgroun, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Backgroun.ResumeLayout(False)
        Me.Backgroun.PerformLayout()
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxBottom.ResumeLayout(False)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Backgroun As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UicbField As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UiComboMatch As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UiButtonShow As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonReset As Janus.Windows.EditControls.UIButton
    Friend WithEvents ValueSelectorSetValue As DemandTools.ValueSelector
    Friend WithEvents UiGroupBoxBottom As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents LabelStackSize As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonShowChangedRows As Janus.Windows.EditControls.UIButton
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

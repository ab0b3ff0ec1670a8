<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FindReplaceGridEx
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FindReplaceGridEx))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonNext = New Janus.Windows.EditControls.UIButton()
        Me.TextBoxFind = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonReplace = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonReplaceAll = New Janus.Windows.EditControls.UIButton()
        Me.TextBoxReplace = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UiGroupBox3 = New Janus.Windows.EditControls.UIGroupBox()
        Me.LabelWarning = New System.Windows.Forms.Label()
        Me.UiComboBoxField = New Janus.Windows.EditControls.UIComboBox()
        Me.UiCheckBoxExactMatch = New Janus.Windows.EditControls.UICheckBox()
        Me.UiCheckBoxMatchCase = New Janus.Windows.EditControls.UICheckBox()
        Me.ColMenu = New System.Windows.Forms.ContextMenu()
        Me.UiGroupBox4 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonClose = New Janus.Windows.EditControls.UIButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox3.SuspendLayout()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.UiButtonNext)
        Me.UiGroupBox1.Controls.Add(Me.TextBoxFind)
        Me.UiGroupBox1.Controls.Add(Me.Label1)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(3, 19)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.UiGroupBox1.Size = New System.Drawing.Size(461, 24)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonNext
        '
        Me.UiButtonNext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.UiButtonNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonNext.HighlightActiveButton = False
        Me.UiButtonNext.Location = New System.Drawing.Point(344, 2)
        Me.UiButtonNext.Name = "UiButtonNext"
        Me.UiButtonNext.Size = New System.Drawing.Size(114, 20)
        Me.UiButtonNext.TabIndex = 3
        Me.UiButtonNext.Text = "Next"
        Me.UiButtonNext.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxFind
        '
        Me.TextBoxFind.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxFind.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextBoxFind.Location = New System.Drawing.Point(48, 1)
        Me.TextBoxFind.Name = "TextBoxFind"
        Me.TextBoxFind.Size = New System.Drawing.Size(290, 20)
        Me.TextBoxFind.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Location = New System.Drawing.Point(0, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 23)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Find: "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox2.Controls.Add(Me.UiButtonReplace)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonReplaceAll)
        Me.UiGroupBox2.Controls.Add(Me.TextBoxReplace)
        Me.UiGroupBox2.Controls.Add(Me.Label2)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox2.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox2.Location = New System.Drawing.Point(3, 43)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.UiGroupBox2.Size = New System.Drawing.Size(461, 24)
        Me.UiGroupBox2.TabIndex = 0
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonReplace
        '
        Me.UiButtonReplace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonReplace.Cursor = System.Windows.Forms.Cursors.Default
        Me.UiButtonReplace.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonReplace.HighlightActiveButton = False
        Me.UiButtonReplace.Location = New System.Drawing.Point(344, 1)
        Me.UiButtonReplace.Name = "UiButtonReplace"
        Me.UiButtonReplace.Size = New System.Drawing.Size(48, 21)
        Me.UiButtonReplace.TabIndex = 4
        Me.UiButtonReplace.Text = "Replace"
        Me.UiButtonReplace.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonReplaceAll
        '
        Me.UiButtonReplaceAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonReplaceAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.UiButtonReplaceAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonReplaceAll.HighlightActiveButton = False
        Me.UiButtonReplaceAll.Location = New System.Drawing.Point(398, 1)
        Me.UiButtonReplaceAll.Name = "UiButtonReplaceAll"
        Me.UiButtonReplaceAll.Size = New System.Drawing.Size(60, 21)
        Me.UiButtonReplaceAll.TabIndex = 5
        Me.UiButtonReplaceAll.Text = "Replace All"
        Me.UiButtonReplaceAll.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'TextBoxReplace
        '
        Me.TextBoxReplace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxReplace.Cursor = System.Windows.Forms.Cursors.Default
        Me.TextBoxReplace.Location = New System.Drawing.Point(48, 1)
        Me.TextBoxReplace.Name = "TextBoxReplace"
        Me.TextBoxReplace.Size = New System.Drawing.Size(290, 20)
        Me.TextBoxReplace.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Location = New System.Drawing.Point(0, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 23)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Replace: "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UiGroupBox3
        '
        Me.UiGroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBox3.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox3.Controls.Add(Me.LabelWarning)
        Me.UiGroupBox3.Controls.Add(Me.UiComboBoxField)
        Me.UiGroupBox3.Controls.Add(Me.UiCheckBoxExactMatch)
        Me.UiGroupBox3.Controls.Add(Me.UiCheckBoxMatchCase)
        Me.UiGroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox3.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox3.Location = New System.Drawing.Point(3, 67)
        Me.UiGroupBox3.Name = "UiGroupBox3"
        Me.UiGroupBox3.Size = New System.Drawing.Size(461, 45)
        Me.UiGroupBox3.TabIndex = 0
        Me.UiGroupBox3.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelWarning
        '
        Me.LabelWarning.BackColor = System.Drawing.Color.Transparent
        Me.LabelWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelWarning.ForeColor = System.Drawing.Color.Red
        Me.LabelWarning.Location = New System.Drawing.Point(113, 27)
        Me.LabelWarning.Name = "LabelWarning"
        Me.LabelWarning.Size = New System.Drawing.Size(345, 20)
        Me.LabelWarning.TabIndex = 9
        Me.LabelWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UiComboBoxField
        '
        Me.UiComboBoxField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiComboBoxField.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UiComboBoxField.Cursor = System.Windows.Forms.Cursors.Default
        Me.UiComboBoxField.Location = New System.Drawing.Point(113, 5)
        Me.UiComboBoxField.Name = "UiComboBoxField"
        Me.UiComboBoxField.Size = New System.Drawing.Size(345, 20)
        Me.UiComboBoxField.TabIndex = 8
        Me.UiComboBoxField.TabStop = False
        Me.UiComboBoxField.Text = "Entire Grid"
        Me.UiComboBoxField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxExactMatch
        '
        Me.UiCheckBoxExactMatch.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxExactMatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.UiCheckBoxExactMatch.Location = New System.Drawing.Point(3, 25)
        Me.UiCheckBoxExactMatch.Name = "UiCheckBoxExactMatch"
        Me.UiCheckBoxExactMatch.Size = New System.Drawing.Size(104, 23)
        Me.UiCheckBoxExactMatch.TabIndex = 7
        Me.UiCheckBoxExactMatch.TabStop = False
        Me.UiCheckBoxExactMatch.Text = "Exact Match"
        Me.UiCheckBoxExactMatch.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxMatchCase
        '
        Me.UiCheckBoxMatchCase.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxMatchCase.Cursor = System.Windows.Forms.Cursors.Default
        Me.UiCheckBoxMatchCase.Location = New System.Drawing.Point(3, 3)
        Me.UiCheckBoxMatchCase.Name = "UiCheckBoxMatchCase"
        Me.UiCheckBoxMatchCase.Size = New System.Drawing.Size(104, 23)
        Me.UiCheckBoxMatchCase.TabIndex = 6
        Me.UiCheckBoxMatchCase.TabStop = False
        Me.UiCheckBoxMatchCase.Text = "Match Case"
        Me.UiCheckBoxMatchCase.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox4
        '
        Me.UiGroupBox4.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox4.Controls.Add(Me.UiButtonClose)
        Me.UiGroupBox4.Controls.Add(Me.UiGroupBox3)
        Me.UiGroupBox4.Controls.Add(Me.UiGroupBox2)
        Me.UiGroupBox4.Controls.Add(Me.UiGroupBox1)
        Me.UiGroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox4.FrameStyle = Janus.Windows.EditControls.FrameStyle.Top
        Me.UiGroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox4.Name = "UiGroupBox4"
        Me.UiGroupBox4.Padding = New System.Windows.Forms.Padding(3)
        Me.UiGroupBox4.Size = New System.Drawing.Size(467, 118)
        Me.UiGroupBox4.TabIndex = 10
        Me.UiGroupBox4.Text = "Find Replace"
        Me.UiGroupBox4.VisualStyle = Janus.Windows.UI.Dock.PanelVisualStyle.Office2003
        Me.UiGroupBox4.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClose
        '
        Me.UiButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonClose.HighlightActiveButton = False
        Me.UiButtonClose.Image = CType(resources.GetObject("UiButtonClose.Image"), System.Drawing.Image)
        Me.UiButtonClose.ImageSize = New System.Drawing.Size(12, 12)
        Me.UiButtonClose.Location = New System.Drawing.Point(451, 0)
        Me.UiButtonClose.Name = "UiButtonClose"
        Me.UiButtonClose.Size = New System.Drawing.Size(16, 16)
        Me.UiButtonClose.TabIndex = 1
        Me.UiButtonClose.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.Office2003
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'FindReplaceGridEx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.UiGroupBox4)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "FindReplaceGridEx"
        Me.Size = New System.Drawing.Size(467, 118)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.UiGroupBox2.PerformLayout()
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox3.ResumeLayout(False)
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox3 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents TextBoxFind As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxReplace As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UiButtonNext As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonReplace As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonReplaceAll As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiCheckBoxExactMatch As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiCheckBoxMatchCase As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiComboBoxField As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents ColMenu As ContextMenu
    Friend WithEvents LabelWarning As Label
    Friend WithEvents UiGroupBox4 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonClose As Janus.Windows.EditControls.UIButton
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JunkFilter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JunkFilter))
        Dim Scheme0 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiGroupBoxBottom = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon3 = New DemandTools.HelpIcon()
        Me.HelpIcon2 = New DemandTools.HelpIcon()
        Me.IntUpDownScoreValue = New Janus.Windows.GridEX.EditControls.IntegerUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UiButtonAddRow = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonOK = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.GridEXJunk = New Janus.Windows.GridEX.GridEX()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.UiButtonRenameFilter = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonDeleteFilter = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonAddFilter = New Janus.Windows.EditControls.UIButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UiComboBoxFilter = New Janus.Windows.EditControls.UIComboBox()
        Me.Clb1 = New DemandTools.Clb()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxBottom.SuspendLayout()
        CType(Me.GridEXJunk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UiGroupBoxBottom
        '
        Me.UiGroupBoxBottom.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlToolBar
        Me.UiGroupBoxBottom.Controls.Add(Me.HelpIcon3)
        Me.UiGroupBoxBottom.Controls.Add(Me.HelpIcon2)
        Me.UiGroupBoxBottom.Controls.Add(Me.IntUpDownScoreValue)
        Me.UiGroupBoxBottom.Controls.Add(Me.Label2)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonAddRow)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonOK)
        Me.UiGroupBoxBottom.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBoxBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxBottom.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxBottom.Location = New System.Drawing.Point(0, 372)
        Me.UiGroupBoxBottom.Name = "UiGroupBoxBottom"
        Me.UiGroupBoxBottom.Size = New System.Drawing.Size(758, 31)
        Me.UiGroupBoxBottom.TabIndex = 2
        Me.UiGroupBoxBottom.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon3
        '
        Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
        Me.HelpIcon3.IconIndex = 129
        Me.HelpIcon3.IconNumber = 3
        Me.HelpIcon3.Location = New System.Drawing.Point(396, 4)
        Me.HelpIcon3.Name = "HelpIcon3"
        Me.HelpIcon3.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon3.TabIndex = 5
        '
        'HelpIcon2
        '
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 128
        Me.HelpIcon2.IconNumber = 2
        Me.HelpIcon2.Location = New System.Drawing.Point(136, 4)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 5
        '
        'IntUpDownScoreValue
        '
        Me.IntUpDownScoreValue.Location = New System.Drawing.Point(317, 5)
        Me.IntUpDownScoreValue.Maximum = 64000
        Me.IntUpDownScoreValue.MaxLength = 5
        Me.IntUpDownScoreValue.Minimum = -64000
        Me.IntUpDownScoreValue.Name = "IntUpDownScoreValue"
        Me.IntUpDownScoreValue.Size = New System.Drawing.Size(73, 20)
        Me.IntUpDownScoreValue.TabIndex = 4
        Me.IntUpDownScoreValue.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(160, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Cumulative score greater than:"
        '
        'UiButtonAddRow
        '
        Me.UiButtonAddRow.HighlightActiveButton = False
        Me.UiButtonAddRow.Icon = CType(resources.GetObject("UiButtonAddRow.Icon"), System.Drawing.Icon)
        Me.UiButtonAddRow.Location = New System.Drawing.Point(3, 3)
        Me.UiButtonAddRow.Name = "UiButtonAddRow"
        Me.UiButtonAddRow.Size = New System.Drawing.Size(127, 23)
        Me.UiButtonAddRow.TabIndex = 1
        Me.UiButtonAddRow.Text = "Add Filter Row"
        Me.UiButtonAddRow.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonOK
        '
        Me.UiButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonOK.HighlightActiveButton = False
        Me.UiButtonOK.Location = New System.Drawing.Point(599, 3)
        Me.UiButtonOK.Name = "UiButtonOK"
        Me.UiButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonOK.TabIndex = 2
        Me.UiButtonOK.Text = "OK"
        Me.UiButtonOK.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(680, 2)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'GridEXJunk
        '
        Me.GridEXJunk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXJunk.Location = New System.Drawing.Point(0, 29)
        Me.GridEXJunk.Name = "GridEXJunk"
        Me.GridEXJunk.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXJunk.Size = New System.Drawing.Size(758, 343)
        Me.GridEXJunk.TabIndex = 1
        Me.GridEXJunk.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXJunk.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ControlToolBar
        Me.UiGroupBox1.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonRenameFilter)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonDeleteFilter)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonAddFilter)
        Me.UiGroupBox1.Controls.Add(Me.Label1)
        Me.UiGroupBox1.Controls.Add(Me.UiComboBoxFilter)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(758, 29)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon1
        '
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 127
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(606, 3)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 5
        '
        'UiButtonRenameFilter
        '
        Me.UiButtonRenameFilter.Icon = CType(resources.GetObject("UiButtonRenameFilter.Icon"), System.Drawing.Icon)
        Me.UiButtonRenameFilter.Location = New System.Drawing.Point(398, 2)
        Me.UiButtonRenameFilter.Name = "UiButtonRenameFilter"
        Me.UiButtonRenameFilter.Size = New System.Drawing.Size(98, 23)
        Me.UiButtonRenameFilter.TabIndex = 3
        Me.UiButtonRenameFilter.Text = "Rename Filter"
        Me.UiButtonRenameFilter.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonDeleteFilter
        '
        Me.UiButtonDeleteFilter.Icon = CType(resources.GetObject("UiButtonDeleteFilter.Icon"), System.Drawing.Icon)
        Me.UiButtonDeleteFilter.Location = New System.Drawing.Point(502, 3)
        Me.UiButtonDeleteFilter.Name = "UiButtonDeleteFilter"
        Me.UiButtonDeleteFilter.Size = New System.Drawing.Size(98, 23)
        Me.UiButtonDeleteFilter.TabIndex = 4
        Me.UiButtonDeleteFilter.Text = "Delete Filter"
        Me.UiButtonDeleteFilter.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonAddFilter
        '
        Me.UiButtonAddFilter.Icon = CType(resources.GetObject("UiButtonAddFilter.Icon"), System.Drawing.Icon)
        Me.UiButtonAddFilter.Location = New System.Drawing.Point(300, 2)
        Me.UiButtonAddFilter.Name = "UiButtonAddFilter"
        Me.UiButtonAddFilter.Size = New System.Drawing.Size(92, 23)
        Me.UiButtonAddFilter.TabIndex = 2
        Me.UiButtonAddFilter.Text = "Add Filter"
        Me.UiButtonAddFilter.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Filter"
        '
        'UiComboBoxFilter
        '
        Me.UiComboBoxFilter.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
        Me.UiComboBoxFilter.Location = New System.Drawing.Point(71, 3)
        Me.UiComboBoxFilter.Name = "UiComboBoxFilter"
        Me.UiComboBoxFilter.Size = New System.Drawing.Size(223, 20)
        Me.UiComboBoxFilter.TabIndex = 1
        Me.UiComboBoxFilter.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Clb1
        '
        Me.Clb1.checkedValsCSV = Nothing
        Me.Clb1.CurrentRow = Nothing
        Me.Clb1.cVals = Nothing
        Me.Clb1.FilterString = ""
        Me.Clb1.Location = New System.Drawing.Point(241, 179)
        Me.Clb1.Name = "Clb1"
        Me.Clb1.SingleSelect = False
        Me.Clb1.Size = New System.Drawing.Size(199, 154)
        Me.Clb1.TabIndex = 3
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2007
        '
        'VisualStyleManagerMain
        '
        Scheme0.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        Scheme0.Name = "Scheme0"
        Scheme0.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Scheme0.VisualStyle = Janus.Windows.Common.VisualStyle.Office2007
        Me.VisualStyleManagerMain.ColorSchemes.Add(Scheme0)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'JunkFilter
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(758, 403)
        Me.Controls.Add(Me.GridEXJunk)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.UiGroupBoxBottom)
        Me.Controls.Add(Me.Clb1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "JunkFilter"
        Me.Text = "Data Filter"
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxBottom.ResumeLayout(False)
        Me.UiGroupBoxBottom.PerformLayout()
        CType(Me.GridEXJunk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UiGroupBoxBottom As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents GridEXJunk As Janus.Windows.GridEX.GridEX
    Friend WithEvents UiButtonOK As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UiComboBoxFilter As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiButtonDeleteFilter As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonAddFilter As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonRenameFilter As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonAddRow As Janus.Windows.EditControls.UIButton
    Friend WithEvents Clb1 As DemandTools.Clb
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents IntUpDownScoreValue As Janus.Windows.GridEX.EditControls.IntegerUpDown
    Friend WithEvents HelpIcon1 As HelpIcon
    Friend WithEvents HelpIcon3 As HelpIcon
    Friend WithEvents HelpIcon2 As HelpIcon
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager

End Class

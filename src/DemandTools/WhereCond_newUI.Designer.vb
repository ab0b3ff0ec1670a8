Partial Class WhereCond_newUI
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TbValue As System.Windows.Forms.TextBox
    Friend WithEvents ClbValue As System.Windows.Forms.CheckedListBox
    Friend WithEvents removeMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents lbCurrentConds As System.Windows.Forms.ListBox
    Friend WithEvents CbField As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents CbCompare As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents DtValue As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents RBandCondition As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents RBorCondition As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents BtnAddCond As Janus.Windows.EditControls.UIButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TbValue = New System.Windows.Forms.TextBox()
        Me.ClbValue = New System.Windows.Forms.CheckedListBox()
        Me.removeMenu = New System.Windows.Forms.ContextMenu()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.BtnAddCond = New Janus.Windows.EditControls.UIButton()
        Me.RBandCondition = New Janus.Windows.EditControls.UIRadioButton()
        Me.DtValue = New Janus.Windows.CalendarCombo.CalendarCombo()
        Me.CbCompare = New Janus.Windows.EditControls.UIComboBox()
        Me.CbField = New Janus.Windows.EditControls.UIComboBox()
        Me.RBorCondition = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.lbCurrentConds = New System.Windows.Forms.ListBox()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TbValue
        '
        Me.TbValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TbValue.Location = New System.Drawing.Point(296, 16)
        Me.TbValue.Name = "TbValue"
        Me.TbValue.Size = New System.Drawing.Size(200, 20)
        Me.TbValue.TabIndex = 4
        Me.TbValue.Visible = False
        '
        'ClbValue
        '
        Me.ClbValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClbValue.CheckOnClick = True
        Me.ClbValue.Location = New System.Drawing.Point(296, 16)
        Me.ClbValue.Name = "ClbValue"
        Me.ClbValue.Size = New System.Drawing.Size(200, 79)
        Me.ClbValue.Sorted = True
        Me.ClbValue.TabIndex = 7
        Me.ClbValue.Visible = False
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.BtnAddCond)
        Me.UiGroupBox1.Controls.Add(Me.RBandCondition)
        Me.UiGroupBox1.Controls.Add(Me.DtValue)
        Me.UiGroupBox1.Controls.Add(Me.CbCompare)
        Me.UiGroupBox1.Controls.Add(Me.CbField)
        Me.UiGroupBox1.Controls.Add(Me.ClbValue)
        Me.UiGroupBox1.Controls.Add(Me.TbValue)
        Me.UiGroupBox1.Controls.Add(Me.RBorCondition)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(512, 104)
        Me.UiGroupBox1.TabIndex = 2
        Me.UiGroupBox1.Text = "Add Conditions"
        '
        'BtnAddCond
        '
        Me.BtnAddCond.Location = New System.Drawing.Point(184, 64)
        Me.BtnAddCond.Name = "BtnAddCond"
        Me.BtnAddCond.Size = New System.Drawing.Size(88, 23)
        Me.BtnAddCond.TabIndex = 9
        Me.BtnAddCond.Text = "Add Condition"
        '
        'RBandCondition
        '
        Me.RBandCondition.BackColor = System.Drawing.Color.Transparent
        Me.RBandCondition.Checked = True
        Me.RBandCondition.Location = New System.Drawing.Point(8, 48)
        Me.RBandCondition.Name = "RBandCondition"
        Me.RBandCondition.Size = New System.Drawing.Size(160, 16)
        Me.RBandCondition.TabIndex = 8
        Me.RBandCondition.TabStop = True
        Me.RBandCondition.Text = "AND all conditions together"
        '
        'DtValue
        '
        Me.DtValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DtValue.CustomFormat = "MMM dd, yyyy hh:mm t"
        '
        '
        '
        Me.DtValue.DropDownCalendar.FirstMonth = New Date(2006, 3, 1, 0, 0, 0, 0)
        Me.DtValue.DropDownCalendar.VisualStyle = Janus.Windows.CalendarCombo.VisualStyle.Office2003
        Me.DtValue.Location = New System.Drawing.Point(296, 16)
        Me.DtValue.Name = "DtValue"
        Me.DtValue.Size = New System.Drawing.Size(200, 20)
        Me.DtValue.TabIndex = 2
        '
        'CbCompare
        '
        Me.CbCompare.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CbCompare.Location = New System.Drawing.Point(160, 16)
        Me.CbCompare.MaxDropDownItems = 32
        Me.CbCompare.Name = "CbCompare"
        Me.CbCompare.Size = New System.Drawing.Size(104, 20)
        Me.CbCompare.TabIndex = 1
        '
        'CbField
        '
        Me.CbField.Location = New System.Drawing.Point(8, 16)
        Me.CbField.Name = "CbField"
        Me.CbField.Size = New System.Drawing.Size(144, 20)
        Me.CbField.TabIndex = 0
        '
        'RBorCondition
        '
        Me.RBorCondition.BackColor = System.Drawing.Color.Transparent
        Me.RBorCondition.Location = New System.Drawing.Point(8, 72)
        Me.RBorCondition.Name = "RBorCondition"
        Me.RBorCondition.Size = New System.Drawing.Size(160, 16)
        Me.RBorCondition.TabIndex = 8
        Me.RBorCondition.Text = "OR all conditions together"
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox2.Controls.Add(Me.lbCurrentConds)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 104)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(512, 144)
        Me.UiGroupBox2.TabIndex = 2
        Me.UiGroupBox2.Text = "Current Conditions"
        '
        'lbCurrentConds
        '
        Me.lbCurrentConds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbCurrentConds.Location = New System.Drawing.Point(3, 16)
        Me.lbCurrentConds.Name = "lbCurrentConds"
        Me.lbCurrentConds.Size = New System.Drawing.Size(506, 121)
        Me.lbCurrentConds.TabIndex = 1
        '
        'WhereCond_newUI
        '
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Name = "WhereCond_newUI"
        Me.Size = New System.Drawing.Size(512, 248)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

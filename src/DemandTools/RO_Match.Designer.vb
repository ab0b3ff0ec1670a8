<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RO_Match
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RO_Match))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.GridEXRO = New Janus.Windows.GridEX.GridEX()
        Me.UiGroupBox4 = New Janus.Windows.EditControls.UIGroupBox()
        Me.EditBoxName = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.UiButtonDelete = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonMoveDown = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonMoveUp = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonClearMapping = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonAddMatchCondition = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBox3 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonSelectOwners = New Janus.Windows.EditControls.UIButton()
        Me.UiRadioButtonDistributedOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiRadioButtonSingleOwner = New Janus.Windows.EditControls.UIRadioButton()
        Me.UiButtonFilter = New Janus.Windows.EditControls.UIButton()
        Me.UiComboBoxUser = New Janus.Windows.EditControls.UIComboBox()
        Me.Clb1 = New DemandTools.Clb()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.GridEXRO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox4.SuspendLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBox1.Controls.Add(Me.GridEXRO)
        Me.UiGroupBox1.Controls.Add(Me.UiGroupBox4)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(652, 272)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.Text = "Match Conditions"
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'GridEXRO
        '
        Me.GridEXRO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXRO.Location = New System.Drawing.Point(3, 50)
        Me.GridEXRO.Name = "GridEXRO"
        Me.GridEXRO.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXRO.Size = New System.Drawing.Size(646, 219)
        Me.GridEXRO.TabIndex = 0
        Me.GridEXRO.UseCompatibleTextRendering = True
        Me.GridEXRO.VisualStyle = CType(6, Janus.Windows.GridEX.VisualStyle)
        Me.GridEXRO.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox4
        '
        Me.UiGroupBox4.BackgroundStyle = CType(2, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBox4.BorderColor = System.Drawing.Color.Red
        Me.UiGroupBox4.Controls.Add(Me.EditBoxName)
        Me.UiGroupBox4.Controls.Add(Me.UiButtonDelete)
        Me.UiGroupBox4.Controls.Add(Me.UiButtonMoveDown)
        Me.UiGroupBox4.Controls.Add(Me.UiButtonMoveUp)
        Me.UiGroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiGroupBox4.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.UiGroupBox4.Location = New System.Drawing.Point(3, 16)
        Me.UiGroupBox4.Name = "UiGroupBox4"
        Me.UiGroupBox4.Size = New System.Drawing.Size(646, 34)
        Me.UiGroupBox4.TabIndex = 1
        Me.UiGroupBox4.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'EditBoxName
        '
        Me.EditBoxName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditBoxName.Location = New System.Drawing.Point(3, 4)
        Me.EditBoxName.Name = "EditBoxName"
        Me.EditBoxName.Size = New System.Drawing.Size(352, 22)
        Me.EditBoxName.TabIndex = 5
        Me.EditBoxName.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonDelete
        '
        Me.UiButtonDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonDelete.HighlightActiveButton = False
        Me.UiButtonDelete.Location = New System.Drawing.Point(527, 3)
        Me.UiButtonDelete.Name = "UiButtonDelete"
        Me.UiButtonDelete.Size = New System.Drawing.Size(116, 23)
        Me.UiButtonDelete.TabIndex = 4
        Me.UiButtonDelete.Text = "Delete Step"
        Me.UiButtonDelete.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonMoveDown
        '
        Me.UiButtonMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonMoveDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonMoveDown.HighlightActiveButton = False
        Me.UiButtonMoveDown.Icon = CType(resources.GetObject("UiButtonMoveDown.Icon"), System.Drawing.Icon)
        Me.UiButtonMoveDown.Location = New System.Drawing.Point(465, 3)
        Me.UiButtonMoveDown.Name = "UiButtonMoveDown"
        Me.UiButtonMoveDown.Size = New System.Drawing.Size(56, 23)
        Me.UiButtonMoveDown.TabIndex = 3
        Me.UiButtonMoveDown.Text = "Move"
        Me.UiButtonMoveDown.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonMoveUp
        '
        Me.UiButtonMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonMoveUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonMoveUp.HighlightActiveButton = False
        Me.UiButtonMoveUp.Icon = CType(resources.GetObject("UiButtonMoveUp.Icon"), System.Drawing.Icon)
        Me.UiButtonMoveUp.Location = New System.Drawing.Point(405, 3)
        Me.UiButtonMoveUp.Name = "UiButtonMoveUp"
        Me.UiButtonMoveUp.Size = New System.Drawing.Size(54, 23)
        Me.UiButtonMoveUp.TabIndex = 2
        Me.UiButtonMoveUp.Text = "Move"
        Me.UiButtonMoveUp.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonClearMapping)
        Me.UiGroupBox2.Controls.Add(Me.UiButtonAddMatchCondition)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox2.FrameStyle = CType(0, Janus.Windows.EditControls.FrameStyle)
        Me.UiGroupBox2.Location = New System.Drawing.Point(0, 272)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(652, 34)
        Me.UiGroupBox2.TabIndex = 0
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClearMapping
        '
        Me.UiButtonClearMapping.HighlightActiveButton = False
        Me.UiButtonClearMapping.Location = New System.Drawing.Point(133, 3)
        Me.UiButtonClearMapping.Name = "UiButtonClearMapping"
        Me.UiButtonClearMapping.Size = New System.Drawing.Size(121, 23)
        Me.UiButtonClearMapping.TabIndex = 0
        Me.UiButtonClearMapping.Text = "Clear Mapping"
        Me.UiButtonClearMapping.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonAddMatchCondition
        '
        Me.UiButtonAddMatchCondition.HighlightActiveButton = False
        Me.UiButtonAddMatchCondition.Location = New System.Drawing.Point(6, 3)
        Me.UiButtonAddMatchCondition.Name = "UiButtonAddMatchCondition"
        Me.UiButtonAddMatchCondition.Size = New System.Drawing.Size(121, 23)
        Me.UiButtonAddMatchCondition.TabIndex = 0
        Me.UiButtonAddMatchCondition.Text = "Add Match Condition"
        Me.UiButtonAddMatchCondition.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox3
        '
        Me.UiGroupBox3.BackgroundStyle = CType(3, Janus.Windows.EditControls.BackgroundStyle)
        Me.UiGroupBox3.Controls.Add(Me.UiButtonSelectOwners)
        Me.UiGroupBox3.Controls.Add(Me.UiRadioButtonDistributedOwner)
        Me.UiGroupBox3.Controls.Add(Me.UiRadioButtonSingleOwner)
        Me.UiGroupBox3.Controls.Add(Me.UiButtonFilter)
        Me.UiGroupBox3.Controls.Add(Me.UiComboBoxUser)
        Me.UiGroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox3.Location = New System.Drawing.Point(0, 306)
        Me.UiGroupBox3.Name = "UiGroupBox3"
        Me.UiGroupBox3.Size = New System.Drawing.Size(652, 75)
        Me.UiGroupBox3.TabIndex = 1
        Me.UiGroupBox3.Text = "Reassign To"
        Me.UiGroupBox3.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSelectOwners
        '
        Me.UiButtonSelectOwners.HighlightActiveButton = False
        Me.UiButtonSelectOwners.Location = New System.Drawing.Point(133, 46)
        Me.UiButtonSelectOwners.Name = "UiButtonSelectOwners"
        Me.UiButtonSelectOwners.Size = New System.Drawing.Size(121, 23)
        Me.UiButtonSelectOwners.TabIndex = 5
        Me.UiButtonSelectOwners.Text = "Select Owners"
        Me.UiButtonSelectOwners.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonDistributedOwner
        '
        Me.UiRadioButtonDistributedOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonDistributedOwner.Location = New System.Drawing.Point(6, 50)
        Me.UiRadioButtonDistributedOwner.Name = "UiRadioButtonDistributedOwner"
        Me.UiRadioButtonDistributedOwner.Size = New System.Drawing.Size(121, 19)
        Me.UiRadioButtonDistributedOwner.TabIndex = 4
        Me.UiRadioButtonDistributedOwner.Text = "Distributed Owners:"
        Me.UiRadioButtonDistributedOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiRadioButtonSingleOwner
        '
        Me.UiRadioButtonSingleOwner.BackColor = System.Drawing.Color.Transparent
        Me.UiRadioButtonSingleOwner.Checked = True
        Me.UiRadioButtonSingleOwner.Location = New System.Drawing.Point(6, 19)
        Me.UiRadioButtonSingleOwner.Name = "UiRadioButtonSingleOwner"
        Me.UiRadioButtonSingleOwner.Size = New System.Drawing.Size(121, 19)
        Me.UiRadioButtonSingleOwner.TabIndex = 4
        Me.UiRadioButtonSingleOwner.TabStop = True
        Me.UiRadioButtonSingleOwner.Text = "Owner:"
        Me.UiRadioButtonSingleOwner.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonFilter
        '
        Me.UiButtonFilter.HighlightActiveButton = False
        Me.UiButtonFilter.Icon = CType(resources.GetObject("UiButtonFilter.Icon"), System.Drawing.Icon)
        Me.UiButtonFilter.Location = New System.Drawing.Point(387, 17)
        Me.UiButtonFilter.Name = "UiButtonFilter"
        Me.UiButtonFilter.Size = New System.Drawing.Size(69, 23)
        Me.UiButtonFilter.TabIndex = 3
        Me.UiButtonFilter.Text = "Filter"
        Me.UiButtonFilter.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiComboBoxUser
        '
        Me.UiComboBoxUser.ComboStyle = CType(1, Janus.Windows.EditControls.ComboStyle)
        Me.UiComboBoxUser.Location = New System.Drawing.Point(133, 18)
        Me.UiComboBoxUser.Name = "UiComboBoxUser"
        Me.UiComboBoxUser.Size = New System.Drawing.Size(248, 20)
        Me.UiComboBoxUser.TabIndex = 2
        Me.UiComboBoxUser.Text = "Select Owner"
        Me.UiComboBoxUser.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Clb1
        '
        Me.Clb1.checkedValsCSV = Nothing
        Me.Clb1.CurrentRow = Nothing
        Me.Clb1.cVals = Nothing
        Me.Clb1.FilterString = ""
        Me.Clb1.Location = New System.Drawing.Point(474, 107)
        Me.Clb1.Name = "Clb1"
        Me.Clb1.SingleSelect = False
        Me.Clb1.Size = New System.Drawing.Size(143, 98)
        Me.Clb1.TabIndex = 3
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme1.VisualStyle = CType(5, Janus.Windows.Common.VisualStyle)
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'RO_Match
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Controls.Add(Me.UiGroupBox3)
        Me.Controls.Add(Me.Clb1)
        Me.Name = "RO_Match"
        Me.Size = New System.Drawing.Size(652, 381)
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.GridEXRO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox4.ResumeLayout(False)
        Me.UiGroupBox4.PerformLayout()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        CType(Me.UiGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonClearMapping As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonAddMatchCondition As Janus.Windows.EditControls.UIButton
    Friend WithEvents GridEXRO As Janus.Windows.GridEX.GridEX
    Friend WithEvents UiGroupBox3 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonFilter As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiComboBoxUser As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents UiButtonDelete As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonMoveDown As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonMoveUp As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiGroupBox4 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents EditBoxName As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents Clb1 As DemandTools.Clb
    Friend WithEvents UiRadioButtonDistributedOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiRadioButtonSingleOwner As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents UiButtonSelectOwners As Janus.Windows.EditControls.UIButton
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WhereCond3
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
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
    Me.__GBaddCondition = New Janus.Windows.EditControls.UIGroupBox()
    Me.Splitter1 = New System.Windows.Forms.Splitter()
    Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
    Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
    Me.UiCheckBoxExpertMode = New Janus.Windows.EditControls.UICheckBox()
    Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
    Me.UiGroupBoxOperator = New Janus.Windows.EditControls.UIGroupBox()
    Me.CbCompare = New Janus.Windows.EditControls.UIComboBox()
    Me.UiGroupBoxValue = New Janus.Windows.EditControls.UIGroupBox()
    Me.ValueSelector1 = New DemandTools.ValueSelector()
    Me.UiGroupBoxControl = New Janus.Windows.EditControls.UIGroupBox()
    Me.UiButtonUpdateCondition = New Janus.Windows.EditControls.UIButton()
    Me.BtnAddCond = New Janus.Windows.EditControls.UIButton()
    Me.UiGroupBoxField = New Janus.Windows.EditControls.UIGroupBox()
    Me.fieldTreeWhere = New DemandTools.FieldTree()
    Me.__GBcurrentCondition = New Janus.Windows.EditControls.UIGroupBox()
    Me.GridEXConditions = New Janus.Windows.GridEX.GridEX()
    Me.Splitter2 = New System.Windows.Forms.Splitter()
    CType(Me.__GBaddCondition, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.__GBaddCondition.SuspendLayout()
    CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SplitContainer1.Panel1.SuspendLayout()
    Me.SplitContainer1.Panel2.SuspendLayout()
    Me.SplitContainer1.SuspendLayout()
    CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBox1.SuspendLayout()
    CType(Me.UiGroupBoxOperator, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBoxOperator.SuspendLayout()
    CType(Me.UiGroupBoxValue, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBoxValue.SuspendLayout()
    CType(Me.UiGroupBoxControl, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBoxControl.SuspendLayout()
    CType(Me.UiGroupBoxField, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UiGroupBoxField.SuspendLayout()
    CType(Me.__GBcurrentCondition, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.__GBcurrentCondition.SuspendLayout()
    CType(Me.GridEXConditions, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    '__GBaddCondition
    '
    Me.__GBaddCondition.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.__GBaddCondition.Controls.Add(Me.Splitter1)
    Me.__GBaddCondition.Controls.Add(Me.SplitContainer1)
    Me.__GBaddCondition.Controls.Add(Me.UiGroupBoxField)
    Me.__GBaddCondition.Dock = System.Windows.Forms.DockStyle.Fill
    Me.__GBaddCondition.Location = New System.Drawing.Point(0, 0)
    Me.__GBaddCondition.Name = "__GBaddCondition"
    Me.__GBaddCondition.Size = New System.Drawing.Size(712, 360)
    Me.__GBaddCondition.TabIndex = 0
    Me.__GBaddCondition.Text = "Add Conditions"
    Me.__GBaddCondition.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'Splitter1
    '
    Me.Splitter1.BackColor = System.Drawing.SystemColors.ControlDarkDark
    Me.Splitter1.Location = New System.Drawing.Point(273, 16)
    Me.Splitter1.Name = "Splitter1"
    Me.Splitter1.Size = New System.Drawing.Size(3, 341)
    Me.Splitter1.TabIndex = 7
    Me.Splitter1.TabStop = False
    '
    'SplitContainer1
    '
    Me.SplitContainer1.BackColor = System.Drawing.Color.DimGray
    Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SplitContainer1.Location = New System.Drawing.Point(273, 16)
    Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(2)
    Me.SplitContainer1.Name = "SplitContainer1"
    '
    'SplitContainer1.Panel1
    '
    Me.SplitContainer1.Panel1.Controls.Add(Me.UiGroupBox1)
    Me.SplitContainer1.Panel1.Controls.Add(Me.UiGroupBoxOperator)
    Me.SplitContainer1.Panel1MinSize = 140
    '
    'SplitContainer1.Panel2
    '
    Me.SplitContainer1.Panel2.Controls.Add(Me.UiGroupBoxValue)
    Me.SplitContainer1.Panel2.Controls.Add(Me.UiGroupBoxControl)
    Me.SplitContainer1.Panel2MinSize = 0
    Me.SplitContainer1.Size = New System.Drawing.Size(436, 341)
    Me.SplitContainer1.SplitterDistance = 186
    Me.SplitContainer1.SplitterWidth = 3
    Me.SplitContainer1.TabIndex = 8
    '
    'UiGroupBox1
    '
    Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBox1.Controls.Add(Me.UiCheckBoxExpertMode)
    Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
    Me.UiGroupBox1.Location = New System.Drawing.Point(0, 310)
    Me.UiGroupBox1.Name = "UiGroupBox1"
    Me.UiGroupBox1.Size = New System.Drawing.Size(186, 31)
    Me.UiGroupBox1.TabIndex = 14
    Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiCheckBoxExpertMode
    '
    Me.UiCheckBoxExpertMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.UiCheckBoxExpertMode.BackColor = System.Drawing.Color.Transparent
    Me.UiCheckBoxExpertMode.Location = New System.Drawing.Point(99, 3)
    Me.UiCheckBoxExpertMode.Name = "UiCheckBoxExpertMode"
    Me.UiCheckBoxExpertMode.Size = New System.Drawing.Size(83, 24)
    Me.UiCheckBoxExpertMode.TabIndex = 13
    Me.UiCheckBoxExpertMode.Text = "Expert Mode"
    Me.UiCheckBoxExpertMode.VisualStyleManager = Me.VisualStyleManagerMain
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
    'UiGroupBoxOperator
    '
    Me.UiGroupBoxOperator.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBoxOperator.Controls.Add(Me.CbCompare)
    Me.UiGroupBoxOperator.Dock = System.Windows.Forms.DockStyle.Fill
    Me.UiGroupBoxOperator.FrameStyle = Janus.Windows.EditControls.FrameStyle.VSeparator
    Me.UiGroupBoxOperator.Location = New System.Drawing.Point(0, 0)
    Me.UiGroupBoxOperator.MinimumSize = New System.Drawing.Size(98, 0)
    Me.UiGroupBoxOperator.Name = "UiGroupBoxOperator"
    Me.UiGroupBoxOperator.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.UiGroupBoxOperator.Size = New System.Drawing.Size(186, 341)
    Me.UiGroupBoxOperator.TabIndex = 4
    Me.UiGroupBoxOperator.Text = "Operator"
    Me.UiGroupBoxOperator.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'CbCompare
    '
    Me.CbCompare.ComboStyle = Janus.Windows.EditControls.ComboStyle.DropDownList
    Me.CbCompare.Dock = System.Windows.Forms.DockStyle.Top
    Me.CbCompare.Location = New System.Drawing.Point(5, 16)
    Me.CbCompare.MaxDropDownItems = 32
    Me.CbCompare.Name = "CbCompare"
    Me.CbCompare.Size = New System.Drawing.Size(176, 20)
    Me.CbCompare.TabIndex = 2
    Me.CbCompare.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiGroupBoxValue
    '
    Me.UiGroupBoxValue.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBoxValue.Controls.Add(Me.ValueSelector1)
    Me.UiGroupBoxValue.Dock = System.Windows.Forms.DockStyle.Fill
    Me.UiGroupBoxValue.FrameStyle = Janus.Windows.EditControls.FrameStyle.VSeparator
    Me.UiGroupBoxValue.Location = New System.Drawing.Point(0, 0)
    Me.UiGroupBoxValue.Name = "UiGroupBoxValue"
    Me.UiGroupBoxValue.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.UiGroupBoxValue.Size = New System.Drawing.Size(247, 310)
    Me.UiGroupBoxValue.TabIndex = 5
    Me.UiGroupBoxValue.Text = "Value"
    Me.UiGroupBoxValue.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'ValueSelector1
    '
    Me.ValueSelector1.BackColor = System.Drawing.Color.Transparent
    Me.ValueSelector1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ValueSelector1.Location = New System.Drawing.Point(5, 16)
    Me.ValueSelector1.Margin = New System.Windows.Forms.Padding(4)
    Me.ValueSelector1.Name = "ValueSelector1"
    Me.ValueSelector1.Size = New System.Drawing.Size(237, 291)
    Me.ValueSelector1.TabIndex = 0
    Me.ValueSelector1.vs_Object = Nothing
    Me.ValueSelector1.vs_ShowInactive = True
    Me.ValueSelector1.vs_splitCommaValues = True
    '
    'UiGroupBoxControl
    '
    Me.UiGroupBoxControl.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBoxControl.Controls.Add(Me.UiButtonUpdateCondition)
    Me.UiGroupBoxControl.Controls.Add(Me.BtnAddCond)
    Me.UiGroupBoxControl.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.UiGroupBoxControl.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
    Me.UiGroupBoxControl.Location = New System.Drawing.Point(0, 310)
    Me.UiGroupBoxControl.Name = "UiGroupBoxControl"
    Me.UiGroupBoxControl.Size = New System.Drawing.Size(247, 31)
    Me.UiGroupBoxControl.TabIndex = 6
    Me.UiGroupBoxControl.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiButtonUpdateCondition
    '
    Me.UiButtonUpdateCondition.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.UiButtonUpdateCondition.HighlightActiveButton = False
    Me.UiButtonUpdateCondition.Location = New System.Drawing.Point(49, 3)
    Me.UiButtonUpdateCondition.Name = "UiButtonUpdateCondition"
    Me.UiButtonUpdateCondition.Size = New System.Drawing.Size(101, 23)
    Me.UiButtonUpdateCondition.TabIndex = 12
    Me.UiButtonUpdateCondition.Text = "Update Condition"
    Me.UiButtonUpdateCondition.Visible = False
    Me.UiButtonUpdateCondition.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'BtnAddCond
    '
    Me.BtnAddCond.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.BtnAddCond.HighlightActiveButton = False
    Me.BtnAddCond.Location = New System.Drawing.Point(156, 3)
    Me.BtnAddCond.Name = "BtnAddCond"
    Me.BtnAddCond.Size = New System.Drawing.Size(88, 23)
    Me.BtnAddCond.TabIndex = 12
    Me.BtnAddCond.Text = "Add Condition"
    Me.BtnAddCond.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'UiGroupBoxField
    '
    Me.UiGroupBoxField.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.UiGroupBoxField.Controls.Add(Me.fieldTreeWhere)
    Me.UiGroupBoxField.Dock = System.Windows.Forms.DockStyle.Left
    Me.UiGroupBoxField.FrameStyle = Janus.Windows.EditControls.FrameStyle.VSeparator
    Me.UiGroupBoxField.Location = New System.Drawing.Point(3, 16)
    Me.UiGroupBoxField.Name = "UiGroupBoxField"
    Me.UiGroupBoxField.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
    Me.UiGroupBoxField.Size = New System.Drawing.Size(270, 341)
    Me.UiGroupBoxField.TabIndex = 3
    Me.UiGroupBoxField.Text = "Field"
    Me.UiGroupBoxField.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'fieldTreeWhere
    '
    Me.fieldTreeWhere.Dock = System.Windows.Forms.DockStyle.Fill
    Me.fieldTreeWhere.ExtraFields = Nothing
    Me.fieldTreeWhere.ft_Createable = False
    Me.fieldTreeWhere.ft_Filterable = False
    Me.fieldTreeWhere.ft_Nullable = False
    Me.fieldTreeWhere.ft_Object = Nothing
    Me.fieldTreeWhere.ft_ShowChecks = False
    Me.fieldTreeWhere.ft_Updateable = False
    Me.fieldTreeWhere.ft_UserSpecialFields = False
    Me.fieldTreeWhere.HideFields = Nothing
    Me.fieldTreeWhere.LimitString = ""
    Me.fieldTreeWhere.Location = New System.Drawing.Point(5, 16)
    Me.fieldTreeWhere.Name = "fieldTreeWhere"
    Me.fieldTreeWhere.ShowRelationships = True
    Me.fieldTreeWhere.Size = New System.Drawing.Size(260, 322)
    Me.fieldTreeWhere.TabIndex = 0
    Me.fieldTreeWhere.TopExtraField = Nothing
    '
    '__GBcurrentCondition
    '
    Me.__GBcurrentCondition.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
    Me.__GBcurrentCondition.Controls.Add(Me.GridEXConditions)
    Me.__GBcurrentCondition.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.__GBcurrentCondition.Location = New System.Drawing.Point(0, 362)
    Me.__GBcurrentCondition.Name = "__GBcurrentCondition"
    Me.__GBcurrentCondition.Size = New System.Drawing.Size(712, 109)
    Me.__GBcurrentCondition.TabIndex = 1
    Me.__GBcurrentCondition.Text = "Current Conditions"
    Me.__GBcurrentCondition.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'GridEXConditions
    '
    Me.GridEXConditions.Dock = System.Windows.Forms.DockStyle.Fill
    Me.GridEXConditions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.GridEXConditions.Location = New System.Drawing.Point(3, 16)
    Me.GridEXConditions.Name = "GridEXConditions"
    Me.GridEXConditions.OfficeCustomColor = System.Drawing.Color.GreenYellow
    Me.GridEXConditions.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
    Me.GridEXConditions.Size = New System.Drawing.Size(706, 90)
    Me.GridEXConditions.TabIndex = 0
    Me.GridEXConditions.UseCompatibleTextRendering = True
    Me.GridEXConditions.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2010
    Me.GridEXConditions.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.Office2003
    Me.GridEXConditions.VisualStyleManager = Me.VisualStyleManagerMain
    '
    'Splitter2
    '
    Me.Splitter2.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
    Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.Splitter2.Location = New System.Drawing.Point(0, 360)
    Me.Splitter2.Name = "Splitter2"
    Me.Splitter2.Size = New System.Drawing.Size(712, 2)
    Me.Splitter2.TabIndex = 2
    Me.Splitter2.TabStop = False
    '
    'WhereCond3
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
    Me.Controls.Add(Me.__GBaddCondition)
    Me.Controls.Add(Me.Splitter2)
    Me.Controls.Add(Me.__GBcurrentCondition)
    Me.Name = "WhereCond3"
    Me.Size = New System.Drawing.Size(712, 471)
    CType(Me.__GBaddCondition, System.ComponentModel.ISupportInitialize).EndInit()
    Me.__GBaddCondition.ResumeLayout(False)
    Me.SplitContainer1.Panel1.ResumeLayout(False)
    Me.SplitContainer1.Panel2.ResumeLayout(False)
    CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SplitContainer1.ResumeLayout(False)
    CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBox1.ResumeLayout(False)
    CType(Me.UiGroupBoxOperator, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBoxOperator.ResumeLayout(False)
    CType(Me.UiGroupBoxValue, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBoxValue.ResumeLayout(False)
    CType(Me.UiGroupBoxControl, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBoxControl.ResumeLayout(False)
    CType(Me.UiGroupBoxField, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UiGroupBoxField.ResumeLayout(False)
    CType(Me.__GBcurrentCondition, System.ComponentModel.ISupportInitialize).EndInit()
    Me.__GBcurrentCondition.ResumeLayout(False)
    CType(Me.GridEXConditions, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents __GBaddCondition As Janus.Windows.EditControls.UIGroupBox
  Friend WithEvents __GBcurrentCondition As Janus.Windows.EditControls.UIGroupBox
  Friend WithEvents GridEXConditions As Janus.Windows.GridEX.GridEX
  Friend WithEvents UiGroupBoxOperator As Janus.Windows.EditControls.UIGroupBox
  Friend WithEvents UiGroupBoxField As Janus.Windows.EditControls.UIGroupBox
  Friend WithEvents CbCompare As Janus.Windows.EditControls.UIComboBox
  Friend WithEvents UiGroupBoxControl As Janus.Windows.EditControls.UIGroupBox
  Friend WithEvents UiGroupBoxValue As Janus.Windows.EditControls.UIGroupBox
  Friend WithEvents BtnAddCond As Janus.Windows.EditControls.UIButton
  Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
  Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
	Friend WithEvents ValueSelector1 As DemandTools.ValueSelector
  Friend WithEvents UiCheckBoxExpertMode As Janus.Windows.EditControls.UICheckBox
  Friend WithEvents UiButtonUpdateCondition As Janus.Windows.EditControls.UIButton
  Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
  Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
  Friend WithEvents fieldTreeWhere As DemandTools.FieldTree
  Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetCond18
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
        Me.UiGroupBoxSetValue = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiTab1 = New Janus.Windows.UI.Tab.UITab()
        Me.UiTabPage1 = New Janus.Windows.UI.Tab.UITabPage()
        Me.ValueSelectorSetValue = New DemandTools.ValueSelector()
        Me.UiTabPage2 = New Janus.Windows.UI.Tab.UITabPage()
        Me.FieldTree2 = New DemandTools.FieldTree()
        Me.UiTabPage3 = New Janus.Windows.UI.Tab.UITabPage()
        Me.EditBoxFormula = New Janus.Windows.GridEX.EditControls.EditBox()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ButtonCheckFormula = New System.Windows.Forms.Button()
        Me.ButtonAddFunction = New System.Windows.Forms.Button()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.ButtonAddField = New System.Windows.Forms.Button()
        Me.ObjectCountHolder = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiButtonCountEditWhere = New Janus.Windows.EditControls.UIButton()
        Me.UiCheckBoxCountWhere = New Janus.Windows.EditControls.UICheckBox()
        Me.ComboBoxObjectCount = New System.Windows.Forms.ComboBox()
        Me.UiTabPage4 = New Janus.Windows.UI.Tab.UITabPage()
        Me.UiButtonSumEditWhere = New Janus.Windows.EditControls.UIButton()
        Me.UiCheckBoxSumWhere = New Janus.Windows.EditControls.UICheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxSumChildObject = New System.Windows.Forms.ComboBox()
        Me.ComboBoxSumField = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UiButtonAddValue = New Janus.Windows.EditControls.UIButton()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.UiGroupBoxField = New Janus.Windows.EditControls.UIGroupBox()
        Me.ComboBoxField = New System.Windows.Forms.ComboBox()
        Me.GridEXSetValue = New Janus.Windows.GridEX.GridEX()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.UiGroupBoxSetValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxSetValue.SuspendLayout()
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiTab1.SuspendLayout()
        Me.UiTabPage1.SuspendLayout()
        Me.UiTabPage2.SuspendLayout()
        Me.UiTabPage3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ObjectCountHolder.SuspendLayout()
        Me.UiTabPage4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.UiGroupBoxField, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxField.SuspendLayout()
        CType(Me.GridEXSetValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.UiGroupBoxSetValue)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Splitter1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.UiGroupBoxField)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GridEXSetValue)
        Me.SplitContainer1.Size = New System.Drawing.Size(618, 482)
        Me.SplitContainer1.SplitterDistance = 335
        Me.SplitContainer1.TabIndex = 0
        '
        'UiGroupBoxSetValue
        '
        Me.UiGroupBoxSetValue.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBoxSetValue.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxSetValue.Controls.Add(Me.UiTab1)
        Me.UiGroupBoxSetValue.Controls.Add(Me.Panel1)
        Me.UiGroupBoxSetValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxSetValue.Location = New System.Drawing.Point(229, 0)
        Me.UiGroupBoxSetValue.Name = "UiGroupBoxSetValue"
        Me.UiGroupBoxSetValue.Size = New System.Drawing.Size(389, 335)
        Me.UiGroupBoxSetValue.TabIndex = 2
        Me.UiGroupBoxSetValue.Text = "Set Value to"
        Me.UiGroupBoxSetValue.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTab1
        '
        Me.UiTab1.BackColor = System.Drawing.Color.Transparent
        Me.UiTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiTab1.Location = New System.Drawing.Point(3, 16)
        Me.UiTab1.Name = "UiTab1"
        Me.UiTab1.Size = New System.Drawing.Size(383, 285)
        Me.UiTab1.TabIndex = 0
        Me.UiTab1.TabPages.AddRange(New Janus.Windows.UI.Tab.UITabPage() {Me.UiTabPage1, Me.UiTabPage2, Me.UiTabPage3, Me.ObjectCountHolder, Me.UiTabPage4})
        Me.UiTab1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiTabPage1
        '
        Me.UiTabPage1.Controls.Add(Me.ValueSelectorSetValue)
        Me.UiTabPage1.Key = "value"
        Me.UiTabPage1.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage1.Name = "UiTabPage1"
        Me.UiTabPage1.Size = New System.Drawing.Size(381, 263)
        Me.UiTabPage1.TabStop = True
        Me.UiTabPage1.Tag = "value"
        Me.UiTabPage1.Text = "Value"
        '
        'ValueSelectorSetValue
        '
        Me.ValueSelectorSetValue.BackColor = System.Drawing.Color.Transparent
        Me.ValueSelectorSetValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ValueSelectorSetValue.Location = New System.Drawing.Point(0, 0)
        Me.ValueSelectorSetValue.Name = "ValueSelectorSetValue"
        Me.ValueSelectorSetValue.Size = New System.Drawing.Size(381, 263)
        Me.ValueSelectorSetValue.TabIndex = 0
        Me.ValueSelectorSetValue.vs_Object = Nothing
        Me.ValueSelectorSetValue.vs_ShowInactive = True
        Me.ValueSelectorSetValue.vs_splitCommaValues = False
        '
        'UiTabPage2
        '
        Me.UiTabPage2.Controls.Add(Me.FieldTree2)
        Me.UiTabPage2.Key = "field"
        Me.UiTabPage2.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage2.Name = "UiTabPage2"
        Me.UiTabPage2.Size = New System.Drawing.Size(381, 263)
        Me.UiTabPage2.TabStop = True
        Me.UiTabPage2.Tag = "field"
        Me.UiTabPage2.Text = "Field"
        '
        'FieldTree2
        '
        Me.FieldTree2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FieldTree2.ExtraFields = Nothing
        Me.FieldTree2.ft_Createable = False
        Me.FieldTree2.ft_Filterable = False
        Me.FieldTree2.ft_Nullable = False
        Me.FieldTree2.ft_Object = Nothing
        Me.FieldTree2.ft_ShowChecks = False
        Me.FieldTree2.ft_Updateable = False
        Me.FieldTree2.ft_UserSpecialFields = False
        Me.FieldTree2.HideFields = Nothing
        Me.FieldTree2.LimitString = ""
        Me.FieldTree2.Location = New System.Drawing.Point(0, 0)
        Me.FieldTree2.Name = "FieldTree2"
        Me.FieldTree2.ShowRelationships = True
        Me.FieldTree2.Size = New System.Drawing.Size(381, 263)
        Me.FieldTree2.TabIndex = 0
        Me.FieldTree2.TopExtraField = Nothing
        '
        'UiTabPage3
        '
        Me.UiTabPage3.Controls.Add(Me.EditBoxFormula)
        Me.UiTabPage3.Controls.Add(Me.Panel2)
        Me.UiTabPage3.Key = "formula"
        Me.UiTabPage3.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage3.Name = "UiTabPage3"
        Me.UiTabPage3.Size = New System.Drawing.Size(381, 263)
        Me.UiTabPage3.TabStop = True
        Me.UiTabPage3.Tag = "formula"
        Me.UiTabPage3.Text = "Formula"
        '
        'EditBoxFormula
        '
        Me.EditBoxFormula.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EditBoxFormula.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditBoxFormula.Location = New System.Drawing.Point(0, 0)
        Me.EditBoxFormula.Multiline = True
        Me.EditBoxFormula.Name = "EditBoxFormula"
        Me.EditBoxFormula.Size = New System.Drawing.Size(381, 237)
        Me.EditBoxFormula.TabIndex = 0
        Me.EditBoxFormula.VisualStyleManager = Me.VisualStyleManagerMain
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
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.ButtonCheckFormula)
        Me.Panel2.Controls.Add(Me.ButtonAddFunction)
        Me.Panel2.Controls.Add(Me.ButtonClear)
        Me.Panel2.Controls.Add(Me.ButtonAddField)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 237)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(381, 26)
        Me.Panel2.TabIndex = 1
        '
        'ButtonCheckFormula
        '
        Me.ButtonCheckFormula.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCheckFormula.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCheckFormula.Location = New System.Drawing.Point(296, 3)
        Me.ButtonCheckFormula.Name = "ButtonCheckFormula"
        Me.ButtonCheckFormula.Size = New System.Drawing.Size(82, 20)
        Me.ButtonCheckFormula.TabIndex = 1
        Me.ButtonCheckFormula.Text = "Check Formula"
        Me.ButtonCheckFormula.UseVisualStyleBackColor = True
        '
        'ButtonAddFunction
        '
        Me.ButtonAddFunction.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAddFunction.Location = New System.Drawing.Point(77, 3)
        Me.ButtonAddFunction.Name = "ButtonAddFunction"
        Me.ButtonAddFunction.Size = New System.Drawing.Size(75, 20)
        Me.ButtonAddFunction.TabIndex = 1
        Me.ButtonAddFunction.Text = "Insert Function"
        Me.ButtonAddFunction.UseVisualStyleBackColor = True
        '
        'ButtonClear
        '
        Me.ButtonClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonClear.Location = New System.Drawing.Point(233, 3)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(57, 20)
        Me.ButtonClear.TabIndex = 0
        Me.ButtonClear.Text = "Clear"
        Me.ButtonClear.UseVisualStyleBackColor = True
        '
        'ButtonAddField
        '
        Me.ButtonAddField.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAddField.Location = New System.Drawing.Point(3, 3)
        Me.ButtonAddField.Name = "ButtonAddField"
        Me.ButtonAddField.Size = New System.Drawing.Size(68, 20)
        Me.ButtonAddField.TabIndex = 0
        Me.ButtonAddField.Text = "Insert Field"
        Me.ButtonAddField.UseVisualStyleBackColor = True
        '
        'ObjectCountHolder
        '
        Me.ObjectCountHolder.Controls.Add(Me.UiButtonCountEditWhere)
        Me.ObjectCountHolder.Controls.Add(Me.UiCheckBoxCountWhere)
        Me.ObjectCountHolder.Controls.Add(Me.ComboBoxObjectCount)
        Me.ObjectCountHolder.Location = New System.Drawing.Point(1, 21)
        Me.ObjectCountHolder.Name = "ObjectCountHolder"
        Me.ObjectCountHolder.Size = New System.Drawing.Size(381, 263)
        Me.ObjectCountHolder.TabStop = True
        Me.ObjectCountHolder.Text = "Object Count"
        '
        'UiButtonCountEditWhere
        '
        Me.UiButtonCountEditWhere.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCountEditWhere.Enabled = False
        Me.UiButtonCountEditWhere.HighlightActiveButton = False
        Me.UiButtonCountEditWhere.Location = New System.Drawing.Point(250, 27)
        Me.UiButtonCountEditWhere.Name = "UiButtonCountEditWhere"
        Me.UiButtonCountEditWhere.Size = New System.Drawing.Size(129, 23)
        Me.UiButtonCountEditWhere.TabIndex = 6
        Me.UiButtonCountEditWhere.Text = "Edit Where Condition"
        Me.UiButtonCountEditWhere.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxCountWhere
        '
        Me.UiCheckBoxCountWhere.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiCheckBoxCountWhere.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxCountWhere.Location = New System.Drawing.Point(85, 27)
        Me.UiCheckBoxCountWhere.Name = "UiCheckBoxCountWhere"
        Me.UiCheckBoxCountWhere.Size = New System.Drawing.Size(148, 23)
        Me.UiCheckBoxCountWhere.TabIndex = 5
        Me.UiCheckBoxCountWhere.Text = "Limit by where condition"
        Me.UiCheckBoxCountWhere.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ComboBoxObjectCount
        '
        Me.ComboBoxObjectCount.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBoxObjectCount.FormattingEnabled = True
        Me.ComboBoxObjectCount.Location = New System.Drawing.Point(0, 0)
        Me.ComboBoxObjectCount.Name = "ComboBoxObjectCount"
        Me.ComboBoxObjectCount.Size = New System.Drawing.Size(381, 21)
        Me.ComboBoxObjectCount.TabIndex = 0
        '
        'UiTabPage4
        '
        Me.UiTabPage4.Controls.Add(Me.UiButtonSumEditWhere)
        Me.UiTabPage4.Controls.Add(Me.UiCheckBoxSumWhere)
        Me.UiTabPage4.Controls.Add(Me.Label1)
        Me.UiTabPage4.Controls.Add(Me.Label2)
        Me.UiTabPage4.Controls.Add(Me.ComboBoxSumChildObject)
        Me.UiTabPage4.Controls.Add(Me.ComboBoxSumField)
        Me.UiTabPage4.Location = New System.Drawing.Point(1, 21)
        Me.UiTabPage4.Name = "UiTabPage4"
        Me.UiTabPage4.Size = New System.Drawing.Size(381, 263)
        Me.UiTabPage4.TabStop = True
        Me.UiTabPage4.Text = "Field Sum"
        '
        'UiButtonSumEditWhere
        '
        Me.UiButtonSumEditWhere.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSumEditWhere.Enabled = False
        Me.UiButtonSumEditWhere.HighlightActiveButton = False
        Me.UiButtonSumEditWhere.Location = New System.Drawing.Point(249, 62)
        Me.UiButtonSumEditWhere.Name = "UiButtonSumEditWhere"
        Me.UiButtonSumEditWhere.Size = New System.Drawing.Size(129, 23)
        Me.UiButtonSumEditWhere.TabIndex = 4
        Me.UiButtonSumEditWhere.Text = "Edit Where Condition"
        Me.UiButtonSumEditWhere.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxSumWhere
        '
        Me.UiCheckBoxSumWhere.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiCheckBoxSumWhere.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxSumWhere.Location = New System.Drawing.Point(84, 62)
        Me.UiCheckBoxSumWhere.Name = "UiCheckBoxSumWhere"
        Me.UiCheckBoxSumWhere.Size = New System.Drawing.Size(148, 23)
        Me.UiCheckBoxSumWhere.TabIndex = 3
        Me.UiCheckBoxSumWhere.Text = "Limit by where condition"
        Me.UiCheckBoxSumWhere.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(3, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 18)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Child Table:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(3, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Field to Sum:"
        '
        'ComboBoxSumChildObject
        '
        Me.ComboBoxSumChildObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxSumChildObject.FormattingEnabled = True
        Me.ComboBoxSumChildObject.Location = New System.Drawing.Point(84, 8)
        Me.ComboBoxSumChildObject.Name = "ComboBoxSumChildObject"
        Me.ComboBoxSumChildObject.Size = New System.Drawing.Size(294, 21)
        Me.ComboBoxSumChildObject.TabIndex = 1
        '
        'ComboBoxSumField
        '
        Me.ComboBoxSumField.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxSumField.FormattingEnabled = True
        Me.ComboBoxSumField.Location = New System.Drawing.Point(84, 35)
        Me.ComboBoxSumField.Name = "ComboBoxSumField"
        Me.ComboBoxSumField.Size = New System.Drawing.Size(294, 21)
        Me.ComboBoxSumField.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.UiButtonAddValue)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 301)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(383, 31)
        Me.Panel1.TabIndex = 1
        '
        'UiButtonAddValue
        '
        Me.UiButtonAddValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonAddValue.Location = New System.Drawing.Point(214, 3)
        Me.UiButtonAddValue.Name = "UiButtonAddValue"
        Me.UiButtonAddValue.Size = New System.Drawing.Size(166, 23)
        Me.UiButtonAddValue.TabIndex = 0
        Me.UiButtonAddValue.Text = "Add to Set Conditions"
        Me.UiButtonAddValue.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.SkyBlue
        Me.Splitter1.Location = New System.Drawing.Point(226, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 335)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'UiGroupBoxField
        '
        Me.UiGroupBoxField.BackColor = System.Drawing.SystemColors.Control
        Me.UiGroupBoxField.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxField.Controls.Add(Me.ComboBoxField)
        Me.UiGroupBoxField.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBoxField.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxField.Name = "UiGroupBoxField"
        Me.UiGroupBoxField.Size = New System.Drawing.Size(226, 335)
        Me.UiGroupBoxField.TabIndex = 1
        Me.UiGroupBoxField.Text = "Field to Update"
        Me.UiGroupBoxField.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ComboBoxField
        '
        Me.ComboBoxField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxField.FormattingEnabled = True
        Me.ComboBoxField.Location = New System.Drawing.Point(6, 16)
        Me.ComboBoxField.Name = "ComboBoxField"
        Me.ComboBoxField.Size = New System.Drawing.Size(214, 21)
        Me.ComboBoxField.TabIndex = 0
        '
        'GridEXSetValue
        '
        Me.GridEXSetValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXSetValue.Location = New System.Drawing.Point(0, 0)
        Me.GridEXSetValue.Name = "GridEXSetValue"
        Me.GridEXSetValue.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXSetValue.Size = New System.Drawing.Size(618, 143)
        Me.GridEXSetValue.TabIndex = 0
        Me.GridEXSetValue.UseCompatibleTextRendering = True
        Me.GridEXSetValue.VisualStyle = CType(6, Janus.Windows.GridEX.VisualStyle)
        Me.GridEXSetValue.VisualStyleAreas.ScrollBarsStyle = CType(1, Janus.Windows.GridEX.VisualStyle)
        Me.GridEXSetValue.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'SetCond18
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "SetCond18"
        Me.Size = New System.Drawing.Size(618, 482)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.UiGroupBoxSetValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxSetValue.ResumeLayout(False)
        CType(Me.UiTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiTab1.ResumeLayout(False)
        Me.UiTabPage1.ResumeLayout(False)
        Me.UiTabPage2.ResumeLayout(False)
        Me.UiTabPage3.ResumeLayout(False)
        Me.UiTabPage3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ObjectCountHolder.ResumeLayout(False)
        Me.UiTabPage4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.UiGroupBoxField, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxField.ResumeLayout(False)
        CType(Me.GridEXSetValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents UiGroupBoxField As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxSetValue As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents UiTab1 As Janus.Windows.UI.Tab.UITab
    Friend WithEvents UiTabPage1 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents UiTabPage2 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents UiTabPage3 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UiButtonAddValue As Janus.Windows.EditControls.UIButton
    Friend WithEvents ValueSelectorSetValue As ValueSelector
    Friend WithEvents FieldTree2 As DemandTools.FieldTree
    Friend WithEvents EditBoxFormula As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents GridEXSetValue As Janus.Windows.GridEX.GridEX
    Friend WithEvents ComboBoxField As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ButtonAddField As System.Windows.Forms.Button
    Friend WithEvents ButtonClear As System.Windows.Forms.Button
    Friend WithEvents ObjectCountHolder As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents ComboBoxObjectCount As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonCheckFormula As System.Windows.Forms.Button
    Friend WithEvents ButtonAddFunction As System.Windows.Forms.Button
    Friend WithEvents UiTabPage4 As Janus.Windows.UI.Tab.UITabPage
    Friend WithEvents ComboBoxSumField As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSumChildObject As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UiButtonSumEditWhere As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiCheckBoxSumWhere As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiButtonCountEditWhere As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiCheckBoxCountWhere As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MassEffectSetConstant
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Dim TreeViewFormatStyle1 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape1 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MassEffectSetConstant))
        Me.DtValue = New System.Windows.Forms.DateTimePicker()
        Me.TbValue = New System.Windows.Forms.TextBox()
        Me.ComboMenu = New System.Windows.Forms.ContextMenu()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonFilterData = New Janus.Windows.EditControls.UIButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonAddConstant = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonLoadDate = New Janus.Windows.EditControls.UIButton()
        Me.officeFormAdornerDT = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.checkListBoxDT_Value = New DemandTools.CheckListBoxDT_Tree()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.checkListBoxDT_Value, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DtValue
        '
        Me.DtValue.CustomFormat = "MMM dd yyyy  hh:mm"
        Me.DtValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DtValue.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtValue.Location = New System.Drawing.Point(0, 0)
        Me.DtValue.Name = "DtValue"
        Me.DtValue.Size = New System.Drawing.Size(307, 20)
        Me.DtValue.TabIndex = 9
        Me.DtValue.Visible = False
        '
        'TbValue
        '
        Me.TbValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TbValue.Location = New System.Drawing.Point(0, 0)
        Me.TbValue.Name = "TbValue"
        Me.TbValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TbValue.Size = New System.Drawing.Size(307, 20)
        Me.TbValue.TabIndex = 8
        Me.TbValue.Visible = False
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ExplorerBarBackground
        Me.UiGroupBox1.Controls.Add(Me.UiButtonFilterData)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonAddConstant)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonLoadDate)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 74)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(307, 32)
        Me.UiGroupBox1.TabIndex = 12
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonFilterData
        '
        Me.UiButtonFilterData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonFilterData.HighlightActiveButton = False
        Me.UiButtonFilterData.Location = New System.Drawing.Point(66, 6)
        Me.UiButtonFilterData.Name = "UiButtonFilterData"
        Me.UiButtonFilterData.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonFilterData.TabIndex = 1
        Me.UiButtonFilterData.Text = "Filter Data"
        Me.UiButtonFilterData.Visible = False
        Me.UiButtonFilterData.VisualStyleManager = Me.VisualStyleManagerMain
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
        'UiButtonCancel
        '
        Me.UiButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonCancel.HighlightActiveButton = False
        Me.UiButtonCancel.Location = New System.Drawing.Point(239, 6)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(62, 23)
        Me.UiButtonCancel.TabIndex = 0
        Me.UiButtonCancel.Text = "Cancel"
        Me.UiButtonCancel.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonAddConstant
        '
        Me.UiButtonAddConstant.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonAddConstant.HighlightActiveButton = False
        Me.UiButtonAddConstant.Location = New System.Drawing.Point(147, 6)
        Me.UiButtonAddConstant.Name = "UiButtonAddConstant"
        Me.UiButtonAddConstant.Size = New System.Drawing.Size(86, 23)
        Me.UiButtonAddConstant.TabIndex = 0
        Me.UiButtonAddConstant.Text = "Add Constant"
        Me.UiButtonAddConstant.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonLoadDate
        '
        Me.UiButtonLoadDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonLoadDate.HighlightActiveButton = False
        Me.UiButtonLoadDate.Location = New System.Drawing.Point(66, 6)
        Me.UiButtonLoadDate.Name = "UiButtonLoadDate"
        Me.UiButtonLoadDate.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonLoadDate.TabIndex = 0
        Me.UiButtonLoadDate.Text = "Load Date"
        Me.UiButtonLoadDate.Visible = False
        Me.UiButtonLoadDate.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'officeFormAdornerDT
        '
        Me.officeFormAdornerDT.Form = Me
        Me.officeFormAdornerDT.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2010
        '
        'checkListBoxDT_Value
        '
        Me.checkListBoxDT_Value.AllowSelectionCheck = True
        Me.checkListBoxDT_Value.CheckBoxes = True
        '
        '
        '
        Me.checkListBoxDT_Value.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.checkListBoxDT_Value.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.checkListBoxDT_Value.ContentPanel.Name = ""
        Me.checkListBoxDT_Value.ContentPanel.Size = New System.Drawing.Size(303, 70)
        Me.checkListBoxDT_Value.ContentPanel.TabIndex = 3
        Me.checkListBoxDT_Value.ContentPanel.TabStop = False
        Me.checkListBoxDT_Value.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkListBoxDT_Value.Dock = System.Windows.Forms.DockStyle.Fill
        BorderCornerShape1.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Squared
        BorderCornerShape1.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Squared
        BorderCornerShape1.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Squared
        BorderCornerShape1.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Squared
        TreeViewFormatStyle1.BorderCornerShape = BorderCornerShape1
        Me.checkListBoxDT_Value.FormatStyle = TreeViewFormatStyle1
        Me.checkListBoxDT_Value.Location = New System.Drawing.Point(0, 0)
        Me.checkListBoxDT_Value.Name = "checkListBoxDT_Value"
        Me.checkListBoxDT_Value.ScrollBarUseTheme = True
        Me.checkListBoxDT_Value.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.Custom
        Me.checkListBoxDT_Value.Size = New System.Drawing.Size(307, 74)
        Me.checkListBoxDT_Value.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.checkListBoxDT_Value.TabIndex = 13
        '
        'MassEffectSetConstant
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(307, 106)
        Me.Controls.Add(Me.checkListBoxDT_Value)
        Me.Controls.Add(Me.TbValue)
        Me.Controls.Add(Me.DtValue)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MassEffectSetConstant"
        Me.Text = "Set Constant Value"
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.officeFormAdornerDT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.checkListBoxDT_Value, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DtValue As System.Windows.Forms.DateTimePicker
    Friend WithEvents TbValue As System.Windows.Forms.TextBox
    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonAddConstant As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonLoadDate As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonFilterData As Janus.Windows.EditControls.UIButton
    Friend WithEvents officeFormAdornerDT As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents checkListBoxDT_Value As DemandTools.CheckListBoxDT_Tree
    Friend WithEvents ComboMenu As System.Windows.Forms.ContextMenu
End Class

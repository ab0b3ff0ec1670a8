<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dummy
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
        Me.components = New System.ComponentModel.Container
        Dim CheckedComboBox1_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dummy))
        Dim MultiColumnCombo1_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout
        Me.buttonBar1 = New Janus.Windows.ButtonBar.ButtonBar
        Me.calendarCombo1 = New Janus.Windows.CalendarCombo.CalendarCombo
        Me.janusSuperTip1 = New Janus.Windows.Common.JanusSuperTip(Me.components)
        Me.visualStyleManager1 = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.uIButton1 = New Janus.Windows.EditControls.UIButton
        Me.uICheckBox1 = New Janus.Windows.EditControls.UICheckBox
        Me.uIColorButton1 = New Janus.Windows.EditControls.UIColorButton
        Me.uIColorPicker1 = New Janus.Windows.EditControls.UIColorPicker
        Me.uIComboBox1 = New Janus.Windows.EditControls.UIComboBox
        Me.uIFontPicker1 = New Janus.Windows.EditControls.UIFontPicker
        Me.uIGroupBox1 = New Janus.Windows.EditControls.UIGroupBox
        Me.uIProgressBar1 = New Janus.Windows.EditControls.UIProgressBar
        Me.uIRadioButton1 = New Janus.Windows.EditControls.UIRadioButton
        Me.uITrackBar1 = New Janus.Windows.EditControls.UITrackBar
        Me.explorerBar1 = New Janus.Windows.ExplorerBar.ExplorerBar
        Me.filterEditor1 = New Janus.Windows.FilterEditor.FilterEditor
        Me.gridEX1 = New Janus.Windows.GridEX.GridEX
        Me.gridEXFieldChooserControl1 = New Janus.Windows.GridEX.GridEXFieldChooserControl
        Me.gridEXPrintDocument1 = New Janus.Windows.GridEX.GridEXPrintDocument
        Me.checkedComboBox1 = New Janus.Windows.GridEX.EditControls.CheckedComboBox
        Me.editBox1 = New Janus.Windows.GridEX.EditControls.EditBox
        Me.editBox2 = New Janus.Windows.GridEX.EditControls.EditBox
        Me.integerUpDown1 = New Janus.Windows.GridEX.EditControls.IntegerUpDown
        Me.maskedEditBox1 = New Janus.Windows.GridEX.EditControls.MaskedEditBox
        Me.multiColumnCombo1 = New Janus.Windows.GridEX.EditControls.MultiColumnCombo
        Me.numericEditBox1 = New Janus.Windows.GridEX.EditControls.NumericEditBox
        Me.numericEditBox2 = New Janus.Windows.GridEX.EditControls.NumericEditBox
        Me.valueListUpDown1 = New Janus.Windows.GridEX.EditControls.ValueListUpDown
        Me.gridEXExporter1 = New Janus.Windows.GridEX.Export.GridEXExporter(Me.components)
        Me.officeFormAdorner1 = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.Ribbon1 = New Janus.Windows.Ribbon.Ribbon
        Me.ribbonTab1 = New Janus.Windows.Ribbon.RibbonTab
        Me.ribbonContextMenu1 = New Janus.Windows.Ribbon.RibbonContextMenu(Me.components)
        Me.ribbonStatusBar1 = New Janus.Windows.Ribbon.RibbonStatusBar
        Me.calendar1 = New Janus.Windows.Schedule.Calendar
        Me.schedule1 = New Janus.Windows.Schedule.Schedule
        Me.schedule2 = New Janus.Windows.Schedule.Schedule
        Me.UiCommandManager1 = New Janus.Windows.UI.CommandBars.UICommandManager(Me.components)
        Me.uIRBottomRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.LeftRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.RightRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.TopRebar1 = New Janus.Windows.UI.CommandBars.UIRebar
        Me.uIPager1 = New Janus.Windows.UI.Dock.UIPager
        Me.uIPanelManager1 = New Janus.Windows.UI.Dock.UIPanelManager(Me.components)
        Me.uIStatusBar1 = New Janus.Windows.UI.StatusBar.UIStatusBar
        Me.uITab1 = New Janus.Windows.UI.Tab.UITab
        Me.timeLine1 = New Janus.Windows.TimeLine.TimeLine
        CType(Me.buttonBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uIGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.explorerBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.multiColumnCombo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.officeFormAdorner1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.calendar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.schedule1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.schedule2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uIRBottomRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uIPanelManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uITab1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.timeLine1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'buttonBar1
        '
        Me.buttonBar1.Location = New System.Drawing.Point(352, 385)
        Me.buttonBar1.Name = "buttonBar1"
        Me.buttonBar1.Size = New System.Drawing.Size(75, 23)
        Me.buttonBar1.TabIndex = 0
        Me.buttonBar1.Text = "ButtonBar1"
        '
        'calendarCombo1
        '
        Me.calendarCombo1.Location = New System.Drawing.Point(465, 513)
        Me.calendarCombo1.Name = "calendarCombo1"
        Me.calendarCombo1.Size = New System.Drawing.Size(200, 20)
        Me.calendarCombo1.TabIndex = 1
        '
        'janusSuperTip1
        '
        Me.janusSuperTip1.AutoPopDelay = 2000
        Me.janusSuperTip1.ImageList = Nothing
        '
        'uIButton1
        '
        Me.uIButton1.Location = New System.Drawing.Point(184, 577)
        Me.uIButton1.Name = "uIButton1"
        Me.uIButton1.Size = New System.Drawing.Size(75, 23)
        Me.uIButton1.TabIndex = 2
        Me.uIButton1.Text = "UiButton1"
        '
        'uICheckBox1
        '
        Me.uICheckBox1.Location = New System.Drawing.Point(331, 650)
        Me.uICheckBox1.Name = "uICheckBox1"
        Me.uICheckBox1.Size = New System.Drawing.Size(104, 23)
        Me.uICheckBox1.TabIndex = 3
        Me.uICheckBox1.Text = "UiCheckBox1"
        '
        'uIColorButton1
        '
        '
        'uIColorButton1.ColorPicker
        '
        Me.uIColorButton1.ColorPicker.BorderStyle = Janus.Windows.UI.BorderStyle.None
        Me.uIColorButton1.ColorPicker.Location = New System.Drawing.Point(0, 0)
        Me.uIColorButton1.ColorPicker.Name = ""
        Me.uIColorButton1.ColorPicker.Size = New System.Drawing.Size(100, 100)
        Me.uIColorButton1.ColorPicker.TabIndex = 0
        Me.uIColorButton1.Location = New System.Drawing.Point(352, 726)
        Me.uIColorButton1.Name = "uIColorButton1"
        Me.uIColorButton1.Size = New System.Drawing.Size(75, 23)
        Me.uIColorButton1.TabIndex = 4
        Me.uIColorButton1.Text = "UiColorButton1"
        '
        'uIColorPicker1
        '
        Me.uIColorPicker1.Location = New System.Drawing.Point(227, 648)
        Me.uIColorPicker1.Name = "uIColorPicker1"
        Me.uIColorPicker1.Size = New System.Drawing.Size(152, 149)
        Me.uIColorPicker1.TabIndex = 5
        Me.uIColorPicker1.Text = "UiColorPicker1"
        '
        'uIComboBox1
        '
        Me.uIComboBox1.Location = New System.Drawing.Point(607, 812)
        Me.uIComboBox1.Name = "uIComboBox1"
        Me.uIComboBox1.Size = New System.Drawing.Size(103, 20)
        Me.uIComboBox1.TabIndex = 6
        Me.uIComboBox1.Text = "UiComboBox1"
        '
        'uIFontPicker1
        '
        Me.uIFontPicker1.Location = New System.Drawing.Point(144, 750)
        Me.uIFontPicker1.Name = "uIFontPicker1"
        Me.uIFontPicker1.Size = New System.Drawing.Size(103, 22)
        Me.uIFontPicker1.TabIndex = 7
        '
        'uIGroupBox1
        '
        Me.uIGroupBox1.Location = New System.Drawing.Point(289, 851)
        Me.uIGroupBox1.Name = "uIGroupBox1"
        Me.uIGroupBox1.Size = New System.Drawing.Size(200, 100)
        Me.uIGroupBox1.TabIndex = 8
        Me.uIGroupBox1.Text = "UiGroupBox1"
        '
        'uIProgressBar1
        '
        Me.uIProgressBar1.Location = New System.Drawing.Point(788, 681)
        Me.uIProgressBar1.Name = "uIProgressBar1"
        Me.uIProgressBar1.Size = New System.Drawing.Size(75, 23)
        Me.uIProgressBar1.TabIndex = 9
        '
        'uIRadioButton1
        '
        Me.uIRadioButton1.Location = New System.Drawing.Point(184, 812)
        Me.uIRadioButton1.Name = "uIRadioButton1"
        Me.uIRadioButton1.Size = New System.Drawing.Size(104, 23)
        Me.uIRadioButton1.TabIndex = 10
        Me.uIRadioButton1.Text = "UiRadioButton1"
        '
        'uITrackBar1
        '
        Me.uITrackBar1.Location = New System.Drawing.Point(215, 418)
        Me.uITrackBar1.Name = "uITrackBar1"
        Me.uITrackBar1.Size = New System.Drawing.Size(75, 23)
        Me.uITrackBar1.TabIndex = 11
        '
        'explorerBar1
        '
        Me.explorerBar1.Location = New System.Drawing.Point(563, 748)
        Me.explorerBar1.Name = "explorerBar1"
        Me.explorerBar1.Size = New System.Drawing.Size(75, 23)
        Me.explorerBar1.TabIndex = 12
        '
        'filterEditor1
        '
        Me.filterEditor1.BackColor = System.Drawing.Color.Transparent
        Me.filterEditor1.InnerAreaStyle = CType(1, Janus.Windows.UI.Dock.PanelInnerAreaStyle)
        Me.filterEditor1.Location = New System.Drawing.Point(495, 469)
        Me.filterEditor1.MinSize = New System.Drawing.Size(0, 0)
        Me.filterEditor1.Name = "filterEditor1"
        Me.filterEditor1.ScrollMode = CType(2, Janus.Windows.UI.Dock.ScrollMode)
        Me.filterEditor1.ScrollStep = 15
        Me.filterEditor1.Size = New System.Drawing.Size(200, 100)
        '
        'gridEX1
        '
        Me.gridEX1.Location = New System.Drawing.Point(549, 778)
        Me.gridEX1.Name = "gridEX1"
        Me.gridEX1.Size = New System.Drawing.Size(400, 376)
        Me.gridEX1.TabIndex = 14
        '
        'gridEXFieldChooserControl1
        '
        Me.gridEXFieldChooserControl1.Location = New System.Drawing.Point(589, 440)
        Me.gridEXFieldChooserControl1.Name = "gridEXFieldChooserControl1"
        Me.gridEXFieldChooserControl1.Size = New System.Drawing.Size(75, 23)
        Me.gridEXFieldChooserControl1.TabIndex = 15
        Me.gridEXFieldChooserControl1.Text = "GridEXFieldChooserControl1"
        '
        'checkedComboBox1
        '
        CheckedComboBox1_DesignTimeLayout.LayoutString = resources.GetString("checkedComboBox1_DesignTimeLayout.LayoutString")
        Me.checkedComboBox1.DesignTimeLayout = CheckedComboBox1_DesignTimeLayout
        Me.checkedComboBox1.Location = New System.Drawing.Point(352, 440)
        Me.checkedComboBox1.Name = "checkedComboBox1"
        Me.checkedComboBox1.SaveSettings = False
        Me.checkedComboBox1.Size = New System.Drawing.Size(100, 20)
        Me.checkedComboBox1.TabIndex = 16
        Me.checkedComboBox1.ValuesDataMember = Nothing
        '
        'editBox1
        '
        Me.editBox1.Location = New System.Drawing.Point(635, 576)
        Me.editBox1.Name = "editBox1"
        Me.editBox1.Size = New System.Drawing.Size(100, 20)
        Me.editBox1.TabIndex = 17
        '
        'editBox2
        '
        Me.editBox2.Location = New System.Drawing.Point(465, 512)
        Me.editBox2.Name = "editBox2"
        Me.editBox2.Size = New System.Drawing.Size(100, 20)
        Me.editBox2.TabIndex = 18
        '
        'integerUpDown1
        '
        Me.integerUpDown1.Location = New System.Drawing.Point(762, 469)
        Me.integerUpDown1.Name = "integerUpDown1"
        Me.integerUpDown1.Size = New System.Drawing.Size(100, 20)
        Me.integerUpDown1.TabIndex = 19
        '
        'maskedEditBox1
        '
        Me.maskedEditBox1.Location = New System.Drawing.Point(172, 304)
        Me.maskedEditBox1.Name = "maskedEditBox1"
        Me.maskedEditBox1.Size = New System.Drawing.Size(100, 20)
        Me.maskedEditBox1.TabIndex = 20
        '
        'multiColumnCombo1
        '
        MultiColumnCombo1_DesignTimeLayout.LayoutString = resources.GetString("multiColumnCombo1_DesignTimeLayout.LayoutString")
        Me.multiColumnCombo1.DesignTimeLayout = MultiColumnCombo1_DesignTimeLayout
        Me.multiColumnCombo1.Location = New System.Drawing.Point(131, 864)
        Me.multiColumnCombo1.Name = "multiColumnCombo1"
        Me.multiColumnCombo1.SelectedIndex = -1
        Me.multiColumnCombo1.SelectedItem = Nothing
        Me.multiColumnCombo1.Size = New System.Drawing.Size(100, 20)
        Me.multiColumnCombo1.TabIndex = 21
        '
        'numericEditBox1
        '
        Me.numericEditBox1.Location = New System.Drawing.Point(83, 440)
        Me.numericEditBox1.Name = "numericEditBox1"
        Me.numericEditBox1.Size = New System.Drawing.Size(100, 20)
        Me.numericEditBox1.TabIndex = 22
        Me.numericEditBox1.Text = "0.00"
        Me.numericEditBox1.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numericEditBox2
        '
        Me.numericEditBox2.Location = New System.Drawing.Point(92, 778)
        Me.numericEditBox2.Name = "numericEditBox2"
        Me.numericEditBox2.Size = New System.Drawing.Size(100, 20)
        Me.numericEditBox2.TabIndex = 23
        Me.numericEditBox2.Text = "0.00"
        Me.numericEditBox2.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'valueListUpDown1
        '
        Me.valueListUpDown1.Location = New System.Drawing.Point(184, 949)
        Me.valueListUpDown1.Name = "valueListUpDown1"
        Me.valueListUpDown1.Size = New System.Drawing.Size(100, 20)
        Me.valueListUpDown1.TabIndex = 24
        '
        'officeFormAdorner1
        '
        Me.officeFormAdorner1.Form = Me
        '
        'Ribbon1
        '
        Me.Ribbon1.BackstageMenuData = "<?xml version=""1.0"" encoding=""utf-8""?><BackstageMenu><ImageKey /><Key /><Text>Fi" & _
            "le</Text></BackstageMenu>"
        Me.Ribbon1.HelpButton.Image = CType(resources.GetObject("Ribbon1.HelpButton.Image"), System.Drawing.Image)
        Me.Ribbon1.HelpButton.Key = "HelpButton"
        Me.Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon1.Name = "Ribbon1"
        Me.Ribbon1.Size = New System.Drawing.Size(1291, 146)
        Me.Ribbon1.SuperTipComponent.AutoPopDelay = 2000
        Me.Ribbon1.SuperTipComponent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ribbon1.SuperTipComponent.ImageList = Nothing
        Me.Ribbon1.TabIndex = 25
        Me.Ribbon1.Tabs.AddRange(New Janus.Windows.Ribbon.RibbonTab() {Me.ribbonTab1})
        Me.Ribbon1.Text = ""
        '
        'ribbonTab1
        '
        Me.ribbonTab1.Key = "RibbonTab1"
        Me.ribbonTab1.Name = "ribbonTab1"
        Me.ribbonTab1.Text = "Tab 1"
        '
        'ribbonContextMenu1
        '
        Me.ribbonContextMenu1.Name = "ribbonContextMenu1"
        '
        'ribbonStatusBar1
        '
        Me.ribbonStatusBar1.Location = New System.Drawing.Point(0, 1004)
        Me.ribbonStatusBar1.Name = "ribbonStatusBar1"
        Me.ribbonStatusBar1.Size = New System.Drawing.Size(1291, 23)
        Me.ribbonStatusBar1.SuperTipComponent.AutoPopDelay = 2000
        Me.ribbonStatusBar1.SuperTipComponent.ImageList = Nothing
        Me.ribbonStatusBar1.TabIndex = 26
        Me.ribbonStatusBar1.Text = "RibbonStatusBar1"
        '
        'calendar1
        '
        Me.calendar1.Location = New System.Drawing.Point(92, 851)
        Me.calendar1.Name = "calendar1"
        Me.calendar1.Size = New System.Drawing.Size(148, 136)
        Me.calendar1.TabIndex = 27
        '
        'schedule1
        '
        Me.schedule1.Location = New System.Drawing.Point(1027, 891)
        Me.schedule1.Name = "schedule1"
        Me.schedule1.Size = New System.Drawing.Size(200, 200)
        Me.schedule1.TabIndex = 28
        Me.schedule1.VerticalScrollPosition = 16
        '
        'schedule2
        '
        Me.schedule2.Location = New System.Drawing.Point(395, 958)
        Me.schedule2.Name = "schedule2"
        Me.schedule2.Size = New System.Drawing.Size(200, 200)
        Me.schedule2.TabIndex = 29
        Me.schedule2.VerticalScrollPosition = 16
        '
        'UiCommandManager1
        '
        Me.UiCommandManager1.BottomRebar = Me.uIRBottomRebar1
        Me.UiCommandManager1.ContainerControl = Me
        '
        'UiCommandManager1.EditContextMenu
        '
        Me.UiCommandManager1.EditContextMenu.Key = ""
        Me.UiCommandManager1.Id = New System.Guid("c219430d-7e26-4c73-9606-3d29525573dd")
        Me.UiCommandManager1.LeftRebar = Me.LeftRebar1
        Me.UiCommandManager1.RightRebar = Me.RightRebar1
        Me.UiCommandManager1.TopRebar = Me.TopRebar1
        '
        'uIRBottomRebar1
        '
        Me.uIRBottomRebar1.CommandManager = Me.UiCommandManager1
        Me.uIRBottomRebar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.uIRBottomRebar1.Location = New System.Drawing.Point(0, 981)
        Me.uIRBottomRebar1.Name = "uIRBottomRebar1"
        Me.uIRBottomRebar1.Size = New System.Drawing.Size(1291, 0)
        '
        'LeftRebar1
        '
        Me.LeftRebar1.CommandManager = Me.UiCommandManager1
        Me.LeftRebar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftRebar1.Location = New System.Drawing.Point(0, 0)
        Me.LeftRebar1.Name = "LeftRebar1"
        Me.LeftRebar1.Size = New System.Drawing.Size(0, 1027)
        '
        'RightRebar1
        '
        Me.RightRebar1.CommandManager = Me.UiCommandManager1
        Me.RightRebar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightRebar1.Location = New System.Drawing.Point(1291, 0)
        Me.RightRebar1.Name = "RightRebar1"
        Me.RightRebar1.Size = New System.Drawing.Size(0, 1027)
        '
        'TopRebar1
        '
        Me.TopRebar1.CommandManager = Me.UiCommandManager1
        Me.TopRebar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRebar1.Location = New System.Drawing.Point(0, 0)
        Me.TopRebar1.Name = "TopRebar1"
        Me.TopRebar1.Size = New System.Drawing.Size(1291, 0)
        '
        'uIPager1
        '
        Me.uIPager1.Location = New System.Drawing.Point(635, 572)
        Me.uIPager1.Name = "uIPager1"
        Me.uIPager1.Size = New System.Drawing.Size(200, 100)
        '
        'uIPanelManager1
        '
        Me.uIPanelManager1.ContainerControl = Me
        '
        'uIStatusBar1
        '
        Me.uIStatusBar1.Location = New System.Drawing.Point(0, 981)
        Me.uIStatusBar1.Name = "uIStatusBar1"
        Me.uIStatusBar1.Size = New System.Drawing.Size(1291, 23)
        Me.uIStatusBar1.TabIndex = 39
        '
        'uITab1
        '
        Me.uITab1.Location = New System.Drawing.Point(444, 572)
        Me.uITab1.Name = "uITab1"
        Me.uITab1.Size = New System.Drawing.Size(200, 100)
        Me.uITab1.TabIndex = 40
        '
        'timeLine1
        '
        '
        'timeLine1.DropDownCalendar
        '
        Me.timeLine1.DropDownCalendar.Name = ""
        Me.timeLine1.FirstDate = New Date(2018, 2, 9, 0, 0, 0, 0)
        Me.timeLine1.Location = New System.Drawing.Point(762, 332)
        Me.timeLine1.Name = "timeLine1"
        Me.timeLine1.Size = New System.Drawing.Size(200, 200)
        Me.timeLine1.TabIndex = 46
        Me.timeLine1.Text = "TimeLine1"
        '
        'dummy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1291, 1027)
        Me.Controls.Add(Me.timeLine1)
        Me.Controls.Add(Me.uITab1)
        Me.Controls.Add(Me.uIPager1)
        Me.Controls.Add(Me.schedule2)
        Me.Controls.Add(Me.schedule1)
        Me.Controls.Add(Me.calendar1)
        Me.Controls.Add(Me.valueListUpDown1)
        Me.Controls.Add(Me.numericEditBox2)
        Me.Controls.Add(Me.numericEditBox1)
        Me.Controls.Add(Me.multiColumnCombo1)
        Me.Controls.Add(Me.maskedEditBox1)
        Me.Controls.Add(Me.integerUpDown1)
        Me.Controls.Add(Me.editBox2)
        Me.Controls.Add(Me.editBox1)
        Me.Controls.Add(Me.checkedComboBox1)
        Me.Controls.Add(Me.gridEXFieldChooserControl1)
        Me.Controls.Add(Me.gridEX1)
        Me.Controls.Add(Me.filterEditor1)
        Me.Controls.Add(Me.explorerBar1)
        Me.Controls.Add(Me.uITrackBar1)
        Me.Controls.Add(Me.uIRadioButton1)
        Me.Controls.Add(Me.uIProgressBar1)
        Me.Controls.Add(Me.uIGroupBox1)
        Me.Controls.Add(Me.uIFontPicker1)
        Me.Controls.Add(Me.uIComboBox1)
        Me.Controls.Add(Me.uIColorPicker1)
        Me.Controls.Add(Me.uIColorButton1)
        Me.Controls.Add(Me.uICheckBox1)
        Me.Controls.Add(Me.uIButton1)
        Me.Controls.Add(Me.calendarCombo1)
        Me.Controls.Add(Me.buttonBar1)
        Me.Controls.Add(Me.uIRBottomRebar1)
        Me.Controls.Add(Me.uIStatusBar1)
        Me.Controls.Add(Me.ribbonStatusBar1)
        Me.Controls.Add(Me.Ribbon1)
        Me.Controls.Add(Me.LeftRebar1)
        Me.Controls.Add(Me.RightRebar1)
        Me.Controls.Add(Me.TopRebar1)
        Me.Name = "dummy"
        Me.Text = "dummy"
        CType(Me.buttonBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uIGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.explorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.multiColumnCombo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.officeFormAdorner1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.calendar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.schedule1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.schedule2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiCommandManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uIRBottomRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeftRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RightRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRebar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uIPanelManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uITab1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.timeLine1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents buttonBar1 As Janus.Windows.ButtonBar.ButtonBar
    Friend WithEvents calendarCombo1 As Janus.Windows.CalendarCombo.CalendarCombo
    Friend WithEvents janusSuperTip1 As Janus.Windows.Common.JanusSuperTip
    Friend WithEvents visualStyleManager1 As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents uIButton1 As Janus.Windows.EditControls.UIButton
    Friend WithEvents uICheckBox1 As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents uIColorButton1 As Janus.Windows.EditControls.UIColorButton
    Friend WithEvents uIColorPicker1 As Janus.Windows.EditControls.UIColorPicker
    Friend WithEvents uIComboBox1 As Janus.Windows.EditControls.UIComboBox
    Friend WithEvents uIFontPicker1 As Janus.Windows.EditControls.UIFontPicker
    Friend WithEvents uIGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents uIProgressBar1 As Janus.Windows.EditControls.UIProgressBar
    Friend WithEvents uIRadioButton1 As Janus.Windows.EditControls.UIRadioButton
    Friend WithEvents uITrackBar1 As Janus.Windows.EditControls.UITrackBar
    Friend WithEvents explorerBar1 As Janus.Windows.ExplorerBar.ExplorerBar
    Friend WithEvents filterEditor1 As Janus.Windows.FilterEditor.FilterEditor
    Friend WithEvents gridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents gridEXFieldChooserControl1 As Janus.Windows.GridEX.GridEXFieldChooserControl
    Friend WithEvents gridEXPrintDocument1 As Janus.Windows.GridEX.GridEXPrintDocument
    Friend WithEvents checkedComboBox1 As Janus.Windows.GridEX.EditControls.CheckedComboBox
    Friend WithEvents editBox1 As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents editBox2 As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents integerUpDown1 As Janus.Windows.GridEX.EditControls.IntegerUpDown
    Friend WithEvents maskedEditBox1 As Janus.Windows.GridEX.EditControls.MaskedEditBox
    Friend WithEvents multiColumnCombo1 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents numericEditBox1 As Janus.Windows.GridEX.EditControls.NumericEditBox
    Friend WithEvents numericEditBox2 As Janus.Windows.GridEX.EditControls.NumericEditBox
    Friend WithEvents valueListUpDown1 As Janus.Windows.GridEX.EditControls.ValueListUpDown
    Friend WithEvents gridEXExporter1 As Janus.Windows.GridEX.Export.GridEXExporter
    Friend WithEvents officeFormAdorner1 As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents uITab1 As Janus.Windows.UI.Tab.UITab
    Friend WithEvents uIPager1 As Janus.Windows.UI.Dock.UIPager
    Friend WithEvents schedule2 As Janus.Windows.Schedule.Schedule
    Friend WithEvents schedule1 As Janus.Windows.Schedule.Schedule
    Friend WithEvents calendar1 As Janus.Windows.Schedule.Calendar
    Friend WithEvents uIRBottomRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents UiCommandManager1 As Janus.Windows.UI.CommandBars.UICommandManager
    Friend WithEvents LeftRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents RightRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents TopRebar1 As Janus.Windows.UI.CommandBars.UIRebar
    Friend WithEvents uIStatusBar1 As Janus.Windows.UI.StatusBar.UIStatusBar
    Friend WithEvents ribbonStatusBar1 As Janus.Windows.Ribbon.RibbonStatusBar
    Friend WithEvents Ribbon1 As Janus.Windows.Ribbon.Ribbon
    Friend WithEvents ribbonTab1 As Janus.Windows.Ribbon.RibbonTab
    Friend WithEvents ribbonContextMenu1 As Janus.Windows.Ribbon.RibbonContextMenu
    Friend WithEvents uIPanelManager1 As Janus.Windows.UI.Dock.UIPanelManager
    Friend WithEvents timeLine1 As Janus.Windows.TimeLine.TimeLine
End Class

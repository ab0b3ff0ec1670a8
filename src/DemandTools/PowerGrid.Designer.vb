Partial Class PowerGrid
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PowerGrid))
        Dim JanusColorScheme4 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Dim TreeViewFormatStyle2 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape2 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Dim ExplorerBarGroup12 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarGroup1 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem1 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup2 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem2 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup3 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem3 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup4 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem4 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup5 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem5 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup6 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem6 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup7 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem7 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup8 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem8 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Dim ExplorerBarGroup9 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup()
        Dim ExplorerBarItem9 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem()
        Me.ExplorerBarContainerControl7 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.UiButtonZoomFit = New Janus.Windows.EditControls.UIButton()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.UiButtonZoomSelection = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonZoomIn = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonZoomOut = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonZoom1 = New Janus.Windows.EditControls.UIButton()
        Me.ExplorerBarContainerControl1 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.UiButtonExportData = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonPostData = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonPostDataExit = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonGetMoreData = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonMoreFields = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonGetData = New Janus.Windows.EditControls.UIButton()
        Me.ExplorerBarContainerControl4 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.UiButtonSaveLayout = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonLoadLayout = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonClearScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSaveScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonLoadScenario = New Janus.Windows.EditControls.UIButton()
        Me.ExplorerBarContainerControl3 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.GridSearch1 = New GridSearch()
        Me.ExplorerBarContainerControl6 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UiButtonSetGrouping = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonClearGrouping = New Janus.Windows.EditControls.UIButton()
        Me.UiComboBoxGrouping = New Janus.Windows.EditControls.UIComboBox()
        Me.ExplorerBarContainerControl8 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.SortOrder1 = New SortOrder()
        Me.ExplorerBarContainerControl5 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.SelectionSet1 = New SelectionSet()
        Me.ExplorerBarContainerControl2 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.checkListBoxDT_Transforms = New CheckListBoxDT_Tree()
        Me.ExplorerBarContainerControl9 = New Janus.Windows.ExplorerBar.ExplorerBarContainerControl()
        Me.JunkFilterUI1 = New JunkFilterUI()
        Me.GridTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ExplorerBar1 = New Janus.Windows.ExplorerBar.ExplorerBar()
        Me.HelpIcon8 = New HelpIcon()
        Me.HelpIcon2 = New HelpIcon()
        Me.HelpIcon32 = New HelpIcon()
        Me.HelpIcon4 = New HelpIcon()
        Me.HelpIcon64 = New HelpIcon()
        Me.HelpIcon128 = New HelpIcon()
        Me.HelpIcon256 = New HelpIcon()
        Me.ExplorerBarImages = New System.Windows.Forms.ImageList(Me.components)
        Me.gMenu = New System.Windows.Forms.ContextMenu()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.UiGroupBoxBottom = New Janus.Windows.EditControls.UIGroupBox()
        Me.LabelRecordCount = New System.Windows.Forms.Label()
        Me.HelpIcon1 = New HelpIcon()
        Me.UpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SaveScenario = New System.Windows.Forms.SaveFileDialog()
        Me.LoadScenario = New System.Windows.Forms.OpenFileDialog()
        Me.SaveLayout = New System.Windows.Forms.SaveFileDialog()
        Me.LoadLayout = New System.Windows.Forms.OpenFileDialog()
        Me.RetrieveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.dupeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.subMenu = New System.Windows.Forms.ContextMenu()
        Me.CampaignTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialogExportGrid = New System.Windows.Forms.SaveFileDialog()
        Me.SaveGrid = New System.Windows.Forms.SaveFileDialog()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.PowerGridTodayWebBrowser = New System.Windows.Forms.WebBrowser()
        Me.pGrid = New Janus.Windows.GridEX.GridEX()
        Me.pGridImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FindReplaceGridEx1 = New FindReplaceGridEx()
        Me.pgStatus = New StatusNewUI()
        Me.ExplorerBarContainerControl7.SuspendLayout()
        Me.ExplorerBarContainerControl1.SuspendLayout()
        Me.ExplorerBarContainerControl4.SuspendLayout()
        Me.ExplorerBarContainerControl3.SuspendLayout()
        Me.ExplorerBarContainerControl6.SuspendLayout()
        Me.ExplorerBarContainerControl8.SuspendLayout()
        Me.ExplorerBarContainerControl5.SuspendLayout()
        Me.ExplorerBarContainerControl2.SuspendLayout()
        CType(Me.checkListBoxDT_Transforms, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExplorerBarContainerControl9.SuspendLayout()
        CType(Me.ExplorerBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ExplorerBar1.SuspendLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxBottom.SuspendLayout()
        CType(Me.pGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExplorerBarContainerControl7
        '
        Me.ExplorerBarContainerControl7.AutoSize = True
        Me.ExplorerBarContainerControl7.Controls.Add(Me.UiButtonZoomFit)
        Me.ExplorerBarContainerControl7.Controls.Add(Me.UiButtonZoomSelection)
        Me.ExplorerBarContainerControl7.Controls.Add(Me.UiButtonZoomIn)
        Me.ExplorerBarContainerControl7.Controls.Add(Me.UiButtonZoomOut)
        Me.ExplorerBarContainerControl7.Controls.Add(Me.UiButtonZoom1)
        Me.ExplorerBarContainerControl7.Location = New System.Drawing.Point(9, 68)
        Me.ExplorerBarContainerControl7.Name = "ExplorerBarContainerControl7"
        Me.ExplorerBarContainerControl7.Size = New System.Drawing.Size(160, 29)
        Me.ExplorerBarContainerControl7.TabIndex = 0
        '
        'UiButtonZoomFit
        '
        Me.UiButtonZoomFit.HighlightActiveButton = False
        Me.UiButtonZoomFit.Icon = CType(resources.GetObject("UiButtonZoomFit.Icon"), System.Drawing.Icon)
        Me.UiButtonZoomFit.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonZoomFit.Location = New System.Drawing.Point(35, 0)
        Me.UiButtonZoomFit.Name = "UiButtonZoomFit"
        Me.UiButtonZoomFit.Size = New System.Drawing.Size(26, 26)
        Me.UiButtonZoomFit.TabIndex = 1
        Me.UiButtonZoomFit.ToolTipText = "Zoom To Fit Columns"
        Me.UiButtonZoomFit.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'VisualStyleManagerMain
        '
        JanusColorScheme4.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme4.Name = "Scheme0"
        JanusColorScheme4.OfficeCustomColor = System.Drawing.Color.GreenYellow
        JanusColorScheme4.VisualStyle = Janus.Windows.Common.VisualStyle.Office2010
        Me.VisualStyleManagerMain.ColorSchemes.Add(JanusColorScheme4)
        Me.VisualStyleManagerMain.DefaultColorScheme = "Scheme0"
        '
        'UiButtonZoomSelection
        '
        Me.UiButtonZoomSelection.HighlightActiveButton = False
        Me.UiButtonZoomSelection.Icon = CType(resources.GetObject("UiButtonZoomSelection.Icon"), System.Drawing.Icon)
        Me.UiButtonZoomSelection.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonZoomSelection.Location = New System.Drawing.Point(67, 0)
        Me.UiButtonZoomSelection.Name = "UiButtonZoomSelection"
        Me.UiButtonZoomSelection.Size = New System.Drawing.Size(26, 26)
        Me.UiButtonZoomSelection.TabIndex = 2
        Me.UiButtonZoomSelection.ToolTipText = "Zoom Selection"
        Me.UiButtonZoomSelection.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonZoomIn
        '
        Me.UiButtonZoomIn.HighlightActiveButton = False
        Me.UiButtonZoomIn.Icon = CType(resources.GetObject("UiButtonZoomIn.Icon"), System.Drawing.Icon)
        Me.UiButtonZoomIn.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonZoomIn.Location = New System.Drawing.Point(99, 0)
        Me.UiButtonZoomIn.Name = "UiButtonZoomIn"
        Me.UiButtonZoomIn.Size = New System.Drawing.Size(26, 26)
        Me.UiButtonZoomIn.TabIndex = 3
        Me.UiButtonZoomIn.ToolTipText = "Zoom In"
        Me.UiButtonZoomIn.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonZoomOut
        '
        Me.UiButtonZoomOut.HighlightActiveButton = False
        Me.UiButtonZoomOut.Icon = CType(resources.GetObject("UiButtonZoomOut.Icon"), System.Drawing.Icon)
        Me.UiButtonZoomOut.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonZoomOut.Location = New System.Drawing.Point(131, 0)
        Me.UiButtonZoomOut.Name = "UiButtonZoomOut"
        Me.UiButtonZoomOut.Size = New System.Drawing.Size(26, 26)
        Me.UiButtonZoomOut.TabIndex = 4
        Me.UiButtonZoomOut.ToolTipText = "Zoom Out"
        Me.UiButtonZoomOut.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonZoom1
        '
        Me.UiButtonZoom1.HighlightActiveButton = False
        Me.UiButtonZoom1.Icon = CType(resources.GetObject("UiButtonZoom1.Icon"), System.Drawing.Icon)
        Me.UiButtonZoom1.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonZoom1.Location = New System.Drawing.Point(3, 0)
        Me.UiButtonZoom1.Name = "UiButtonZoom1"
        Me.UiButtonZoom1.Size = New System.Drawing.Size(26, 26)
        Me.UiButtonZoom1.TabIndex = 0
        Me.UiButtonZoom1.ToolTipText = "1:1 Zoom Scale"
        Me.UiButtonZoom1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ExplorerBarContainerControl1
        '
        Me.ExplorerBarContainerControl1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiButtonExportData)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiButtonPostData)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiButtonPostDataExit)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiButtonGetMoreData)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiButtonMoreFields)
        Me.ExplorerBarContainerControl1.Controls.Add(Me.UiButtonGetData)
        Me.ExplorerBarContainerControl1.Location = New System.Drawing.Point(9, 104)
        Me.ExplorerBarContainerControl1.Name = "ExplorerBarContainerControl1"
        Me.ExplorerBarContainerControl1.Size = New System.Drawing.Size(160, 30)
        Me.ExplorerBarContainerControl1.TabIndex = 14
        '
        'UiButtonExportData
        '
        Me.UiButtonExportData.AutoSize = True
        Me.UiButtonExportData.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiButtonExportData.Enabled = False
        Me.UiButtonExportData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonExportData.HighlightActiveButton = False
        Me.UiButtonExportData.Icon = CType(resources.GetObject("UiButtonExportData.Icon"), System.Drawing.Icon)
        Me.UiButtonExportData.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButtonExportData.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonExportData.Location = New System.Drawing.Point(0, 170)
        Me.UiButtonExportData.Name = "UiButtonExportData"
        Me.UiButtonExportData.Size = New System.Drawing.Size(160, 34)
        Me.UiButtonExportData.TabIndex = 4
        Me.UiButtonExportData.Text = "Export Data"
        Me.UiButtonExportData.Visible = False
        Me.UiButtonExportData.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonPostData
        '
        Me.UiButtonPostData.AutoSize = True
        Me.UiButtonPostData.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiButtonPostData.Enabled = False
        Me.UiButtonPostData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonPostData.HighlightActiveButton = False
        Me.UiButtonPostData.Icon = CType(resources.GetObject("UiButtonPostData.Icon"), System.Drawing.Icon)
        Me.UiButtonPostData.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButtonPostData.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonPostData.Location = New System.Drawing.Point(0, 136)
        Me.UiButtonPostData.Name = "UiButtonPostData"
        Me.UiButtonPostData.Size = New System.Drawing.Size(160, 34)
        Me.UiButtonPostData.TabIndex = 3
        Me.UiButtonPostData.Text = "Post Data"
        Me.UiButtonPostData.Visible = False
        Me.UiButtonPostData.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonPostDataExit
        '
        Me.UiButtonPostDataExit.AutoSize = True
        Me.UiButtonPostDataExit.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiButtonPostDataExit.Enabled = False
        Me.UiButtonPostDataExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UiButtonPostDataExit.HighlightActiveButton = False
        Me.UiButtonPostDataExit.Icon = CType(resources.GetObject("UiButtonPostDataExit.Icon"), System.Drawing.Icon)
        Me.UiButtonPostDataExit.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButtonPostDataExit.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonPostDataExit.Location = New System.Drawing.Point(0, 102)
        Me.UiButtonPostDataExit.Name = "UiButtonPostDataExit"
        Me.UiButtonPostDataExit.Size = New System.Drawing.Size(160, 34)
        Me.UiButtonPostDataExit.TabIndex = 5
        Me.UiButtonPostDataExit.Text = "Post Data --> Exit"
        Me.UiButtonPostDataExit.Visible = False
        Me.UiButtonPostDataExit.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonGetMoreData
        '
        Me.UiButtonGetMoreData.AutoSize = True
        Me.UiButtonGetMoreData.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiButtonGetMoreData.Enabled = False
        Me.UiButtonGetMoreData.HighlightActiveButton = False
        Me.UiButtonGetMoreData.Icon = CType(resources.GetObject("UiButtonGetMoreData.Icon"), System.Drawing.Icon)
        Me.UiButtonGetMoreData.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButtonGetMoreData.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonGetMoreData.Location = New System.Drawing.Point(0, 68)
        Me.UiButtonGetMoreData.Name = "UiButtonGetMoreData"
        Me.UiButtonGetMoreData.Size = New System.Drawing.Size(160, 34)
        Me.UiButtonGetMoreData.TabIndex = 1
        Me.UiButtonGetMoreData.Text = "Get More Data"
        Me.UiButtonGetMoreData.Visible = False
        Me.UiButtonGetMoreData.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonMoreFields
        '
        Me.UiButtonMoreFields.AutoSize = True
        Me.UiButtonMoreFields.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiButtonMoreFields.Enabled = False
        Me.UiButtonMoreFields.HighlightActiveButton = False
        Me.UiButtonMoreFields.Icon = CType(resources.GetObject("UiButtonMoreFields.Icon"), System.Drawing.Icon)
        Me.UiButtonMoreFields.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButtonMoreFields.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonMoreFields.Location = New System.Drawing.Point(0, 34)
        Me.UiButtonMoreFields.Name = "UiButtonMoreFields"
        Me.UiButtonMoreFields.Size = New System.Drawing.Size(160, 34)
        Me.UiButtonMoreFields.TabIndex = 2
        Me.UiButtonMoreFields.Text = "Get More Fields"
        Me.UiButtonMoreFields.Visible = False
        Me.UiButtonMoreFields.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonGetData
        '
        Me.UiButtonGetData.AutoSize = True
        Me.UiButtonGetData.Dock = System.Windows.Forms.DockStyle.Top
        Me.UiButtonGetData.HighlightActiveButton = False
        Me.UiButtonGetData.Icon = CType(resources.GetObject("UiButtonGetData.Icon"), System.Drawing.Icon)
        Me.UiButtonGetData.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButtonGetData.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonGetData.Location = New System.Drawing.Point(0, 0)
        Me.UiButtonGetData.Name = "UiButtonGetData"
        Me.UiButtonGetData.Size = New System.Drawing.Size(160, 34)
        Me.UiButtonGetData.TabIndex = 0
        Me.UiButtonGetData.Text = "Get Data"
        Me.UiButtonGetData.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ExplorerBarContainerControl4
        '
        Me.ExplorerBarContainerControl4.AutoSize = True
        Me.ExplorerBarContainerControl4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExplorerBarContainerControl4.Controls.Add(Me.UiButtonSaveLayout)
        Me.ExplorerBarContainerControl4.Controls.Add(Me.UiButtonLoadLayout)
        Me.ExplorerBarContainerControl4.Controls.Add(Me.UiButtonClearScenario)
        Me.ExplorerBarContainerControl4.Controls.Add(Me.UiButtonSaveScenario)
        Me.ExplorerBarContainerControl4.Controls.Add(Me.UiButtonLoadScenario)
        Me.ExplorerBarContainerControl4.Location = New System.Drawing.Point(9, 170)
        Me.ExplorerBarContainerControl4.Name = "ExplorerBarContainerControl4"
        Me.ExplorerBarContainerControl4.Size = New System.Drawing.Size(160, 156)
        Me.ExplorerBarContainerControl4.TabIndex = 1
        '
        'UiButtonSaveLayout
        '
        Me.UiButtonSaveLayout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSaveLayout.HighlightActiveButton = False
        Me.UiButtonSaveLayout.Icon = CType(resources.GetObject("UiButtonSaveLayout.Icon"), System.Drawing.Icon)
        Me.UiButtonSaveLayout.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButtonSaveLayout.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonSaveLayout.Location = New System.Drawing.Point(0, 123)
        Me.UiButtonSaveLayout.Name = "UiButtonSaveLayout"
        Me.UiButtonSaveLayout.Size = New System.Drawing.Size(160, 30)
        Me.UiButtonSaveLayout.TabIndex = 5
        Me.UiButtonSaveLayout.Text = "Save Field Layout"
        Me.UiButtonSaveLayout.Visible = False
        Me.UiButtonSaveLayout.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonLoadLayout
        '
        Me.UiButtonLoadLayout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonLoadLayout.HighlightActiveButton = False
        Me.UiButtonLoadLayout.Icon = CType(resources.GetObject("UiButtonLoadLayout.Icon"), System.Drawing.Icon)
        Me.UiButtonLoadLayout.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButtonLoadLayout.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonLoadLayout.Location = New System.Drawing.Point(0, 93)
        Me.UiButtonLoadLayout.Name = "UiButtonLoadLayout"
        Me.UiButtonLoadLayout.Size = New System.Drawing.Size(160, 30)
        Me.UiButtonLoadLayout.TabIndex = 4
        Me.UiButtonLoadLayout.Text = "Load Field Layout"
        Me.UiButtonLoadLayout.Visible = False
        Me.UiButtonLoadLayout.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClearScenario
        '
        Me.UiButtonClearScenario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonClearScenario.HighlightActiveButton = False
        Me.UiButtonClearScenario.Icon = CType(resources.GetObject("UiButtonClearScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonClearScenario.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButtonClearScenario.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonClearScenario.Location = New System.Drawing.Point(0, 60)
        Me.UiButtonClearScenario.Name = "UiButtonClearScenario"
        Me.UiButtonClearScenario.Size = New System.Drawing.Size(160, 30)
        Me.UiButtonClearScenario.TabIndex = 2
        Me.UiButtonClearScenario.Text = "Clear Scenario"
        Me.UiButtonClearScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonSaveScenario
        '
        Me.UiButtonSaveScenario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSaveScenario.HighlightActiveButton = False
        Me.UiButtonSaveScenario.Icon = CType(resources.GetObject("UiButtonSaveScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonSaveScenario.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButtonSaveScenario.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonSaveScenario.Location = New System.Drawing.Point(0, 30)
        Me.UiButtonSaveScenario.Name = "UiButtonSaveScenario"
        Me.UiButtonSaveScenario.Size = New System.Drawing.Size(160, 30)
        Me.UiButtonSaveScenario.TabIndex = 1
        Me.UiButtonSaveScenario.Text = "Save Scenario"
        Me.UiButtonSaveScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonLoadScenario
        '
        Me.UiButtonLoadScenario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonLoadScenario.HighlightActiveButton = False
        Me.UiButtonLoadScenario.Icon = CType(resources.GetObject("UiButtonLoadScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonLoadScenario.ImageHorizontalAlignment = Janus.Windows.EditControls.ImageHorizontalAlignment.Far
        Me.UiButtonLoadScenario.ImageSize = New System.Drawing.Size(24, 24)
        Me.UiButtonLoadScenario.Location = New System.Drawing.Point(0, 0)
        Me.UiButtonLoadScenario.Name = "UiButtonLoadScenario"
        Me.UiButtonLoadScenario.Size = New System.Drawing.Size(160, 30)
        Me.UiButtonLoadScenario.TabIndex = 0
        Me.UiButtonLoadScenario.Text = "Load Scenario"
        Me.UiButtonLoadScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ExplorerBarContainerControl3
        '
        Me.ExplorerBarContainerControl3.AutoSize = True
        Me.ExplorerBarContainerControl3.Controls.Add(Me.GridSearch1)
        Me.ExplorerBarContainerControl3.Location = New System.Drawing.Point(9, 322)
        Me.ExplorerBarContainerControl3.Name = "ExplorerBarContainerControl3"
        Me.ExplorerBarContainerControl3.Size = New System.Drawing.Size(160, 311)
        Me.ExplorerBarContainerControl3.TabIndex = 2
        '
        'GridSearch1
        '
        Me.GridSearch1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridSearch1.Location = New System.Drawing.Point(0, 0)
        Me.GridSearch1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridSearch1.Name = "GridSearch1"
        Me.GridSearch1.sfdcObject = Nothing
        Me.GridSearch1.Size = New System.Drawing.Size(160, 311)
        Me.GridSearch1.TabIndex = 0
        '
        'ExplorerBarContainerControl6
        '
        Me.ExplorerBarContainerControl6.AutoSize = True
        Me.ExplorerBarContainerControl6.Controls.Add(Me.Label1)
        Me.ExplorerBarContainerControl6.Controls.Add(Me.UiButtonSetGrouping)
        Me.ExplorerBarContainerControl6.Controls.Add(Me.UiButtonClearGrouping)
        Me.ExplorerBarContainerControl6.Controls.Add(Me.UiComboBoxGrouping)
        Me.ExplorerBarContainerControl6.Location = New System.Drawing.Point(8, 129)
        Me.ExplorerBarContainerControl6.Name = "ExplorerBarContainerControl6"
        Me.ExplorerBarContainerControl6.Size = New System.Drawing.Size(162, 78)
        Me.ExplorerBarContainerControl6.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Primary Group Field"
        '
        'UiButtonSetGrouping
        '
        Me.UiButtonSetGrouping.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UiButtonSetGrouping.HighlightActiveButton = False
        Me.UiButtonSetGrouping.Location = New System.Drawing.Point(3, 50)
        Me.UiButtonSetGrouping.Name = "UiButtonSetGrouping"
        Me.UiButtonSetGrouping.Size = New System.Drawing.Size(72, 23)
        Me.UiButtonSetGrouping.TabIndex = 2
        Me.UiButtonSetGrouping.Text = "Set"
        Me.UiButtonSetGrouping.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonClearGrouping
        '
        Me.UiButtonClearGrouping.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonClearGrouping.HighlightActiveButton = False
        Me.UiButtonClearGrouping.Location = New System.Drawing.Point(87, 50)
        Me.UiButtonClearGrouping.Name = "UiButtonClearGrouping"
        Me.UiButtonClearGrouping.Size = New System.Drawing.Size(72, 23)
        Me.UiButtonClearGrouping.TabIndex = 3
        Me.UiButtonClearGrouping.Text = "Clear"
        Me.UiButtonClearGrouping.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiComboBoxGrouping
        '
        Me.UiComboBoxGrouping.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiComboBoxGrouping.Location = New System.Drawing.Point(3, 20)
        Me.UiComboBoxGrouping.Name = "UiComboBoxGrouping"
        Me.UiComboBoxGrouping.Size = New System.Drawing.Size(156, 20)
        Me.UiComboBoxGrouping.TabIndex = 1
        Me.UiComboBoxGrouping.Text = "Select Field"
        Me.UiComboBoxGrouping.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'ExplorerBarContainerControl8
        '
        Me.ExplorerBarContainerControl8.AutoSize = True
        Me.ExplorerBarContainerControl8.Controls.Add(Me.SortOrder1)
        Me.ExplorerBarContainerControl8.Location = New System.Drawing.Point(9, 398)
        Me.ExplorerBarContainerControl8.Name = "ExplorerBarContainerControl8"
        Me.ExplorerBarContainerControl8.Size = New System.Drawing.Size(160, 151)
        Me.ExplorerBarContainerControl8.TabIndex = 5
        '
        'SortOrder1
        '
        Me.SortOrder1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SortOrder1.Location = New System.Drawing.Point(0, 0)
        Me.SortOrder1.Margin = New System.Windows.Forms.Padding(4)
        Me.SortOrder1.Name = "SortOrder1"
        Me.SortOrder1.Size = New System.Drawing.Size(160, 151)
        Me.SortOrder1.sortedFields = New String() {"", "", ""}
        Me.SortOrder1.sortedOrders = New Boolean() {True, True, True}
        Me.SortOrder1.TabIndex = 0
        '
        'ExplorerBarContainerControl5
        '
        Me.ExplorerBarContainerControl5.AutoSize = True
        Me.ExplorerBarContainerControl5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ExplorerBarContainerControl5.Controls.Add(Me.SelectionSet1)
        Me.ExplorerBarContainerControl5.Location = New System.Drawing.Point(9, 368)
        Me.ExplorerBarContainerControl5.Name = "ExplorerBarContainerControl5"
        Me.ExplorerBarContainerControl5.Size = New System.Drawing.Size(160, 184)
        Me.ExplorerBarContainerControl5.TabIndex = 7
        '
        'SelectionSet1
        '
        Me.SelectionSet1.AutoSize = True
        Me.SelectionSet1.Location = New System.Drawing.Point(0, 0)
        Me.SelectionSet1.Margin = New System.Windows.Forms.Padding(4)
        Me.SelectionSet1.Name = "SelectionSet1"
        Me.SelectionSet1.Size = New System.Drawing.Size(156, 180)
        Me.SelectionSet1.TabIndex = 0
        '
        'ExplorerBarContainerControl2
        '
        Me.ExplorerBarContainerControl2.AutoSize = True
        Me.ExplorerBarContainerControl2.Controls.Add(Me.checkListBoxDT_Transforms)
        Me.ExplorerBarContainerControl2.Location = New System.Drawing.Point(9, 621)
        Me.ExplorerBarContainerControl2.Name = "ExplorerBarContainerControl2"
        Me.ExplorerBarContainerControl2.Size = New System.Drawing.Size(160, 173)
        Me.ExplorerBarContainerControl2.TabIndex = 6
        '
        'checkListBoxDT_Transforms
        '
        Me.checkListBoxDT_Transforms.AllowSelectionCheck = True
        Me.checkListBoxDT_Transforms.CheckBoxes = True
        Me.checkListBoxDT_Transforms.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.checkListBoxDT_Transforms.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.checkListBoxDT_Transforms.ContentPanel.Name = ""
        Me.checkListBoxDT_Transforms.ContentPanel.Size = New System.Drawing.Size(156, 169)
        Me.checkListBoxDT_Transforms.ContentPanel.TabIndex = 3
        Me.checkListBoxDT_Transforms.ContentPanel.TabStop = False
        Me.checkListBoxDT_Transforms.Cursor = System.Windows.Forms.Cursors.Default
        Me.checkListBoxDT_Transforms.Dock = System.Windows.Forms.DockStyle.Fill
        BorderCornerShape2.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Square
        BorderCornerShape2.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Square
        BorderCornerShape2.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Square
        BorderCornerShape2.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Square
        TreeViewFormatStyle2.BorderCornerShape = BorderCornerShape2
        Me.checkListBoxDT_Transforms.FormatStyle = TreeViewFormatStyle2
        Me.checkListBoxDT_Transforms.KeySearchMode = LidorSystems.IntegralUI.Lists.KeySearchMode.FindItem
        Me.checkListBoxDT_Transforms.Location = New System.Drawing.Point(0, 0)
        Me.checkListBoxDT_Transforms.Name = "checkListBoxDT_Transforms"
        Me.checkListBoxDT_Transforms.ScrollBarUseTheme = True
        Me.checkListBoxDT_Transforms.ScrollBarVisualStyle = LidorSystems.IntegralUI.Style.VisualStyle.WindowsXP
        Me.checkListBoxDT_Transforms.Size = New System.Drawing.Size(160, 173)
        Me.checkListBoxDT_Transforms.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.checkListBoxDT_Transforms.TabIndex = 0
        '
        'ExplorerBarContainerControl9
        '
        Me.ExplorerBarContainerControl9.AutoSize = True
        Me.ExplorerBarContainerControl9.Controls.Add(Me.JunkFilterUI1)
        Me.ExplorerBarContainerControl9.Location = New System.Drawing.Point(9, 777)
        Me.ExplorerBarContainerControl9.Name = "ExplorerBarContainerControl9"
        Me.ExplorerBarContainerControl9.Size = New System.Drawing.Size(160, 172)
        Me.ExplorerBarContainerControl9.TabIndex = 8
        '
        'JunkFilterUI1
        '
        Me.JunkFilterUI1.CurrentObject = ""
        Me.JunkFilterUI1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JunkFilterUI1.Location = New System.Drawing.Point(0, 0)
        Me.JunkFilterUI1.Margin = New System.Windows.Forms.Padding(4)
        Me.JunkFilterUI1.Name = "JunkFilterUI1"
        Me.JunkFilterUI1.Size = New System.Drawing.Size(160, 172)
        Me.JunkFilterUI1.TabIndex = 0
        '
        'GridTimer
        '
        '
        'ExplorerBar1
        '
        Me.ExplorerBar1.ColorScheme = "Scheme0"
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl2)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl3)
        Me.ExplorerBar1.Controls.Add(Me.HelpIcon8)
        Me.ExplorerBar1.Controls.Add(Me.HelpIcon2)
        Me.ExplorerBar1.Controls.Add(Me.HelpIcon32)
        Me.ExplorerBar1.Controls.Add(Me.HelpIcon4)
        Me.ExplorerBar1.Controls.Add(Me.HelpIcon64)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl4)
        Me.ExplorerBar1.Controls.Add(Me.HelpIcon128)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl5)
        Me.ExplorerBar1.Controls.Add(Me.HelpIcon256)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl6)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl7)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl8)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl9)
        Me.ExplorerBar1.Controls.Add(Me.ExplorerBarContainerControl1)
        Me.ExplorerBar1.Dock = System.Windows.Forms.DockStyle.Fill
        ExplorerBarGroup12.Expandable = False
        ExplorerBarGroup12.Expanded = False
        ExplorerBarGroup12.Key = "0"
        ExplorerBarGroup12.Text = "PowerGrid Today"
        ExplorerBarGroup1.ContainerHeight = 100
        ExplorerBarGroup1.Expanded = False
        ExplorerBarItem1.Container = True
        ExplorerBarItem1.ContainerControl = Me.ExplorerBarContainerControl7
        ExplorerBarItem1.ContainerHeight = 26
        ExplorerBarItem1.Key = "Item1"
        ExplorerBarItem1.Text = "New Item"
        ExplorerBarGroup1.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem1})
        ExplorerBarGroup1.Key = "1"
        ExplorerBarGroup1.TagString = "1"
        ExplorerBarGroup1.Text = "Zoom Tools"
        ExplorerBarGroup2.ContainerHeight = 30
        ExplorerBarItem2.Container = True
        ExplorerBarItem2.ContainerControl = Me.ExplorerBarContainerControl1
        ExplorerBarItem2.ContainerHeight = 30
        ExplorerBarItem2.Key = "Item1"
        ExplorerBarItem2.Text = "New Item"
        ExplorerBarGroup2.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem2})
        ExplorerBarGroup2.Key = "2"
        ExplorerBarGroup2.TagString = "2"
        ExplorerBarGroup2.Text = "Data"
        ExplorerBarGroup3.ContainerHeight = 100
        ExplorerBarItem3.Container = True
        ExplorerBarItem3.ContainerControl = Me.ExplorerBarContainerControl4
        ExplorerBarItem3.ContainerHeight = 156
        ExplorerBarItem3.Key = "Item1"
        ExplorerBarItem3.Text = "New Item"
        ExplorerBarGroup3.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem3})
        ExplorerBarGroup3.Key = "4"
        ExplorerBarGroup3.TagString = "4"
        ExplorerBarGroup3.Text = "Scenarios"
        ExplorerBarGroup4.ContainerHeight = 100
        ExplorerBarGroup4.Expanded = False
        ExplorerBarItem4.Container = True
        ExplorerBarItem4.ContainerControl = Me.ExplorerBarContainerControl3
        ExplorerBarItem4.ContainerHeight = 311
        ExplorerBarItem4.Key = "Item1"
        ExplorerBarItem4.Text = "New Item"
        ExplorerBarGroup4.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem4})
        ExplorerBarGroup4.Key = "8"
        ExplorerBarGroup4.TagString = "8"
        ExplorerBarGroup4.Text = "Limit Records"
        ExplorerBarGroup5.Expanded = False
        ExplorerBarItem5.Container = True
        ExplorerBarItem5.ContainerControl = Me.ExplorerBarContainerControl6
        ExplorerBarItem5.ContainerHeight = 78
        ExplorerBarItem5.Key = "Item1"
        ExplorerBarItem5.Text = "New Item"
        ExplorerBarGroup5.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem5})
        ExplorerBarGroup5.Key = "16"
        ExplorerBarGroup5.TagString = "16"
        ExplorerBarGroup5.Text = "Grouping"
        ExplorerBarGroup5.Visible = False
        ExplorerBarItem6.Container = True
        ExplorerBarItem6.ContainerControl = Me.ExplorerBarContainerControl8
        ExplorerBarItem6.ContainerHeight = 151
        ExplorerBarItem6.Key = "Item1"
        ExplorerBarItem6.Text = "New Item"
        ExplorerBarGroup6.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem6})
        ExplorerBarGroup6.Key = "32"
        ExplorerBarGroup6.TagString = "32"
        ExplorerBarGroup6.Text = "Sort Order"
        ExplorerBarGroup7.Expanded = False
        ExplorerBarItem7.Container = True
        ExplorerBarItem7.ContainerControl = Me.ExplorerBarContainerControl5
        ExplorerBarItem7.ContainerHeight = 184
        ExplorerBarItem7.Key = "Item1"
        ExplorerBarItem7.Text = "New Item"
        ExplorerBarGroup7.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem7})
        ExplorerBarGroup7.Key = "64"
        ExplorerBarGroup7.TagString = "64"
        ExplorerBarGroup7.Text = "Selection Sets"
        ExplorerBarItem8.Container = True
        ExplorerBarItem8.ContainerControl = Me.ExplorerBarContainerControl2
        ExplorerBarItem8.ContainerHeight = 173
        ExplorerBarItem8.Key = "Item1"
        ExplorerBarItem8.Text = "New Item"
        ExplorerBarGroup8.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem8})
        ExplorerBarGroup8.Key = "128"
        ExplorerBarGroup8.TagString = "128"
        ExplorerBarGroup8.Text = "Right Click Settings"
        ExplorerBarGroup9.ContainerHeight = 100
        ExplorerBarGroup9.Expanded = False
        ExplorerBarItem9.Container = True
        ExplorerBarItem9.ContainerControl = Me.ExplorerBarContainerControl9
        ExplorerBarItem9.ContainerHeight = 172
        ExplorerBarItem9.Key = "Item1"
        ExplorerBarItem9.Text = "New Item"
        ExplorerBarGroup9.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem9})
        ExplorerBarGroup9.Key = "256"
        ExplorerBarGroup9.Text = "Filters and Scoring"
        Me.ExplorerBar1.Groups.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarGroup() {ExplorerBarGroup12, ExplorerBarGroup1, ExplorerBarGroup2, ExplorerBarGroup3, ExplorerBarGroup4, ExplorerBarGroup5, ExplorerBarGroup6, ExplorerBarGroup7, ExplorerBarGroup8, ExplorerBarGroup9})
        Me.ExplorerBar1.ImageList = Me.ExplorerBarImages
        Me.ExplorerBar1.Location = New System.Drawing.Point(0, 0)
        Me.ExplorerBar1.MinimumSize = New System.Drawing.Size(195, 0)
        Me.ExplorerBar1.Name = "ExplorerBar1"
        Me.ExplorerBar1.ScrollBarStyle.ScrollBarColor = System.Drawing.SystemColors.Control
        Me.ExplorerBar1.Size = New System.Drawing.Size(195, 1117)
        Me.ExplorerBar1.TabIndex = 1
        Me.ExplorerBar1.UseCompatibleTextRendering = True
        Me.ExplorerBar1.VerticalScrollBar = Janus.Windows.ExplorerBar.VerticalScrollBar.WindowsXP
        Me.ExplorerBar1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon8
        '
        Me.HelpIcon8.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon8.IconHelpText = resources.GetString("HelpIcon8.IconHelpText")
        Me.HelpIcon8.IconIndex = 121
        Me.HelpIcon8.IconNumber = 3
        Me.HelpIcon8.Location = New System.Drawing.Point(76, 849)
        Me.HelpIcon8.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon8.Name = "HelpIcon8"
        Me.HelpIcon8.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon8.TabIndex = 10
        '
        'HelpIcon2
        '
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 119
        Me.HelpIcon2.IconNumber = 1
        Me.HelpIcon2.Location = New System.Drawing.Point(17, 848)
        Me.HelpIcon2.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 10
        '
        'HelpIcon32
        '
        Me.HelpIcon32.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon32.IconHelpText = resources.GetString("HelpIcon32.IconHelpText")
        Me.HelpIcon32.IconIndex = 122
        Me.HelpIcon32.IconNumber = 4
        Me.HelpIcon32.Location = New System.Drawing.Point(18, 878)
        Me.HelpIcon32.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon32.Name = "HelpIcon32"
        Me.HelpIcon32.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon32.TabIndex = 10
        '
        'HelpIcon4
        '
        Me.HelpIcon4.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon4.IconHelpText = resources.GetString("HelpIcon4.IconHelpText")
        Me.HelpIcon4.IconIndex = 120
        Me.HelpIcon4.IconNumber = 2
        Me.HelpIcon4.Location = New System.Drawing.Point(47, 850)
        Me.HelpIcon4.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon4.Name = "HelpIcon4"
        Me.HelpIcon4.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon4.TabIndex = 10
        '
        'HelpIcon64
        '
        Me.HelpIcon64.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon64.IconHelpText = resources.GetString("HelpIcon64.IconHelpText")
        Me.HelpIcon64.IconIndex = 123
        Me.HelpIcon64.IconNumber = 5
        Me.HelpIcon64.Location = New System.Drawing.Point(48, 877)
        Me.HelpIcon64.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon64.Name = "HelpIcon64"
        Me.HelpIcon64.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon64.TabIndex = 10
        '
        'HelpIcon128
        '
        Me.HelpIcon128.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon128.IconHelpText = resources.GetString("HelpIcon128.IconHelpText")
        Me.HelpIcon128.IconIndex = 124
        Me.HelpIcon128.IconNumber = 6
        Me.HelpIcon128.Location = New System.Drawing.Point(78, 875)
        Me.HelpIcon128.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon128.Name = "HelpIcon128"
        Me.HelpIcon128.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon128.TabIndex = 10
        '
        'HelpIcon256
        '
        Me.HelpIcon256.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon256.IconHelpText = resources.GetString("HelpIcon256.IconHelpText")
        Me.HelpIcon256.IconIndex = 125
        Me.HelpIcon256.IconNumber = 7
        Me.HelpIcon256.Location = New System.Drawing.Point(104, 875)
        Me.HelpIcon256.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon256.Name = "HelpIcon256"
        Me.HelpIcon256.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon256.TabIndex = 10
        '
        'ExplorerBarImages
        '
        Me.ExplorerBarImages.ImageStream = CType(resources.GetObject("ExplorerBarImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ExplorerBarImages.TransparentColor = System.Drawing.Color.Transparent
        Me.ExplorerBarImages.Images.SetKeyName(0, "forbidden.png")
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.Splitter1)
        Me.UiGroupBox1.Controls.Add(Me.ExplorerBar1)
        Me.UiGroupBox1.Controls.Add(Me.UiGroupBoxBottom)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBox1.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBox1.MinimumSize = New System.Drawing.Size(195, 0)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(195, 1141)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(195, 3)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'UiGroupBoxBottom
        '
        Me.UiGroupBoxBottom.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxBottom.Controls.Add(Me.LabelRecordCount)
        Me.UiGroupBoxBottom.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBoxBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxBottom.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxBottom.Location = New System.Drawing.Point(0, 1117)
        Me.UiGroupBoxBottom.Name = "UiGroupBoxBottom"
        Me.UiGroupBoxBottom.Size = New System.Drawing.Size(195, 24)
        Me.UiGroupBoxBottom.TabIndex = 3
        Me.UiGroupBoxBottom.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelRecordCount
        '
        Me.LabelRecordCount.BackColor = System.Drawing.SystemColors.Control
        Me.LabelRecordCount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelRecordCount.Location = New System.Drawing.Point(0, 0)
        Me.LabelRecordCount.Name = "LabelRecordCount"
        Me.LabelRecordCount.Size = New System.Drawing.Size(171, 24)
        Me.LabelRecordCount.TabIndex = 2
        Me.LabelRecordCount.Text = "No Records Loaded"
        Me.LabelRecordCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HelpIcon1
        '
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.Dock = System.Windows.Forms.DockStyle.Right
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 126
        Me.HelpIcon1.IconNumber = 8
        Me.HelpIcon1.Location = New System.Drawing.Point(171, 0)
        Me.HelpIcon1.Margin = New System.Windows.Forms.Padding(4)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 10
        '
        'UpdateTimer
        '
        '
        'LoadScenario
        '
        '
        'LoadLayout
        '
        '
        'RetrieveTimer
        '
        '
        'dupeTimer
        '
        '
        'CampaignTimer
        '
        '
        'SaveFileDialogExportGrid
        '
        Me.SaveFileDialogExportGrid.CheckFileExists = False
        Me.SaveFileDialogExportGrid.DefaultExt = "xls"
        Me.SaveFileDialogExportGrid.Filter = "Excel Files|*.xls"
        '
        'SaveGrid
        '
        Me.SaveGrid.DefaultExt = "xls"
        '
        'Splitter2
        '
        Me.Splitter2.Location = New System.Drawing.Point(195, 0)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(3, 1141)
        Me.Splitter2.TabIndex = 3
        Me.Splitter2.TabStop = False
        '
        'PowerGridTodayWebBrowser
        '
        Me.PowerGridTodayWebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PowerGridTodayWebBrowser.Location = New System.Drawing.Point(198, 0)
        Me.PowerGridTodayWebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.PowerGridTodayWebBrowser.Name = "PowerGridTodayWebBrowser"
        Me.PowerGridTodayWebBrowser.ScriptErrorsSuppressed = True
        Me.PowerGridTodayWebBrowser.Size = New System.Drawing.Size(821, 1141)
        Me.PowerGridTodayWebBrowser.TabIndex = 5
        '
        'pGrid
        '
        Me.pGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pGrid.ImageList = Me.pGridImageList
        Me.pGrid.Location = New System.Drawing.Point(198, 0)
        Me.pGrid.Name = "pGrid"
        Me.pGrid.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.pGrid.Size = New System.Drawing.Size(821, 1141)
        Me.pGrid.TabIndex = 6
        Me.pGrid.UseCompatibleTextRendering = True
        Me.pGrid.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.pGrid.VisualStyleAreas.ScrollBarsStyle = Janus.Windows.GridEX.VisualStyle.WindowsXP
        Me.pGrid.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'pGridImageList
        '
        Me.pGridImageList.ImageStream = CType(resources.GetObject("pGridImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.pGridImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.pGridImageList.Images.SetKeyName(0, "delete2.png")
        Me.pGridImageList.Images.SetKeyName(1, "Orange.png")
        Me.pGridImageList.Images.SetKeyName(2, "yellow.png")
        Me.pGridImageList.Images.SetKeyName(3, "cyan.png")
        Me.pGridImageList.Images.SetKeyName(4, "magenta.png")
        Me.pGridImageList.Images.SetKeyName(5, "grey.png")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'FindReplaceGridEx1
        '
        Me.FindReplaceGridEx1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FindReplaceGridEx1.Cursor = System.Windows.Forms.Cursors.Default
        Me.FindReplaceGridEx1.Location = New System.Drawing.Point(407, 315)
        Me.FindReplaceGridEx1.Margin = New System.Windows.Forms.Padding(4)
        Me.FindReplaceGridEx1.Name = "FindReplaceGridEx1"
        Me.FindReplaceGridEx1.ObjectType = ""
        Me.FindReplaceGridEx1.ParentControl = Nothing
        Me.FindReplaceGridEx1.Size = New System.Drawing.Size(467, 119)
        Me.FindReplaceGridEx1.SurpressColumnHeaderClickEvent = False
        Me.FindReplaceGridEx1.TabIndex = 7
        Me.FindReplaceGridEx1.Visible = False
        '
        'pgStatus
        '
        Me.pgStatus.BackColor = System.Drawing.SystemColors.Control
        Me.pgStatus.IsCancelled = False
        Me.pgStatus.Location = New System.Drawing.Point(262, 268)
        Me.pgStatus.LowerLeftText = ""
        Me.pgStatus.Name = "pgStatus"
        Me.pgStatus.NumRecordsText = "Total number of records read:"
        Me.pgStatus.ShowLowerLeftText = False
        Me.pgStatus.Size = New System.Drawing.Size(455, 229)
        Me.pgStatus.Stat_currentValue = 0
        Me.pgStatus.Stat_max = 100
        Me.pgStatus.Stat_min = 0
        Me.pgStatus.Stat_Status = ""
        Me.pgStatus.Stat_totalTime = "0:00"
        Me.pgStatus.StatusTitle = "Status"
        Me.pgStatus.TabIndex = 2
        '
        'PowerGrid
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.FindReplaceGridEx1)
        Me.Controls.Add(Me.pGrid)
        Me.Controls.Add(Me.PowerGridTodayWebBrowser)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.pgStatus)
        Me.Name = "PowerGrid"
        Me.Size = New System.Drawing.Size(1019, 1141)
        Me.ExplorerBarContainerControl7.ResumeLayout(False)
        Me.ExplorerBarContainerControl1.ResumeLayout(False)
        Me.ExplorerBarContainerControl4.ResumeLayout(False)
        Me.ExplorerBarContainerControl3.ResumeLayout(False)
        Me.ExplorerBarContainerControl6.ResumeLayout(False)
        Me.ExplorerBarContainerControl6.PerformLayout()
        Me.ExplorerBarContainerControl8.ResumeLayout(False)
        Me.ExplorerBarContainerControl5.ResumeLayout(False)
        Me.ExplorerBarContainerControl5.PerformLayout()
        Me.ExplorerBarContainerControl2.ResumeLayout(False)
        CType(Me.checkListBoxDT_Transforms, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExplorerBarContainerControl9.ResumeLayout(False)
        CType(Me.ExplorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExplorerBar1.ResumeLayout(False)
        Me.ExplorerBar1.PerformLayout()
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        CType(Me.UiGroupBoxBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxBottom.ResumeLayout(False)
        CType(Me.pGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

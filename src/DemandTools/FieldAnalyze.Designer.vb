<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FieldAnalyze
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    'Windows 窗体设计器可用于修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FieldAnalyze))
        Me.VisualStyleManagerFA = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.uIGroupBoxControl = New Janus.Windows.EditControls.UIGroupBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.uIGroupBoxScenarios = New Janus.Windows.EditControls.UIGroupBox()
        Me.UiButtonGetFieldData = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonLoadScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonSaveScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButton2 = New Janus.Windows.EditControls.UIButton()
        Me.uIButton1 = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBoxGrid = New Janus.Windows.EditControls.UIGroupBox()
        Me.gridEXFieldData = New Janus.Windows.GridEX.GridEX()
        Me.statusDownload = New DemandTools.StatusNewUI()
        Me.lblLabelLoading = New System.Windows.Forms.Label()
        Me.DownLoadTimerWSDL = New System.Windows.Forms.Timer(Me.components)
        Me.DownLoadTimerBulk = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileScenario = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileScenario = New System.Windows.Forms.SaveFileDialog()
        Me.fa_ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.MasterMenu = New System.Windows.Forms.ContextMenu()
        Me.RetreiveTimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.uIGroupBoxControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxControl.SuspendLayout()
        CType(Me.uIGroupBoxScenarios, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uIGroupBoxScenarios.SuspendLayout()
        CType(Me.UiGroupBoxGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxGrid.SuspendLayout()
        CType(Me.gridEXFieldData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'VisualStyleManagerFA
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.Empty
        JanusColorScheme1.VisualStyle = Janus.Windows.Common.VisualStyle.Office2007
        Me.VisualStyleManagerFA.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManagerFA.DefaultColorScheme = "Scheme0"
        '
        'uIGroupBoxControl
        '
        Me.uIGroupBoxControl.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxControl.Controls.Add(Me.Panel3)
        Me.uIGroupBoxControl.Controls.Add(Me.uIGroupBoxScenarios)
        Me.uIGroupBoxControl.Controls.Add(Me.UiButton2)
        Me.uIGroupBoxControl.Controls.Add(Me.uIButton1)
        Me.uIGroupBoxControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.uIGroupBoxControl.Location = New System.Drawing.Point(0, 813)
        Me.uIGroupBoxControl.Name = "uIGroupBoxControl"
        Me.uIGroupBoxControl.Size = New System.Drawing.Size(1408, 121)
        Me.uIGroupBoxControl.TabIndex = 0
        Me.uIGroupBoxControl.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(123, 8)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(5, 110)
        Me.Panel3.TabIndex = 43
        '
        'uIGroupBoxScenarios
        '
        Me.uIGroupBoxScenarios.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.uIGroupBoxScenarios.Controls.Add(Me.UiButtonGetFieldData)
        Me.uIGroupBoxScenarios.Controls.Add(Me.UiButtonLoadScenario)
        Me.uIGroupBoxScenarios.Controls.Add(Me.UiButtonSaveScenario)
        Me.uIGroupBoxScenarios.Dock = System.Windows.Forms.DockStyle.Left
        Me.uIGroupBoxScenarios.Location = New System.Drawing.Point(3, 8)
        Me.uIGroupBoxScenarios.Name = "uIGroupBoxScenarios"
        Me.uIGroupBoxScenarios.Size = New System.Drawing.Size(120, 110)
        Me.uIGroupBoxScenarios.TabIndex = 17
        Me.uIGroupBoxScenarios.Text = "Scenario Control"
        Me.uIGroupBoxScenarios.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'UiButtonGetFieldData
        '
        Me.UiButtonGetFieldData.HighlightActiveButton = False
        Me.UiButtonGetFieldData.Location = New System.Drawing.Point(6, 19)
        Me.UiButtonGetFieldData.Name = "UiButtonGetFieldData"
        Me.UiButtonGetFieldData.Size = New System.Drawing.Size(99, 23)
        Me.UiButtonGetFieldData.TabIndex = 13
        Me.UiButtonGetFieldData.Text = "Get Field Data"
        Me.UiButtonGetFieldData.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'UiButtonLoadScenario
        '
        Me.UiButtonLoadScenario.HighlightActiveButton = False
        Me.UiButtonLoadScenario.Icon = CType(resources.GetObject("UiButtonLoadScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonLoadScenario.Location = New System.Drawing.Point(6, 50)
        Me.UiButtonLoadScenario.Name = "UiButtonLoadScenario"
        Me.UiButtonLoadScenario.Size = New System.Drawing.Size(99, 22)
        Me.UiButtonLoadScenario.TabIndex = 14
        Me.UiButtonLoadScenario.Text = "Load Scenario"
        Me.UiButtonLoadScenario.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'UiButtonSaveScenario
        '
        Me.UiButtonSaveScenario.HighlightActiveButton = False
        Me.UiButtonSaveScenario.Icon = CType(resources.GetObject("UiButtonSaveScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonSaveScenario.Location = New System.Drawing.Point(6, 79)
        Me.UiButtonSaveScenario.Name = "UiButtonSaveScenario"
        Me.UiButtonSaveScenario.Size = New System.Drawing.Size(99, 22)
        Me.UiButtonSaveScenario.TabIndex = 15
        Me.UiButtonSaveScenario.Text = "Save Scenario"
        Me.UiButtonSaveScenario.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'UiButton2
        '
        Me.UiButton2.Location = New System.Drawing.Point(502, 40)
        Me.UiButton2.Name = "UiButton2"
        Me.UiButton2.Size = New System.Drawing.Size(75, 23)
        Me.UiButton2.TabIndex = 16
        Me.UiButton2.Text = "UiButton1"
        Me.UiButton2.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'uIButton1
        '
        Me.uIButton1.Location = New System.Drawing.Point(360, 40)
        Me.uIButton1.Name = "uIButton1"
        Me.uIButton1.Size = New System.Drawing.Size(75, 23)
        Me.uIButton1.TabIndex = 16
        Me.uIButton1.Text = "UiButton1"
        Me.uIButton1.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'UiGroupBoxGrid
        '
        Me.UiGroupBoxGrid.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxGrid.Controls.Add(Me.gridEXFieldData)
        Me.UiGroupBoxGrid.Controls.Add(Me.statusDownload)
        Me.UiGroupBoxGrid.Controls.Add(Me.lblLabelLoading)
        Me.UiGroupBoxGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxGrid.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxGrid.Name = "UiGroupBoxGrid"
        Me.UiGroupBoxGrid.Size = New System.Drawing.Size(1408, 813)
        Me.UiGroupBoxGrid.TabIndex = 0
        Me.UiGroupBoxGrid.Text = "Field Analysis Results"
        Me.UiGroupBoxGrid.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'gridEXFieldData
        '
        Me.gridEXFieldData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridEXFieldData.Location = New System.Drawing.Point(3, 16)
        Me.gridEXFieldData.Name = "gridEXFieldData"
        Me.gridEXFieldData.Size = New System.Drawing.Size(1402, 794)
        Me.gridEXFieldData.TabIndex = 0
        Me.gridEXFieldData.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.gridEXFieldData.VisualStyleManager = Me.VisualStyleManagerFA
        '
        'statusDownload
        '
        Me.statusDownload.BackColor = System.Drawing.SystemColors.Control
        Me.statusDownload.IsCancelled = False
        Me.statusDownload.Location = New System.Drawing.Point(136, 93)
        Me.statusDownload.LowerLeftText = ""
        Me.statusDownload.Name = "statusDownload"
        Me.statusDownload.NumRecordsText = "Total number of records read:"
        Me.statusDownload.ShowLowerLeftText = False
        Me.statusDownload.Size = New System.Drawing.Size(455, 229)
        Me.statusDownload.Stat_currentValue = 0
        Me.statusDownload.Stat_max = 100
        Me.statusDownload.Stat_min = 0
        Me.statusDownload.Stat_Status = ""
        Me.statusDownload.Stat_totalTime = "0:00"
        Me.statusDownload.StatusTitle = "Status"
        Me.statusDownload.TabIndex = 1
        '
        'lblLabelLoading
        '
        Me.lblLabelLoading.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblLabelLoading.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabelLoading.Location = New System.Drawing.Point(455, 432)
        Me.lblLabelLoading.Margin = New System.Windows.Forms.Padding(10)
        Me.lblLabelLoading.Name = "lblLabelLoading"
        Me.lblLabelLoading.Size = New System.Drawing.Size(93, 29)
        Me.lblLabelLoading.TabIndex = 2
        Me.lblLabelLoading.Text = "Loading Data"
        Me.lblLabelLoading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DownLoadTimerWSDL
        '
        '
        'DownLoadTimerBulk
        '
        '
        'OpenFileScenario
        '
        Me.OpenFileScenario.DefaultExt = "FAxml"
        Me.OpenFileScenario.Filter = "Field Analyze Scenarios|*.FAxml"
        '
        'SaveFileScenario
        '
        Me.SaveFileScenario.DefaultExt = "FAxml"
        Me.SaveFileScenario.Filter = "Field Analyze Scenarios|*.FAxml"
        '
        'fa_ImageList
        '
        Me.fa_ImageList.ImageStream = CType(resources.GetObject("fa_ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.fa_ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.fa_ImageList.Images.SetKeyName(0, "gears.png")
        '
        'RetreiveTimer
        '
        '
        'FieldAnalyze
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UiGroupBoxGrid)
        Me.Controls.Add(Me.uIGroupBoxControl)
        Me.Name = "FieldAnalyze"
        Me.Size = New System.Drawing.Size(1408, 934)
        CType(Me.uIGroupBoxControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxControl.ResumeLayout(False)
        CType(Me.uIGroupBoxScenarios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uIGroupBoxScenarios.ResumeLayout(False)
        CType(Me.UiGroupBoxGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxGrid.ResumeLayout(False)
        CType(Me.gridEXFieldData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents VisualStyleManagerFA As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents uIGroupBoxControl As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxGrid As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonSaveScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonLoadScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonGetFieldData As Janus.Windows.EditControls.UIButton
    Friend WithEvents gridEXFieldData As Janus.Windows.GridEX.GridEX
    Friend WithEvents statusDownload As DemandTools.StatusNewUI
    Friend WithEvents DownLoadTimerWSDL As System.Windows.Forms.Timer
    Friend WithEvents uIButton1 As Janus.Windows.EditControls.UIButton
    Friend WithEvents lblLabelLoading As System.Windows.Forms.Label
    Friend WithEvents DownLoadTimerBulk As System.Windows.Forms.Timer
    Friend WithEvents UiButton2 As Janus.Windows.EditControls.UIButton
    Friend WithEvents OpenFileScenario As OpenFileDialog
    Friend WithEvents SaveFileScenario As SaveFileDialog
    Friend WithEvents fa_ImageList As ImageList
    Friend WithEvents MasterMenu As ContextMenu
    Friend WithEvents uIGroupBoxScenarios As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents RetreiveTimer As Timer
End Class

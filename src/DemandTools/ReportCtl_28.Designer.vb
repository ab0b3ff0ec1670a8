Imports DemandTools.SalesforceMetaData_39

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportCtl_28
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportCtl_28))
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.ImageListReport = New System.Windows.Forms.ImageList(Me.components)
        Me.MasterMenu = New System.Windows.Forms.ContextMenu()
        Me.TimerMeta = New System.Windows.Forms.Timer(Me.components)
        Me.UiGroupBoxReport = New Janus.Windows.EditControls.UIGroupBox()
        Me.FindGridEx1 = New DemandTools.FindGridEx()
        Me.HelpIconGrid = New DemandTools.HelpIcon()
        Me.HelpIcon1 = New DemandTools.HelpIcon()
        Me.GridEXReport = New Janus.Windows.GridEX.GridEX()
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.StatusDashboard = New DemandTools.StatusNewUI()
        Me.StatusReport = New DemandTools.StatusNewUI()
        Me.UiGroupBoxControl = New Janus.Windows.EditControls.UIGroupBox()
        Me.HelpIcon2 = New DemandTools.HelpIcon()
        Me.UiButtonSaveScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonLoadScenario = New Janus.Windows.EditControls.UIButton()
        Me.UiGroupBoxStatus = New Janus.Windows.EditControls.UIGroupBox()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.UiButtonUnMarkReportsForDeletion = New Janus.Windows.EditControls.UIButton()
        Me.HelpIcon3 = New DemandTools.HelpIcon()
        Me.UiButtonChangeDirectoryChecked = New Janus.Windows.EditControls.UIButton()
        Me.UiButton2 = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonDeleteReports = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonUpdateReports = New Janus.Windows.EditControls.UIButton()
        Me.UiCheckBoxFitGrid = New Janus.Windows.EditControls.UICheckBox()
        Me.UiButtonCollapse = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonExpand = New Janus.Windows.EditControls.UIButton()
        Me.UiButtonGetReportData = New Janus.Windows.EditControls.UIButton()
        Me.OpenFileScenario = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileScenario = New System.Windows.Forms.SaveFileDialog()
        CType(Me.UiGroupBoxReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxReport.SuspendLayout()
        CType(Me.GridEXReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBoxControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxControl.SuspendLayout()
        CType(Me.UiGroupBoxStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageListReport
        '
        Me.ImageListReport.ImageStream = CType(resources.GetObject("ImageListReport.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListReport.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListReport.Images.SetKeyName(0, "pin_red.png")
        Me.ImageListReport.Images.SetKeyName(1, "pin_green.png")
        Me.ImageListReport.Images.SetKeyName(2, "delete2.png")
        '
        'TimerMeta
        '
        '
        'UiGroupBoxReport
        '
        Me.UiGroupBoxReport.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBoxReport.Controls.Add(Me.FindGridEx1)
        Me.UiGroupBoxReport.Controls.Add(Me.HelpIconGrid)
        Me.UiGroupBoxReport.Controls.Add(Me.HelpIcon1)
        Me.UiGroupBoxReport.Controls.Add(Me.GridEXReport)
        Me.UiGroupBoxReport.Controls.Add(Me.StatusDashboard)
        Me.UiGroupBoxReport.Controls.Add(Me.StatusReport)
        Me.UiGroupBoxReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxReport.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxReport.Name = "UiGroupBoxReport"
        Me.UiGroupBoxReport.Size = New System.Drawing.Size(1226, 911)
        Me.UiGroupBoxReport.TabIndex = 10
        Me.UiGroupBoxReport.Text = "Current Salesforce Reports"
        Me.UiGroupBoxReport.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'FindGridEx1
        '
        Me.FindGridEx1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FindGridEx1.Location = New System.Drawing.Point(206, 279)
        Me.FindGridEx1.Name = "FindGridEx1"
        Me.FindGridEx1.Size = New System.Drawing.Size(262, 45)
        Me.FindGridEx1.SurpressColumnHeaderClickEvent = False
        Me.FindGridEx1.TabIndex = 5
        Me.FindGridEx1.Visible = False
        '
        'HelpIconGrid
        '
        Me.HelpIconGrid.BackColor = System.Drawing.Color.Transparent
        Me.HelpIconGrid.IconHelpText = resources.GetString("HelpIconGrid.IconHelpText")
        Me.HelpIconGrid.IconIndex = 171
        Me.HelpIconGrid.IconNumber = 2
        Me.HelpIconGrid.Location = New System.Drawing.Point(277, 16)
        Me.HelpIconGrid.Name = "HelpIconGrid"
        Me.HelpIconGrid.Size = New System.Drawing.Size(24, 24)
        Me.HelpIconGrid.TabIndex = 4
        '
        'HelpIcon1
        '
        Me.HelpIcon1.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon1.IconHelpText = resources.GetString("HelpIcon1.IconHelpText")
        Me.HelpIcon1.IconIndex = 170
        Me.HelpIcon1.IconNumber = 1
        Me.HelpIcon1.Location = New System.Drawing.Point(147, 0)
        Me.HelpIcon1.Name = "HelpIcon1"
        Me.HelpIcon1.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon1.TabIndex = 3
        '
        'GridEXReport
        '
        Me.GridEXReport.AllowDrop = True
        Me.GridEXReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridEXReport.ImageList = Me.ImageListReport
        Me.GridEXReport.Location = New System.Drawing.Point(3, 16)
        Me.GridEXReport.Name = "GridEXReport"
        Me.GridEXReport.OfficeCustomColor = System.Drawing.Color.GreenYellow
        Me.GridEXReport.RowHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.GridEXReport.Size = New System.Drawing.Size(1220, 892)
        Me.GridEXReport.TabIndex = 1
        Me.GridEXReport.UseCompatibleTextRendering = True
        Me.GridEXReport.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        Me.GridEXReport.VisualStyleManager = Me.VisualStyleManagerMain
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
        'StatusDashboard
        '
        Me.StatusDashboard.BackColor = System.Drawing.SystemColors.Control
        Me.StatusDashboard.IsCancelled = False
        Me.StatusDashboard.Location = New System.Drawing.Point(66, 308)
        Me.StatusDashboard.LowerLeftText = ""
        Me.StatusDashboard.Name = "StatusDashboard"
        Me.StatusDashboard.NumRecordsText = "Total number of records read:"
        Me.StatusDashboard.ShowLowerLeftText = False
        Me.StatusDashboard.Size = New System.Drawing.Size(455, 229)
        Me.StatusDashboard.Stat_currentValue = 0
        Me.StatusDashboard.Stat_max = 100
        Me.StatusDashboard.Stat_min = 0
        Me.StatusDashboard.Stat_Status = ""
        Me.StatusDashboard.Stat_totalTime = "0:00"
        Me.StatusDashboard.StatusTitle = "Status"
        Me.StatusDashboard.TabIndex = 2
        Me.StatusDashboard.Visible = False
        '
        'StatusReport
        '
        Me.StatusReport.BackColor = System.Drawing.SystemColors.Control
        Me.StatusReport.IsCancelled = False
        Me.StatusReport.Location = New System.Drawing.Point(66, 44)
        Me.StatusReport.LowerLeftText = ""
        Me.StatusReport.Name = "StatusReport"
        Me.StatusReport.NumRecordsText = "Total number of records read:"
        Me.StatusReport.ShowLowerLeftText = False
        Me.StatusReport.Size = New System.Drawing.Size(455, 229)
        Me.StatusReport.Stat_currentValue = 0
        Me.StatusReport.Stat_max = 100
        Me.StatusReport.Stat_min = 0
        Me.StatusReport.Stat_Status = ""
        Me.StatusReport.Stat_totalTime = "0:00"
        Me.StatusReport.StatusTitle = "Status"
        Me.StatusReport.TabIndex = 2
        Me.StatusReport.Visible = False
        '
        'UiGroupBoxControl
        '
        Me.UiGroupBoxControl.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBoxControl.Controls.Add(Me.HelpIcon2)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonSaveScenario)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonLoadScenario)
        Me.UiGroupBoxControl.Controls.Add(Me.UiGroupBoxStatus)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonUnMarkReportsForDeletion)
        Me.UiGroupBoxControl.Controls.Add(Me.HelpIcon3)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonChangeDirectoryChecked)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButton2)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonDeleteReports)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonUpdateReports)
        Me.UiGroupBoxControl.Controls.Add(Me.UiCheckBoxFitGrid)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonCollapse)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonExpand)
        Me.UiGroupBoxControl.Controls.Add(Me.UiButtonGetReportData)
        Me.UiGroupBoxControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UiGroupBoxControl.FrameStyle = Janus.Windows.EditControls.FrameStyle.None
        Me.UiGroupBoxControl.Location = New System.Drawing.Point(0, 911)
        Me.UiGroupBoxControl.Name = "UiGroupBoxControl"
        Me.UiGroupBoxControl.Size = New System.Drawing.Size(1226, 100)
        Me.UiGroupBoxControl.TabIndex = 9
        Me.UiGroupBoxControl.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon2
        '
        Me.HelpIcon2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpIcon2.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon2.IconHelpText = resources.GetString("HelpIcon2.IconHelpText")
        Me.HelpIcon2.IconIndex = 223
        Me.HelpIcon2.IconNumber = 4
        Me.HelpIcon2.Location = New System.Drawing.Point(882, 73)
        Me.HelpIcon2.Name = "HelpIcon2"
        Me.HelpIcon2.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon2.TabIndex = 13
        '
        'UiButtonSaveScenario
        '
        Me.UiButtonSaveScenario.HighlightActiveButton = False
        Me.UiButtonSaveScenario.Icon = CType(resources.GetObject("UiButtonSaveScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonSaveScenario.Location = New System.Drawing.Point(6, 66)
        Me.UiButtonSaveScenario.Name = "UiButtonSaveScenario"
        Me.UiButtonSaveScenario.Size = New System.Drawing.Size(99, 22)
        Me.UiButtonSaveScenario.TabIndex = 12
        Me.UiButtonSaveScenario.Text = "Save Scenario"
        Me.UiButtonSaveScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonLoadScenario
        '
        Me.UiButtonLoadScenario.HighlightActiveButton = False
        Me.UiButtonLoadScenario.Icon = CType(resources.GetObject("UiButtonLoadScenario.Icon"), System.Drawing.Icon)
        Me.UiButtonLoadScenario.Location = New System.Drawing.Point(6, 37)
        Me.UiButtonLoadScenario.Name = "UiButtonLoadScenario"
        Me.UiButtonLoadScenario.Size = New System.Drawing.Size(99, 22)
        Me.UiButtonLoadScenario.TabIndex = 11
        Me.UiButtonLoadScenario.Text = "Load Scenario"
        Me.UiButtonLoadScenario.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBoxStatus
        '
        Me.UiGroupBoxStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiGroupBoxStatus.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Control
        Me.UiGroupBoxStatus.Controls.Add(Me.LabelStatus)
        Me.UiGroupBoxStatus.Location = New System.Drawing.Point(908, 6)
        Me.UiGroupBoxStatus.Name = "UiGroupBoxStatus"
        Me.UiGroupBoxStatus.Size = New System.Drawing.Size(315, 62)
        Me.UiGroupBoxStatus.TabIndex = 10
        Me.UiGroupBoxStatus.Text = "Status"
        Me.UiGroupBoxStatus.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'LabelStatus
        '
        Me.LabelStatus.BackColor = System.Drawing.Color.Transparent
        Me.LabelStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelStatus.Location = New System.Drawing.Point(3, 16)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(309, 43)
        Me.LabelStatus.TabIndex = 0
        Me.LabelStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'UiButtonUnMarkReportsForDeletion
        '
        Me.UiButtonUnMarkReportsForDeletion.HighlightActiveButton = False
        Me.UiButtonUnMarkReportsForDeletion.Location = New System.Drawing.Point(239, 35)
        Me.UiButtonUnMarkReportsForDeletion.Name = "UiButtonUnMarkReportsForDeletion"
        Me.UiButtonUnMarkReportsForDeletion.Size = New System.Drawing.Size(209, 23)
        Me.UiButtonUnMarkReportsForDeletion.TabIndex = 9
        Me.UiButtonUnMarkReportsForDeletion.Text = "Unmark Checked Reports for Deletion"
        Me.UiButtonUnMarkReportsForDeletion.UseCompatibleTextRendering = True
        Me.UiButtonUnMarkReportsForDeletion.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'HelpIcon3
        '
        Me.HelpIcon3.BackColor = System.Drawing.Color.Transparent
        Me.HelpIcon3.IconHelpText = resources.GetString("HelpIcon3.IconHelpText")
        Me.HelpIcon3.IconIndex = 172
        Me.HelpIcon3.IconNumber = 3
        Me.HelpIcon3.Location = New System.Drawing.Point(454, 6)
        Me.HelpIcon3.Name = "HelpIcon3"
        Me.HelpIcon3.Size = New System.Drawing.Size(24, 24)
        Me.HelpIcon3.TabIndex = 8
        '
        'UiButtonChangeDirectoryChecked
        '
        Me.UiButtonChangeDirectoryChecked.HighlightActiveButton = False
        Me.UiButtonChangeDirectoryChecked.Location = New System.Drawing.Point(239, 64)
        Me.UiButtonChangeDirectoryChecked.Name = "UiButtonChangeDirectoryChecked"
        Me.UiButtonChangeDirectoryChecked.Size = New System.Drawing.Size(209, 23)
        Me.UiButtonChangeDirectoryChecked.TabIndex = 7
        Me.UiButtonChangeDirectoryChecked.Text = "Change Directory Checked Reports"
        Me.UiButtonChangeDirectoryChecked.UseCompatibleTextRendering = True
        Me.UiButtonChangeDirectoryChecked.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButton2
        '
        Me.UiButton2.Location = New System.Drawing.Point(594, 36)
        Me.UiButton2.Name = "UiButton2"
        Me.UiButton2.Size = New System.Drawing.Size(75, 23)
        Me.UiButton2.TabIndex = 6
        Me.UiButton2.Text = "UiButton2"
        Me.UiButton2.Visible = False
        Me.UiButton2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonDeleteReports
        '
        Me.UiButtonDeleteReports.HighlightActiveButton = False
        Me.UiButtonDeleteReports.Location = New System.Drawing.Point(239, 6)
        Me.UiButtonDeleteReports.Name = "UiButtonDeleteReports"
        Me.UiButtonDeleteReports.Size = New System.Drawing.Size(209, 23)
        Me.UiButtonDeleteReports.TabIndex = 3
        Me.UiButtonDeleteReports.Text = "Mark Checked Reports for Deletion"
        Me.UiButtonDeleteReports.UseCompatibleTextRendering = True
        Me.UiButtonDeleteReports.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonUpdateReports
        '
        Me.UiButtonUpdateReports.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UiButtonUpdateReports.HighlightActiveButton = False
        Me.UiButtonUpdateReports.Location = New System.Drawing.Point(912, 74)
        Me.UiButtonUpdateReports.Name = "UiButtonUpdateReports"
        Me.UiButtonUpdateReports.Size = New System.Drawing.Size(311, 23)
        Me.UiButtonUpdateReports.TabIndex = 3
        Me.UiButtonUpdateReports.Text = "Update Reports"
        Me.UiButtonUpdateReports.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiCheckBoxFitGrid
        '
        Me.UiCheckBoxFitGrid.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxFitGrid.Location = New System.Drawing.Point(454, 63)
        Me.UiCheckBoxFitGrid.Name = "UiCheckBoxFitGrid"
        Me.UiCheckBoxFitGrid.Size = New System.Drawing.Size(104, 23)
        Me.UiCheckBoxFitGrid.TabIndex = 2
        Me.UiCheckBoxFitGrid.Text = "Fit Grid"
        Me.UiCheckBoxFitGrid.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonCollapse
        '
        Me.UiButtonCollapse.HighlightActiveButton = False
        Me.UiButtonCollapse.Location = New System.Drawing.Point(120, 35)
        Me.UiButtonCollapse.Name = "UiButtonCollapse"
        Me.UiButtonCollapse.Size = New System.Drawing.Size(103, 23)
        Me.UiButtonCollapse.TabIndex = 0
        Me.UiButtonCollapse.Text = "Collapse All Groups"
        Me.UiButtonCollapse.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonExpand
        '
        Me.UiButtonExpand.HighlightActiveButton = False
        Me.UiButtonExpand.Location = New System.Drawing.Point(120, 6)
        Me.UiButtonExpand.Name = "UiButtonExpand"
        Me.UiButtonExpand.Size = New System.Drawing.Size(103, 23)
        Me.UiButtonExpand.TabIndex = 0
        Me.UiButtonExpand.Text = "Expand All Groups"
        Me.UiButtonExpand.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiButtonGetReportData
        '
        Me.UiButtonGetReportData.HighlightActiveButton = False
        Me.UiButtonGetReportData.Location = New System.Drawing.Point(6, 6)
        Me.UiButtonGetReportData.Name = "UiButtonGetReportData"
        Me.UiButtonGetReportData.Size = New System.Drawing.Size(99, 23)
        Me.UiButtonGetReportData.TabIndex = 0
        Me.UiButtonGetReportData.Text = "Get Report Data"
        Me.UiButtonGetReportData.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'OpenFileScenario
        '
        Me.OpenFileScenario.DefaultExt = "RExml"
        Me.OpenFileScenario.Filter = "Report Edit Scenarios|*.RExml"
        '
        'SaveFileScenario
        '
        Me.SaveFileScenario.DefaultExt = "RExml"
        Me.SaveFileScenario.Filter = "Report Edit Scenarios|*.RExml"
        '
        'ReportCtl_28
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UiGroupBoxReport)
        Me.Controls.Add(Me.UiGroupBoxControl)
        Me.Name = "ReportCtl_28"
        Me.Size = New System.Drawing.Size(1226, 1011)
        CType(Me.UiGroupBoxReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxReport.ResumeLayout(False)
        CType(Me.GridEXReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBoxControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxControl.ResumeLayout(False)
        CType(Me.UiGroupBoxStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxStatus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageListReport As System.Windows.Forms.ImageList
    Friend WithEvents MasterMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents TimerMeta As System.Windows.Forms.Timer
    Friend WithEvents UiGroupBoxReport As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents FindGridEx1 As FindGridEx
    Friend WithEvents HelpIconGrid As HelpIcon
    Friend WithEvents HelpIcon1 As HelpIcon
    Friend WithEvents GridEXReport As Janus.Windows.GridEX.GridEX
    Friend WithEvents StatusDashboard As DemandTools.StatusNewUI
    Friend WithEvents StatusReport As DemandTools.StatusNewUI
    Friend WithEvents UiGroupBoxControl As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiGroupBoxStatus As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents UiButtonUnMarkReportsForDeletion As Janus.Windows.EditControls.UIButton
    Friend WithEvents HelpIcon3 As DemandTools.HelpIcon
    Friend WithEvents UiButtonChangeDirectoryChecked As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButton2 As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonDeleteReports As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonUpdateReports As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiCheckBoxFitGrid As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents UiButtonCollapse As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonExpand As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonGetReportData As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonLoadScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonSaveScenario As Janus.Windows.EditControls.UIButton
    Friend WithEvents OpenFileScenario As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileScenario As System.Windows.Forms.SaveFileDialog
    Friend WithEvents HelpIcon2 As HelpIcon
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
End Class

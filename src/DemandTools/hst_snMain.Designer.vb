<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class hst_snMain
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
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme()
        Me.PanelTool = New System.Windows.Forms.Panel()
        Me.ToolStripMain = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonFieldAnalyze = New System.Windows.Forms.ToolStripButton()
        Me.UiStatusBarMain = New Janus.Windows.UI.StatusBar.UIStatusBar()
        Me.UiStatusBarPanelUser = New Janus.Windows.UI.StatusBar.UIStatusBarPanel()
        Me.UiStatusBarPanelApi = New Janus.Windows.UI.StatusBar.UIStatusBarPanel()
        Me.UiStatusBarPanelStatus = New Janus.Windows.UI.StatusBar.UIStatusBarPanel()
        Me.UiStatusBarPanelAssignmentRule = New Janus.Windows.UI.StatusBar.UIStatusBarPanel()
        Me.ReloginTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ImageListMain = New System.Windows.Forms.ImageList(Me.components)
        Me.officeFormAdornerMain = New Janus.Windows.Ribbon.OfficeFormAdorner(Me.components)
        Me.VisualStyleManager = New Janus.Windows.Common.VisualStyleManager(Me.components)
        Me.ToolStripMain.SuspendLayout()
        CType(Me.officeFormAdornerMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelTool
        '
        Me.PanelTool.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTool.Location = New System.Drawing.Point(0, 25)
        Me.PanelTool.Name = "PanelTool"
        Me.PanelTool.Size = New System.Drawing.Size(1280, 812)
        Me.PanelTool.TabIndex = 0
        '
        'ToolStripMain
        '
        Me.ToolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonHome, Me.ToolStripButtonFieldAnalyze})
        Me.ToolStripMain.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMain.Name = "ToolStripMain"
        Me.ToolStripMain.Size = New System.Drawing.Size(1280, 25)
        Me.ToolStripMain.TabIndex = 1
        '
        'ToolStripButtonHome
        '
        Me.ToolStripButtonHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonHome.Name = "ToolStripButtonHome"
        Me.ToolStripButtonHome.Text = "Welcome Screen"
        '
        'ToolStripButtonFieldAnalyze
        '
        Me.ToolStripButtonFieldAnalyze.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonFieldAnalyze.Name = "ToolStripButtonFieldAnalyze"
        Me.ToolStripButtonFieldAnalyze.Text = "Field Analyze"
        '
        'UiStatusBarMain
        '
        Me.UiStatusBarMain.Location = New System.Drawing.Point(0, 837)
        Me.UiStatusBarMain.Name = "UiStatusBarMain"
        Me.UiStatusBarMain.Panels.AddRange(New Janus.Windows.UI.StatusBar.UIStatusBarPanel() {Me.UiStatusBarPanelUser, Me.UiStatusBarPanelApi, Me.UiStatusBarPanelStatus, Me.UiStatusBarPanelAssignmentRule})
        Me.UiStatusBarMain.Size = New System.Drawing.Size(1280, 23)
        Me.UiStatusBarMain.TabIndex = 2
        '
        'UiStatusBarPanelUser
        '
        Me.UiStatusBarPanelUser.Key = "User"
        '
        'UiStatusBarPanelApi
        '
        Me.UiStatusBarPanelApi.Key = "ApiLimits"
        '
        'UiStatusBarPanelStatus
        '
        Me.UiStatusBarPanelStatus.Key = "Status"
        '
        'UiStatusBarPanelAssignmentRule
        '
        Me.UiStatusBarPanelAssignmentRule.Key = "AssignmentRule"
        Me.UiStatusBarPanelAssignmentRule.ForeColor = System.Drawing.Color.Red
        '
        'ReloginTimer
        '
        Me.ReloginTimer.Interval = 7190000
        '
        'ImageListMain
        '
        Me.ImageListMain.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListMain.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListMain.TransparentColor = System.Drawing.Color.Transparent
        '
        'officeFormAdornerMain
        '
        Me.officeFormAdornerMain.Form = Me
        Me.officeFormAdornerMain.VisualStyle = Janus.Windows.Ribbon.VisualStyle.Office2007
        '
        'VisualStyleManager
        '
        JanusColorScheme1.HighlightTextColor = System.Drawing.SystemColors.HighlightText
        JanusColorScheme1.Name = "Scheme0"
        JanusColorScheme1.OfficeCustomColor = System.Drawing.Color.SteelBlue
        JanusColorScheme1.VisualStyle = CType(5, Janus.Windows.Common.VisualStyle)
        Me.VisualStyleManager.ColorSchemes.Add(JanusColorScheme1)
        Me.VisualStyleManager.DefaultColorScheme = "Scheme0"
        '
        'hst_snMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1280, 860)
        Me.Controls.Add(Me.PanelTool)
        Me.Controls.Add(Me.UiStatusBarMain)
        Me.Controls.Add(Me.ToolStripMain)
        Me.Name = "hst_snMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DemandTools"
        Me.ToolStripMain.ResumeLayout(False)
        Me.ToolStripMain.PerformLayout()
        CType(Me.officeFormAdornerMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelTool As System.Windows.Forms.Panel
    Friend WithEvents ToolStripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonFieldAnalyze As System.Windows.Forms.ToolStripButton
    Friend WithEvents UiStatusBarMain As Janus.Windows.UI.StatusBar.UIStatusBar
    Friend WithEvents UiStatusBarPanelUser As Janus.Windows.UI.StatusBar.UIStatusBarPanel
    Friend WithEvents UiStatusBarPanelApi As Janus.Windows.UI.StatusBar.UIStatusBarPanel
    Friend WithEvents UiStatusBarPanelStatus As Janus.Windows.UI.StatusBar.UIStatusBarPanel
    Friend WithEvents UiStatusBarPanelAssignmentRule As Janus.Windows.UI.StatusBar.UIStatusBarPanel
    Friend WithEvents ReloginTimer As System.Windows.Forms.Timer
    Friend WithEvents ImageListMain As System.Windows.Forms.ImageList
    Friend WithEvents officeFormAdornerMain As Janus.Windows.Ribbon.OfficeFormAdorner
    Friend WithEvents VisualStyleManager As Janus.Windows.Common.VisualStyleManager
End Class

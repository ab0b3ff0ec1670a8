Namespace SupportControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WelcomScreen2
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents AxWebBrowserToday As System.Windows.Forms.WebBrowser

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    Friend WithEvents ExplorerBar1 As Janus.Windows.ExplorerBar.ExplorerBar
    Friend WithEvents UiGroupBox2 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents VisualStyleManagerMain As Janus.Windows.Common.VisualStyleManager
    Friend WithEvents _panelHomePage As System.Windows.Forms.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ExplorerBarGroup1 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WelcomScreen2))
        Dim ExplorerBarGroup2 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup
        Dim ExplorerBarItem1 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem2 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem3 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem4 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem5 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem6 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem7 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem8 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem9 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem10 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarGroup3 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup
        Dim ExplorerBarItem11 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem12 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem13 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem14 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarGroup4 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup
        Dim ExplorerBarItem15 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem16 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarGroup5 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup
        Dim ExplorerBarItem17 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarGroup6 As Janus.Windows.ExplorerBar.ExplorerBarGroup = New Janus.Windows.ExplorerBar.ExplorerBarGroup
        Dim ExplorerBarItem18 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem19 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem20 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim ExplorerBarItem21 As Janus.Windows.ExplorerBar.ExplorerBarItem = New Janus.Windows.ExplorerBar.ExplorerBarItem
        Dim JanusColorScheme1 As Janus.Windows.Common.JanusColorScheme = New Janus.Windows.Common.JanusColorScheme
        Me.ExplorerBar1 = New Janus.Windows.ExplorerBar.ExplorerBar
        Me.UiGroupBox2 = New Janus.Windows.EditControls.UIGroupBox
        Me._panelHomePage = New System.Windows.Forms.Panel
        Me.AxWebBrowserToday = New System.Windows.Forms.WebBrowser
        Me.VisualStyleManagerMain = New Janus.Windows.Common.VisualStyleManager(Me.components)
        CType(Me.ExplorerBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox2.SuspendLayout()
        Me._panelHomePage.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExplorerBar1
        '
        Me.ExplorerBar1.Dock = System.Windows.Forms.DockStyle.Left
        ExplorerBarGroup1.Expandable = False
        ExplorerBarGroup1.Expanded = False
        ExplorerBarGroup1.Icon = CType(resources.GetObject("ExplorerBarGroup1.Icon"), System.Drawing.Icon)
        ExplorerBarGroup1.Key = "WelcomeScreen"
        ExplorerBarGroup1.Text = "DemandTools Today"
        ExplorerBarGroup2.Icon = CType(resources.GetObject("ExplorerBarGroup2.Icon"), System.Drawing.Icon)
        ExplorerBarItem1.Image = CType(resources.GetObject("ExplorerBarItem1.Image"), System.Drawing.Image)
        ExplorerBarItem1.Key = "massimpact"
        ExplorerBarItem1.Text = "MassImpact"
        ExplorerBarItem2.Image = CType(resources.GetObject("ExplorerBarItem2.Image"), System.Drawing.Image)
        ExplorerBarItem2.Key = "masseffect"
        ExplorerBarItem2.Text = "MassEffect"
        ExplorerBarItem3.Image = CType(resources.GetObject("ExplorerBarItem3.Image"), System.Drawing.Image)
        ExplorerBarItem3.Key = "powergrid"
        ExplorerBarItem3.Text = "PowerGrid"
        ExplorerBarItem4.Image = CType(resources.GetObject("ExplorerBarItem4.Image"), System.Drawing.Image)
        ExplorerBarItem4.Key = "ro"
        ExplorerBarItem4.Text = "Reassign Ownership"
        ExplorerBarItem5.Image = CType(resources.GetObject("ExplorerBarItem5.Image"), System.Drawing.Image)
        ExplorerBarItem5.Key = "massbackup"
        ExplorerBarItem5.Text = "MassBackup"
        ExplorerBarItem6.Image = CType(resources.GetObject("ExplorerBarItem6.Image"), System.Drawing.Image)
        ExplorerBarItem6.Key = "massbulkbackup"
        ExplorerBarItem6.Text = "BulkBackup"
        ExplorerBarItem7.Image = CType(resources.GetObject("ExplorerBarItem7.Image"), System.Drawing.Image)
        ExplorerBarItem7.Key = "masschange"
        ExplorerBarItem7.Text = "MassChange"
        ExplorerBarItem7.Visible = False
        ExplorerBarItem8.Image = CType(resources.GetObject("ExplorerBarItem8.Image"), System.Drawing.Image)
        ExplorerBarItem8.Key = "masschangebatch"
        ExplorerBarItem8.Text = "MassChange Batch"
        ExplorerBarItem8.Visible = False
        ExplorerBarItem9.Image = CType(resources.GetObject("ExplorerBarItem9.Image"), System.Drawing.Image)
        ExplorerBarItem9.Key = "zipfix"
        ExplorerBarItem9.Text = "ZipFix"
        ExplorerBarItem9.Visible = False
        ExplorerBarItem10.Image = CType(resources.GetObject("ExplorerBarItem10.Image"), System.Drawing.Image)
        ExplorerBarItem10.Key = "reportedit"
        ExplorerBarItem10.Text = "ReportEdit"
        ExplorerBarGroup2.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem1, ExplorerBarItem2, ExplorerBarItem3, ExplorerBarItem4, ExplorerBarItem5, ExplorerBarItem6, ExplorerBarItem7, ExplorerBarItem8, ExplorerBarItem9, ExplorerBarItem10})
        ExplorerBarGroup2.Key = "maintenance"
        ExplorerBarGroup2.Text = "Maintenance"
        ExplorerBarGroup3.Icon = CType(resources.GetObject("ExplorerBarGroup3.Icon"), System.Drawing.Icon)
        ExplorerBarItem11.Image = CType(resources.GetObject("ExplorerBarItem11.Image"), System.Drawing.Image)
        ExplorerBarItem11.Key = "SingleTableDedupe"
        ExplorerBarItem11.Text = "Single Table Dedupe"
        ExplorerBarItem12.Image = CType(resources.GetObject("ExplorerBarItem12.Image"), System.Drawing.Image)
        ExplorerBarItem12.Key = "lead2contactdedupe"
        ExplorerBarItem12.Text = "Lead -> Contact Deduplication"
        ExplorerBarItem12.Visible = False
        ExplorerBarItem13.Image = CType(resources.GetObject("ExplorerBarItem13.Image"), System.Drawing.Image)
        ExplorerBarItem13.Key = "lead2accountdedupe"
        ExplorerBarItem13.Text = "Lead -> Account Deduplication"
        ExplorerBarItem13.Visible = False
        ExplorerBarItem14.Image = CType(resources.GetObject("ExplorerBarItem14.Image"), System.Drawing.Image)
        ExplorerBarItem14.Key = "leadconversion"
        ExplorerBarItem14.Text = "Lead Conversion"
        ExplorerBarGroup3.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem11, ExplorerBarItem12, ExplorerBarItem13, ExplorerBarItem14})
        ExplorerBarGroup3.Key = "cleansing"
        ExplorerBarGroup3.Text = "Cleansing"
        ExplorerBarGroup4.Icon = CType(resources.GetObject("ExplorerBarGroup4.Icon"), System.Drawing.Icon)
        ExplorerBarItem15.Image = CType(resources.GetObject("ExplorerBarItem15.Image"), System.Drawing.Image)
        ExplorerBarItem15.Key = "findids"
        ExplorerBarItem15.Text = "Find/Report ID's"
        ExplorerBarItem16.Image = CType(resources.GetObject("ExplorerBarItem16.Image"), System.Drawing.Image)
        ExplorerBarItem16.Key = "ReportView"
        ExplorerBarItem16.Text = "Report Manager"
        ExplorerBarItem16.Visible = False
        ExplorerBarItem21.Image = CType(resources.GetObject("ExplorerBarItem15.Image"), System.Drawing.Image)
        ExplorerBarItem21.Key = "connect"
        ExplorerBarItem21.Text = "EmailConnect"
        ExplorerBarGroup4.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem15, ExplorerBarItem16, ExplorerBarItem21})
        ExplorerBarGroup4.Key = "discovery"
        ExplorerBarGroup4.Text = "Discovery"
        ExplorerBarGroup5.Icon = CType(resources.GetObject("ExplorerBarGroup5.Icon"), System.Drawing.Icon)
        ExplorerBarItem17.Image = CType(resources.GetObject("ExplorerBarItem17.Image"), System.Drawing.Image)
        ExplorerBarItem17.Key = "addressverification"
        ExplorerBarItem17.Text = "Address Verification"
        ExplorerBarGroup5.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem17})
        ExplorerBarGroup5.Key = "verification"
        ExplorerBarGroup5.Text = "Verification"
        ExplorerBarGroup5.Visible = False
        ExplorerBarGroup6.Icon = CType(resources.GetObject("ExplorerBarGroup6.Icon"), System.Drawing.Icon)
        ExplorerBarItem18.Image = CType(resources.GetObject("ExplorerBarItem18.Image"), System.Drawing.Image)
        ExplorerBarItem18.Key = "options"
        ExplorerBarItem18.Text = "Options"
        ExplorerBarItem19.Key = "help"
        ExplorerBarItem19.Text = "Help"
        ExplorerBarItem20.Key = "about"
        ExplorerBarItem20.Text = "About"
        ExplorerBarGroup6.Items.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarItem() {ExplorerBarItem18, ExplorerBarItem19, ExplorerBarItem20})
        ExplorerBarGroup6.Key = "Group3"
        ExplorerBarGroup6.Text = "Preferences"
        Me.ExplorerBar1.Groups.AddRange(New Janus.Windows.ExplorerBar.ExplorerBarGroup() {ExplorerBarGroup1, ExplorerBarGroup2, ExplorerBarGroup3, ExplorerBarGroup4, ExplorerBarGroup5, ExplorerBarGroup6})
        Me.ExplorerBar1.Location = New System.Drawing.Point(0, 0)
        Me.ExplorerBar1.Name = "ExplorerBar1"
        Me.ExplorerBar1.Size = New System.Drawing.Size(200, 602)
        Me.ExplorerBar1.TabIndex = 0
        Me.ExplorerBar1.Text = "ExplorerBar1"
        Me.ExplorerBar1.TopMargin = 15
        Me.ExplorerBar1.VisualStyleManager = Me.VisualStyleManagerMain
        '
        'UiGroupBox2
        '
        Me.UiGroupBox2.BackColor = System.Drawing.Color.White
        Me.UiGroupBox2.Controls.Add(Me._panelHomePage)
        Me.UiGroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox2.Location = New System.Drawing.Point(200, 0)
        Me.UiGroupBox2.Name = "UiGroupBox2"
        Me.UiGroupBox2.Size = New System.Drawing.Size(554, 602)
        Me.UiGroupBox2.TabIndex = 2
        Me.UiGroupBox2.VisualStyleManager = Me.VisualStyleManagerMain
        '
        '_panelHomePage
        '
        Me._panelHomePage.Controls.Add(Me.AxWebBrowserToday)
        Me._panelHomePage.Dock = System.Windows.Forms.DockStyle.Fill
        Me._panelHomePage.Location = New System.Drawing.Point(3, 8)
        Me._panelHomePage.Name = "_panelHomePage"
        Me._panelHomePage.Size = New System.Drawing.Size(548, 591)
        Me._panelHomePage.TabIndex = 7
        '
        'AxWebBrowserToday
        '
        Me.AxWebBrowserToday.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AxWebBrowserToday.Location = New System.Drawing.Point(0, 0)
        Me.AxWebBrowserToday.MinimumSize = New System.Drawing.Size(20, 20)
        Me.AxWebBrowserToday.Name = "AxWebBrowserToday"
        Me.AxWebBrowserToday.ScriptErrorsSuppressed = True
        Me.AxWebBrowserToday.Size = New System.Drawing.Size(548, 591)
        Me.AxWebBrowserToday.TabIndex = 4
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
        'WelcomScreen2
        '
        Me.Controls.Add(Me.UiGroupBox2)
        Me.Controls.Add(Me.ExplorerBar1)
        Me.Name = "WelcomScreen2"
        Me.Size = New System.Drawing.Size(754, 602)
        CType(Me.ExplorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UiGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox2.ResumeLayout(False)
        Me._panelHomePage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace

''' <summary>
''' The main window. It hosts one tool at a time in PanelTool, starting with the welcome screen,
''' or the tool of a scenario file given on the command line. Each tool is created on first use and
''' kept, so switching back keeps its state. Status bar panels: 0 user and organisation, 1 API
''' use, 2 status text, 3 assignment rule warning.
''' </summary>
Public Class hst_snMain

    Friend WelcomeScreen As SupportControls.WelcomScreen2
    Friend MassChange18 As mc18
    Friend MassEffectNewTool As MassEffectNew
    Friend PowerGRID1 As PowerGrid
    Friend ReassignOwner As ReassignOwnerCtl
    Friend MassBackup1 As MassBackup
    Friend MassBulkBackup1 As MassBulkBackup
    Friend ReportEdit28 As ReportCtl_28
    Friend SingleTableDedupe As SingleTableDedupe26
    Friend leadConverstionCtl1 As LeadConverstionCtl
    Friend FindIDsNewMainControl As FindIDs_2
    Friend EmailConnect1 As EmailConnect
    Friend FieldAnalyze1 As FieldAnalyze

    Private _toolTitle As String = ""
    Private _standardStdImages As Image()
    Private _alternateStdImages As Image()

    Public Sub New()
        InitializeComponent()
        ' No art ships for the row icons: plain squares stand in. The four Single Table Dedupe
        ' positions (master, servant, custom merge, automatic) get a colour each, and the
        ' alternate set other colours; position 32 is the tools' "view in Salesforce" button.
        _standardStdImages = {Swatch(Color.Gold), Swatch(Color.Silver), Swatch(Color.Orange), Swatch(Color.LightSkyBlue)}
        _alternateStdImages = {Swatch(Color.ForestGreen), Swatch(Color.Firebrick), Swatch(Color.MediumPurple), Swatch(Color.SteelBlue)}
        For i As Integer = 0 To 32
            ImageListMain.Images.Add(Swatch(Color.Transparent))
        Next
        SwapImages(False)
    End Sub

    Private Shared Function Swatch(ByVal fill As Color) As Bitmap
        Dim bmp As New Bitmap(16, 16)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(fill)
        End Using
        Return bmp
    End Function

    Private Sub hst_snMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        officeFormAdornerMain.VisualStyle = DTGlobalPrims.VisualStyleInformationDT.FormAdornerVisualStyle
        officeFormAdornerMain.OfficeColorScheme = DTGlobalPrims.VisualStyleInformationDT.FormAdornerVisualStyleOfficeColorScheme
        VisualStyleManager.ColorSchemes.Item(0).OfficeColorScheme = DTGlobalPrims.VisualStyleInformationDT.OfficeColorScheme
        UiStatusBarMain.Panels(0).Text = DTGlobalUserVars.CurrentUserFullName & " (" & DTGlobalUserVars.CompanyName & ")"
        SetAssignmentRuleWarning()
        ShowApiLimits()
        If Not DTGlobalPrims.commandLineParse.UseScenario AndAlso Not DTGlobalPrims.PowerGridOnly Then ShowWelcomeScreen()
    End Sub

    ''' <summary>
    ''' Runs once the window is on screen, so the tools' Load handlers run before their batch
    ''' entry.
    ''' </summary>
    Private Async Sub hst_snMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If DTGlobalPrims.commandLineParse.UseScenario Then
            Await RunScenarioAsync()
        ElseIf DTGlobalPrims.PowerGridOnly Then
            Await ShowPowerGridAsync()
        End If
    End Sub

    Private Sub hst_snMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        util.EndDemandTools(True)
    End Sub

    Private Sub ToolStripButtonHome_Click(sender As Object, e As EventArgs) Handles ToolStripButtonHome.Click
        ShowWelcomeScreen()
    End Sub

    Private Async Sub ToolStripButtonFieldAnalyze_Click(sender As Object, e As EventArgs) Handles ToolStripButtonFieldAnalyze.Click
        Await ShowFieldAnalyzeAsync()
    End Sub

    ''' <summary>
    ''' Refreshes the session before it runs out; the login starts the timer.
    ''' </summary>
    Private Sub ReloginTimer_Tick(sender As Object, e As EventArgs) Handles ReloginTimer.Tick
        Try
            sfUtility.CheckSessionTime(True)
        Catch ex As Exception
            DTGlobalLogFile.WriteException(ex, "Relogin")
        End Try
    End Sub

#Region "Window text, status bar, styles, images, help"

    ''' <summary>
    ''' Title: program, current tool and the file name of its current scenario, if any.
    ''' </summary>
    Public Sub ShowFormTxt()
        Dim title As String = MainWindowStringStart
        If _toolTitle.Length > 0 Then title &= " - " & _toolTitle
        Dim tool As UserControl = DTGlobalPrims.CurrentUserControl
        If Not IsNothing(tool) AndAlso util.checkProperty(tool, "CurrentScenarioFile") Then
            Dim scenario As String = CStr(CObj(tool).CurrentScenarioFile)
            If Not String.IsNullOrEmpty(scenario) Then title &= " - " & IO.Path.GetFileName(scenario)
        End If
        Me.Text = title
    End Sub

    ''' <summary>
    ''' Shows the API use that came back with the last Salesforce call.
    ''' </summary>
    Public Sub ShowApiLimits()
        Dim limits As salesforce.Sforce.LimitInfoHeader = globalSforce.LimitInfoHeaderValue
        If IsNothing(limits) OrElse IsNothing(limits.limitInfo) OrElse limits.limitInfo.Length = 0 Then
            UiStatusBarMain.Panels(1).Text = ""
        Else
            UiStatusBarMain.Panels(1).Text = "API calls: " & limits.limitInfo(0).current.ToString("N0") & " of " & limits.limitInfo(0).limit.ToString("N0")
        End If
    End Sub

    Public Sub SetAssignmentRuleWarning()
        If DTGlobalPrims.UseDefaultAssignmentRule Then
            UiStatusBarMain.Panels(3).Text = "Default assignment rule is in use"
        Else
            UiStatusBarMain.Panels(3).Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Applies the current visual style to the window and every tool it holds.
    ''' </summary>
    Public Sub SetAllVSMs()
        util.setVisualStyleManager(DTGlobalPrims.VisualStyleInformationDT, Me)
    End Sub

    ''' <summary>
    ''' Puts the standard or the alternate Single Table Dedupe icons at their positions in the
    ''' image list the tools' grids share.
    ''' </summary>
    Public Sub SwapImages(ByVal useAlternate As Boolean)
        Dim source As Image() = If(useAlternate, _alternateStdImages, _standardStdImages)
        For i As Integer = 0 To source.Length - 1
            ImageListMain.Images(DTConstants.ImageIdx.STD_Master + i) = source(i)
        Next
    End Sub

    ''' <summary>
    ''' Opens a help page; an empty page id opens the help start page.
    ''' </summary>
    Public Sub ShowHelp(ByVal pageId As String)
        Try
            If pageId.Length > 0 Then
                Process.Start(DTGlobalPrims.HelpUrl & "?pageid=" & pageId)
            Else
                Process.Start(DTGlobalPrims.HelpUrl)
            End If
        Catch ex As Exception
            MsgBox("Could not open the help page " & DTGlobalPrims.HelpUrl & ": " & ex.Message, MsgBoxStyle.Information, "DemandTools")
        End Try
    End Sub

#End Region

#Region "Tools"

    ''' <summary>
    ''' Docks the tool in the window on its first showing and hides the others.
    ''' </summary>
    Private Sub ShowTool(ByVal tool As UserControl, ByVal title As String)
        If Not PanelTool.Controls.Contains(tool) Then
            tool.Dock = DockStyle.Fill
            PanelTool.Controls.Add(tool)
            util.setVisualStyleManager(DTGlobalPrims.VisualStyleInformationDT, tool)
            If util.checkProperty(tool, "ShowHelpIcons") Then CObj(tool).ShowHelpIcons = DTGlobalPrims.ShowHelpIcons
        End If
        For Each c As Control In PanelTool.Controls
            c.Visible = c Is tool
        Next
        DTGlobalPrims.CurrentUserControl = tool
        _toolTitle = title
        ShowFormTxt()
    End Sub

    Friend Sub ShowWelcomeScreen()
        If IsNothing(WelcomeScreen) Then WelcomeScreen = New SupportControls.WelcomScreen2
        ShowTool(WelcomeScreen, "")
        WelcomeScreen.NewsAndUpdates = DTGlobalPrims.TodayScreenURL
    End Sub

    ' Each opener shows its tool at once and lets the window paint (Task.Yield) before the tool
    ' loads its Salesforce data on the UI thread.

    Public Async Function ShowMassChange18Async() As Task
        If IsNothing(MassChange18) Then
            MassChange18 = New mc18
            MassChange18.sfImageList = ImageListMain
            MassChange18.ShowPrompts = DTGlobalUserVars.ShowPrompts
        End If
        ShowTool(MassChange18, "MassImpact")
        Await Task.Yield()
        MassChange18.FillDedupeObjects()
    End Function

    Public Async Function ShowMassEffectNewToolAsync() As Task
        If IsNothing(MassEffectNewTool) Then MassEffectNewTool = New MassEffectNew
        ShowTool(MassEffectNewTool, "MassEffect")
        Await Task.Yield()
        MassEffectNewTool.LoadCacheMetaData()
    End Function

    ''' <summary>
    ''' Ready when this returns: Field Analyze hands PowerGRID1 its data right after the call.
    ''' </summary>
    Public Function ShowPowerGridAsync() As Task
        If IsNothing(PowerGRID1) Then PowerGRID1 = New PowerGrid
        ShowTool(PowerGRID1, "PowerGrid")
        PowerGRID1.StartupControl()
        Return Task.CompletedTask
    End Function

    Public Async Function ShowReassignOwnerToolAsync() As Task
        If IsNothing(ReassignOwner) Then
            ReassignOwner = New ReassignOwnerCtl
            ReassignOwner.ShowPrompts = DTGlobalUserVars.ShowPrompts
        End If
        ShowTool(ReassignOwner, "Reassign Ownership")
        Await Task.Yield()
        ReassignOwner.startupCtl()
    End Function

    Public Async Function ShowMassBackupAsync() As Task
        If IsNothing(MassBackup1) Then MassBackup1 = New MassBackup
        ShowTool(MassBackup1, "MassBackup")
        Await Task.Yield()
        MassBackup1.mcLoad()
    End Function

    Public Async Function ShowMassBulkBackupAsync() As Task
        If IsNothing(MassBulkBackup1) Then MassBulkBackup1 = New MassBulkBackup
        ShowTool(MassBulkBackup1, "BulkBackup")
        Await Task.Yield()
        MassBulkBackup1.mcLoad()
    End Function

    Public Async Function ShowReportEdit28Async() As Task
        If IsNothing(ReportEdit28) Then ReportEdit28 = New ReportCtl_28
        ShowTool(ReportEdit28, "ReportEdit")
        Await Task.Yield()
        ReportEdit28.ControlStartup()
    End Function

    Public Async Function ShowStdAsync() As Task
        If IsNothing(SingleTableDedupe) Then
            SingleTableDedupe = New SingleTableDedupe26
            SingleTableDedupe.SchedData = New ScheduleData
            SingleTableDedupe.SfImageList = ImageListMain
            SingleTableDedupe.ShowPrompts = DTGlobalUserVars.ShowPrompts
        End If
        ShowTool(SingleTableDedupe, "Single Table Dedupe")
        Await Task.Yield()
        SingleTableDedupe.FillDedupeObjects()
    End Function

    Public Async Function ShowLeadConversionToolAsync() As Task
        If IsNothing(leadConverstionCtl1) Then
            leadConverstionCtl1 = New LeadConverstionCtl
            leadConverstionCtl1.SfImageList = ImageListMain
        End If
        ShowTool(leadConverstionCtl1, "Lead Conversion")
        Await Task.Yield()
        leadConverstionCtl1.StartupControl()
    End Function

    Public Async Function ShowNewFindIDsAsync() As Task
        If IsNothing(FindIDsNewMainControl) Then
            FindIDsNewMainControl = New FindIDs_2
            FindIDsNewMainControl.ShowPrompts = DTGlobalUserVars.ShowPrompts
        End If
        ShowTool(FindIDsNewMainControl, "Find/Report IDs")
        Await Task.Yield()
        FindIDsNewMainControl.FillDedupeObjects()
    End Function

    ''' <summary>
    ''' Field Analyze has no welcome-screen item; the window's toolbar opens it.
    ''' </summary>
    Public Async Function ShowFieldAnalyzeAsync() As Task
        If IsNothing(FieldAnalyze1) Then FieldAnalyze1 = New FieldAnalyze
        ShowTool(FieldAnalyze1, "Field Analyze")
        Await Task.Yield()
        FieldAnalyze1.StartupControl()
    End Function

    Public Async Function ShowEmailConnectAsync() As Task
        If IsNothing(EmailConnect1) Then
            EmailConnect1 = New EmailConnect
            EmailConnect1.ShowPrompts = DTGlobalUserVars.ShowPrompts
        End If
        ShowTool(EmailConnect1, "EmailConnect")
        Await Task.Yield()
    End Function

#End Region

#Region "Scenario file from the command line"

    ''' <summary>
    ''' Hands the scenario file of the command line to its tool's batch entry; the extension picks
    ''' the tool (the extension each tool saves its scenarios with). With "loadonly" the scenario is
    ''' only loaded for editing; otherwise the tool runs it and, by its schedule data, ends the
    ''' program when done.
    ''' </summary>
    Private Async Function RunScenarioAsync() As Task
        Dim cmd As Utility.CommandParser = DTGlobalPrims.commandLineParse
        Dim run As Boolean = Not cmd.LoadOnly
        Dim scenario As String = cmd.ScenarioFile
        Select Case cmd.ScenarioExtension
            Case ".mixml"
                Await ShowMassChange18Async()
                MassChange18.BatchMode = run
                MassChange18.BatchScenario = scenario
                MassChange18.Scenario_loadScenario(scenario)
            Case ".mexml"
                Await ShowMassEffectNewToolAsync()
                ' Batch mode chains data load, scenario load and run; the run checks LoadOnly.
                MassEffectNewTool.BatchMode = True
                MassEffectNewTool.BatchScenario = scenario
                MassEffectNewTool.RunBatch(cmd.InputFile, cmd.InputTable)
            Case ".roxml"
                Await ShowReassignOwnerToolAsync()
                ReassignOwner.BatchMode = run
                ReassignOwner.loadScenario(scenario)
            Case ".stdxml", ".ddxml"
                Await ShowStdAsync()
                SingleTableDedupe.BatchExportOnlyFileName = cmd.ExportFile
                SingleTableDedupe.FormattedBatchExportFile = cmd.Formatted
                If run Then
                    SingleTableDedupe.FindDupes_RunBatchJob(scenario)
                Else
                    SingleTableDedupe.Scenario_LoadScenario(scenario)
                End If
            Case ".lcxml", ".l2cxml", ".l2axml"
                Await ShowLeadConversionToolAsync()
                leadConverstionCtl1.BatchMode = run
                leadConverstionCtl1.ExportFileName = cmd.ExportFile
                leadConverstionCtl1.ExportFileFormatted = cmd.Formatted
                leadConverstionCtl1.Hanlonate = cmd.Hanlonate
                leadConverstionCtl1.HanlonateField = cmd.HanlonateField
                If run Then
                    leadConverstionCtl1.LoadBatchScenario(scenario)
                Else
                    leadConverstionCtl1.LoadBatchScenarioVerbose(scenario)
                End If
            Case ".fidsxml"
                Await ShowNewFindIDsAsync()
                ' Batch mode chains data load, scenario load and matching; each step checks
                ' LoadOnly.
                FindIDsNewMainControl.BatchMode = True
                FindIDsNewMainControl.batchScenarioName = scenario
                FindIDsNewMainControl.batchDataFile = cmd.InputFile
                FindIDsNewMainControl.batchTableName = cmd.InputTable
                FindIDsNewMainControl.batchOutputFileName = cmd.ExportFile
                FindIDsNewMainControl.RunBatch()
            Case ".mdb"
                ' MassBackup has no scenario: the file named is the database to back up into.
                Await ShowMassBackupAsync()
                If run Then MassBackup1.RunInBatch(scenario)
            Case ".bbxml"
                Await ShowMassBulkBackupAsync()
                MassBulkBackup1.BatchMode = run
                MassBulkBackup1.RunBatch(cmd.ExportFile, scenario, cmd.Encoding)
            Case ".dexml"
                Dim export As New DataExport
                util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, export, export.officeFormAdornerDT)
                export.setHelpIconVisibility(export)
                export.BatchMode = run
                export.ShowPrompts = DTGlobalUserVars.ShowPrompts
                export.BatchFileName = cmd.ExportFile
                export.Show()
                export.dataExportBatch(scenario)
            Case ".ecxml"
                Await ShowEmailConnectAsync()
                EmailConnect1.BatchMode = run
                EmailConnect1.Scenario_loadScenario(scenario)
        End Select
    End Function

#End Region

End Class

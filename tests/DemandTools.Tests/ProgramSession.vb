' Shared test set-up: one login to the stand-in server (stubs/start.sh) through the program's own
' batch login and start code, for every test of the run. The tests share the program's globals, so
' they run one at a time.
Imports DemandTools
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module ProgramSession
    Public Const UserName As String = "admin@example.com"
    Public Const Password As String = "Welcome123"
    ''' <summary>The stand-in's port, as stubs/start.sh takes it (SF_HTTP_PORT).</summary>
    Friend ReadOnly StandInPort As String = If(Environment.GetEnvironmentVariable("SF_HTTP_PORT"), "8780")
    Private loggedIn As Boolean

    ''' <summary>Logs in once, as the start does for a batch run, and reads the session's data.</summary>
    Public Sub EnsureLoggedIn(Optional ByVal again As Boolean = False)
        ' Each test starts in the trial state.
        StartupGlobals.DTGlobalUserVars.IsTrial = True
        If Not loggedIn Or again Then LogIn()
        ' A batch run of an earlier test ends the program once the message loop idles (a modal box
        ' of this test would do that): the main window closes here, before this test uses it.
        GetType(Application).GetMethod("RaiseIdle", Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static).Invoke(Nothing, {EventArgs.Empty})
        ' And with the main window on screen: a batch run ends by closing it.
        If StartupGlobals.DTGlobalPrims.ToolsControl.IsDisposed Then
            StartupGlobals.DTGlobalPrims.ToolsControl = DemandTools.My.MyProject.Forms.hst_snMain
        End If
        If Not StartupGlobals.DTGlobalPrims.ToolsControl.Visible Then StartupGlobals.DTGlobalPrims.ToolsControl.Show()
    End Sub

    Private Sub LogIn()
        ' The install folder is this test's output folder, not the test host's.
        StartupGlobals.DTGlobalFiles.baseDir = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"
        StartupGlobals.DTGlobalPrims.TodayScreenURL = ""
        StartupGlobals.DTGlobalLogFile = New DTGlobals.LogFile
        StartupGlobals.DTGlobalPrims.commandLineParse = New DemandTools.Utility.CommandParser({"DemandTools.exe"})
        StartupGlobals.DTGlobalFentaLio = New FentaLio.AlvoRix_keymatch(StartupGlobals.DTGlobalFiles.BaseDirReplaceList(False))
        StartupGlobals.DTGlobalPrims.ToolsControl = DemandTools.My.MyProject.Forms.hst_snMain
        ' The stand-in's endpoint, as stubs/start.sh writes it to the settings.
        StartupGlobals.DTGlobalPrims.EndpointURL = "http://localhost:" & StandInPort & "/services/Soap/u/44.0"
        StartupGlobals.DTGlobalPrims.UseEndpointURL = True
        StartupGlobals.DTGlobalUserVars.CurrentUser = UserName
        StartupGlobals.DTGlobalUserVars.CurrentPassword = Password
        Dim login As New DT_Login
        login.goLoginBatch()
        Assert.Equal("Successful Login", login.LastLoginResult)
        DemandTools.My.MyApplication.ReadSessionInfo()
        loggedIn = True
    End Sub
End Module

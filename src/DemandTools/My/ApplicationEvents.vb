Namespace My

    Partial Friend Class MyApplication

        Private Const LoginSucceeded As String = "Successful Login"

        ''' <summary>
        ''' The start, before the main window: command line (settings file, scenario), log,
        ''' licence agreement, proxy, login, user and organisation data, licence check. A step that
        ''' fails ends the program here.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            e.Cancel = Not StartDemandTools()
        End Sub

        Private Function StartDemandTools() As Boolean
            AddHandler Me.UnhandledException, AddressOf MyApplication_UnhandledException
            Dim cmd As New Utility.CommandParser(Environment.GetCommandLineArgs())
            ' The globals have read the settings before this runs, so after a settings file is
            ' imported they read them again.
            If cmd.UseReg Then
                Dim settingsFile As New RegSaveRestore
                settingsFile.LoadSaveFile(cmd.Regfile)
                DTGlobalFiles = New DTGlobals.FileNames
                DTGlobalPrims = New DTGlobals.Primary
            End If
            DTGlobalDumpFile.UseLog = cmd.UseDumpLog
            DTGlobalPrims.useDumpLog = cmd.UseDumpLog
            DTGlobalPrims.commandLineParse = cmd
            DTGlobalPrims.TodayScreenURL = If(cmd.UseCustomTodayPage, cmd.CustomTodayPage, "")
            DTGlobalLogFile = New DTGlobals.LogFile
            DTGlobalFentaLio = New FentaLio.AlvoRix_keymatch(DTGlobalFiles.BaseDirReplaceList(False))

            ' A scenario run without "loadonly" has nobody to answer a prompt.
            Dim batch As Boolean = cmd.UseScenario AndAlso Not cmd.LoadOnly
            DTGlobalUserVars.ShowPrompts = Not batch
            If cmd.MIsScenarioError Then Return EndStart(cmd.MScenarioError)

            If Not GetSetting("DemandTools", "Validity_Agreement", "Accept", "").Equals("Yes") Then
                If batch Then Return EndStart("The licence agreement has not been accepted")
                Dim agree As New agreement
                util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, agree, agree.officeFormAdornerDT)
                agree.ShowDialog()
                If Not GetSetting("DemandTools", "Validity_Agreement", "Accept", "").Equals("Yes") Then Return False
            End If

            ProxySetting.ApplyProxy()
            ' The login starts the main window's relogin timer, so the window must exist first.
            DTGlobalPrims.ToolsControl = Global.DemandTools.hst_snMain
            If batch Then
                Dim batchLogin As New DT_Login
                batchLogin.goLoginBatch()
                If Not batchLogin.LastLoginResult.Equals(LoginSucceeded) Then Return EndStart("Login failed: " & DTGlobalUserVars.LoginErrorString)
            Else
                Do
                    Dim login As New DT_Login
                    util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, login, login.officeFormAdornerDT)
                    login.ShowDialog()
                    If login.LoginCancel Then Return False
                    If login.LastLoginResult.Equals(LoginSucceeded) Then Exit Do
                    MsgBox(DTGlobalUserVars.LoginErrorString, MsgBoxStyle.Critical, "DemandTools login")
                Loop
            End If

            ReadSessionInfo()
            DTGlobalLogFile.ForceWriteLog()
            Return True
        End Function

        ''' <summary>
        ''' After the login: the user's and the organisation's data, then the licence check.
        ''' </summary>
        Friend Shared Sub ReadSessionInfo()
            Dim userInfo As New sForceDT.GetUserInfo
            If userInfo.ErrorMsg.Length > 0 Then DTGlobalLogFile.QuickWriteLogEntry("DemandTools", "Read user information", "User", userInfo.ErrorMsg)
            With DTGlobalUserVars
                .CurrentUserID = userInfo.userID
                .CurrentUserFullName = userInfo.userFullName
                .CurrentUserEmail = userInfo.userEmail
                .CurrentUserLocale = userInfo.userLocale
                .CompanyName = userInfo.organizationName
                .OrganizationID = userInfo.organizationID
                .IsAdmin = userInfo.isAdmin
                .UpdateWithInactiveOwner = userInfo.UpdateWithInactiveOwner
                .ViewEncryptedData = userInfo.ViewEncryptedData
                If userInfo.SessionSecondsValid > 10 Then
                    .SessionSecondsValid = userInfo.SessionSecondsValid
                    DTGlobalPrims.ToolsControl.ReloginTimer.Interval = (.SessionSecondsValid - 10) * 1000
                End If
            End With

            ' As after an OAuth login: without organisation data the sandbox flag comes from the URL.
            Dim orgInfo As New sForceDT.GetOrganizationInfo
            If orgInfo.HasError Then
                DTGlobalPrims.IsSandbox = CInt(util.IsUrlSandbox(globalSforce.Url))
            Else
                DTGlobalUserVars.FiscalQuarterStart = orgInfo.FiscalYearStartMonth
                DTGlobalPrims.OrganizationType = orgInfo.OrganizationType
                DTGlobalPrims.IsSandbox = CInt(orgInfo.IsSandbox)
            End If

            CheckLicence(userInfo)
        End Sub

        ''' <summary>
        ''' Asks the licence service, at the address of its setting, to authorise this organisation.
        ''' Its reply, or the failure to reach it, goes to the log; the program keeps the trial
        ''' state that UserGlobals starts with.
        ''' </summary>
        Private Shared Sub CheckLicence(ByVal userInfo As sForceDT.GetUserInfo)
            Try
                Dim licence As New DemandToolsAuth.DemandToolsAuthv2_52Service
                licence.Timeout = DTGlobalPrims.WebServiceTimeOut
                Dim reply As String = licence.DemandToolsAuthorize(DTGlobalUserVars.OrganizationID, userInfo.userName, DTGlobalPrims.ToolVersion,
                                                                   userInfo.userCount.ToString, DTGlobalUserVars.CurrentUserEmail, DTGlobalPrims.IsSandbox.ToString)
                DTGlobalLogFile.QuickWriteLogEntry("DemandTools", "Licence check", "", reply)
            Catch ex As Exception
                DTGlobalLogFile.QuickWriteLogEntry("DemandTools", "Licence check", "", ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' An error that nothing else caught goes to the log and to ErrForm, which ends the program
        ''' (its button, or its timer after ten seconds). Handled from the start on, so only in a run
        ''' of the program.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(sender As Object, e As Global.Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs)
            e.ExitApplication = False
            ShowError(e.Exception)
        End Sub

        Friend Shared Sub ShowError(ByVal ex As Exception)
            If Not IsNothing(DTGlobalLogFile) Then DTGlobalLogFile.WriteException(ex)
            Dim errorForm As New ErrForm
            errorForm.Errormsg = ex.Message
            errorForm.Show()
        End Sub

        ''' <summary>
        ''' Logs why the start stops; always False.
        ''' </summary>
        Private Function EndStart(ByVal reason As String) As Boolean
            DTGlobalLogFile.QuickWriteLogEntry("DemandTools", "Start", "", reason)
            DTGlobalLogFile.ForceWriteLog()
            Return False
        End Function

    End Class

End Namespace

Imports DemandTools

Public Class StartTests
    <Fact>
    Public Sub LoginReadsUserAndOrganisation()
        ProgramSession.EnsureLoggedIn()
        With StartupGlobals.DTGlobalUserVars
            Assert.Equal("admin@example.com", .CurrentUserEmail)
            Assert.Equal("Stand-in Industries", .CompanyName)
            Assert.StartsWith("00D", .OrganizationID)
            Assert.True(.IsTrial)
            Assert.True(.IsAdmin)
        End With
    End Sub

    <Fact>
    Public Sub SettingsFileOnTheCommandLineIsWhatTheRunUses()
        ' A batch run with a home of its own, whose store holds neither endpoint nor login: those of
        ' the settings file log it in, and its export holds the users. The home takes the user's
        ' Mono keys (the protected login) and trusted certificates.
        ProgramSession.EnsureLoggedIn()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, "StartTests", Guid.NewGuid.ToString("N"))).FullName & "/"
        Dim key = "[HKEY_CURRENT_USER\Software\VB and VBA Program Settings\DemandTools\"
        File.WriteAllLines(dir & "settings.reg", {"Windows Registry Editor Version 5.00", key & "Validity_Agreement]", """Accept""=""Yes""",
            key & "Globals]", """EndPoint""=""" & StartupGlobals.DTGlobalPrims.EndpointURL & """", """UseEndpointURL""=""True""", """EncryptionType""=""1""",
            key & "Login]", """OAuthLogin""=""False""", """LoginName""=""" & ProgramSession.UserName.Protect() & """", """Password""=""" & ProgramSession.Password.Protect() & """"})
        File.WriteAllText(dir & "users.dexml", "<DataExport><ObjectType>User</ObjectType><UseAllObjects>true</UseAllObjects><ExportFields><string>username</string></ExportFields></DataExport>")
        FileIO.FileSystem.CopyDirectory(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ".mono"), dir & "home/.config/.mono")
        Dim run As New Diagnostics.ProcessStartInfo("mono", String.Join(" ", {"DemandTools.exe", dir & "settings.reg", dir & "users.dexml", dir & "users.csv"}.Select(Function(a) """" & a & """"))) With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        run.EnvironmentVariables("HOME") = dir & "home"
        Using p = Diagnostics.Process.Start(run)
            If Not p.WaitForExit(120000) Then p.Kill()
        End Using
        Assert.Contains(ProgramSession.UserName, File.ReadAllText(dir & "users.csv"))
    End Sub

    <Fact>
    Public Sub EmptyPasswordIsRefused()
        Dim login As New DT_Login
        Assert.False(login.Logon(ProgramSession.UserName, ""))
        Assert.NotEqual("", StartupGlobals.DTGlobalUserVars.LoginErrorString)
        ' The failed login cleared the shared session: the other tests need it back.
        ProgramSession.EnsureLoggedIn(True)
    End Sub
End Class

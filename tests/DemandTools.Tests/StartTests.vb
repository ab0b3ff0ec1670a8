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
        End With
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

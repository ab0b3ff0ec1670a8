' Drives a Salesforce login form with two paths: a username and password logon on the "soap" tab,
' and an OAuth flow in an embedded browser on the "oauth" tab. Both paths set LastLoginResult and
' close the form, and a close with no result marks LoginCancel, so callers read those two fields
' afterwards. Options persist through SaveSetting/GetSetting under "DemandTools", and the user
' name, password and refresh token go through Protect/Unprotect with current-user scope. On load
' the form restores these values, then retries a saved refresh token or auto-logs in, and only
' then wires the OAuth handlers.
Imports System.Security.Cryptography

Public Class DT_Login

    ''' <summary>
    ''' Stays empty until a login attempt finishes, then holds "Successful Login" or "Failed Login";
    ''' login_Closed treats empty as a cancel.
    ''' </summary>
    Public LastLoginResult As String = ""
    ''' <summary>
    ''' Set by the Cancel button, or on close when no attempt produced a result.
    ''' </summary>
    Public LoginCancel As Boolean = False

    ''' <summary>
    ''' Copies the three style fields onto the first color scheme of the form's style manager; it
    ''' sets ColorSchemes(0) only.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As DemandTools.DTGlobals.VisualStyleInformation
        Set(ByVal value As DemandTools.DTGlobals.VisualStyleInformation)
            Me.VisualStyleManagerMain.ColorSchemes(0).VisualStyle = value.VisualStyle
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeColorScheme = value.OfficeColorScheme
            Me.VisualStyleManagerMain.ColorSchemes(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property

    ''' <summary>
    ''' Each call builds a fresh sForceDT and returns its Login result; both the form path and the
    ''' batch path funnel through here.
    ''' </summary>
    Friend Function Logon(ByVal UserName As String, ByVal Password As String) As Boolean

        Dim logonObj As New sForceDT
        Return logonObj.Login(UserName, Password)

    End Function

    Private Sub ddwButtonLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonLogin.Click
        ' The Enter-key path in ddwTextBoxPassword_KeyUp applies the same trim before goLogin.
        ddwTextBoxUserName.Text = ddwTextBoxUserName.Text.Trim

        goLogin()

    End Sub

    ''' <summary>
    ''' Logs in with the credentials already held in DTGlobalUserVars, with no UI, saved settings or
    ''' form close, so it can run without showing the form.
    ''' </summary>
    Public Sub goLoginBatch()

        If Not Logon(StartupGlobals.DTGlobalUserVars.CurrentUser, StartupGlobals.DTGlobalUserVars.CurrentPassword) Then
            'login failure
            LastLoginResult = "Failed Login"
        Else
            'successful login
            LastLoginResult = "Successful Login"
        End If
    End Sub

    ''' <summary>
    ''' Saves the settings before the logon attempt, so the user name and check box choices persist
    ''' even when the login fails.
    ''' </summary>
    Private Sub goLogin()
        'Encrypt credentials within the scope of the current user.
        SaveSetting("DemandTools", "Login", "LoginName", Protect(ddwTextBoxUserName.Text, DataProtectionScope.CurrentUser, Nothing))
        SaveSetting("DemandTools", "Login", "SavePassword", UiCheckBoxSavePassword.Checked.ToString())
        ' When "save password" is off, the stored password is overwritten with an empty string
        ' rather than left stale.
        If UiCheckBoxSavePassword.Checked = True Then
            SaveSetting("DemandTools", "Login", "Password", Protect(ddwTextBoxPassword.Text, DataProtectionScope.CurrentUser, Nothing))
        Else
            SaveSetting("DemandTools", "Login", "Password", "")
        End If

        ' AutoLogin is stored here and may be turned off again below if this attempt fails.
        DTGlobalPrims.AutoLogin = UiCheckBoxAutoLogin.Checked
        SaveSetting("DemandTools", "Globals", "AutoLogin", DTGlobalPrims.AutoLogin.ToString)

        ' The globals get the typed values first, so goLoginBatch and other code reuse the same
        ' credentials later.
        DTGlobalUserVars.CurrentUser = ddwTextBoxUserName.Text
        DTGlobalUserVars.CurrentPassword = ddwTextBoxPassword.Text

        ' On failure auto-login is switched off and saved, so the next load does not repeat a
        ' failing automatic attempt.
        If Not Logon(ddwTextBoxUserName.Text, ddwTextBoxPassword.Text) Then
            'login failure
            LastLoginResult = "Failed Login"

            'Shorten error text
            If DTGlobalUserVars.LoginErrorString.Length > 400 Then
                ' Keeps the first 400 characters, then adds "...." and a sandbox hint; a
                ' 1000-character error becomes 404 characters plus the hint, and one of exactly
                ' 400 stays unchanged.
                DTGlobalUserVars.LoginErrorString = DTGlobalUserVars.LoginErrorString.Substring(0, 400) & "...." & vbCrLf & vbCrLf & "If you are accessing a sandbox account make sure you are using the Custom Endpoint from the Partner WSDL"
            End If

            UiCheckBoxAutoLogin.Checked = False
            DTGlobalPrims.AutoLogin = False
            SaveSetting("DemandTools", "Globals", "AutoLogin", DTGlobalPrims.AutoLogin.ToString)
        Else
            'successful login
            LastLoginResult = "Successful Login"
        End If
        ' Closes on success and on failure alike; the caller tells them apart through
        ' LastLoginResult.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The option values are put into the controls before AddOauthHandlers runs at the end, so
    ''' these assignments and the tab selection do not fire SetBrowserUrl or re-save OAuthLogin.
    ''' </summary>
    Private Sub login_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If DTGlobalPrims.PowerGridOnly Then
            Me.Text = "PowerGrid Login"
        End If


        WebBrowserOauth.ScriptErrorsSuppressed = DTGlobalPrims.OauthLoginScriptErrorsSupressed
        ' Reads back the protected user name and password; an absent setting defaults to an empty
        ' string before Unprotect.
        ddwTextBoxUserName.Text = Unprotect(GetSetting("DemandTools", "Login", "LoginName", ""), DataProtectionScope.CurrentUser, Nothing)
        ddwTextBoxPassword.Text = Unprotect(GetSetting("DemandTools", "Login", "Password", ""), DataProtectionScope.CurrentUser, Nothing)

        UiCheckBoxAutoLogin.Checked = CBool(GetSetting("DemandTools", "Globals", "AutoLogin", "False"))
        UiCheckBoxSavePassword.Checked = CBool(GetSetting("DemandTools", "Login", "SavePassword", "False"))

        UiCheckBox1Sandbox.Checked = DTGlobalPrims.OAuthUseSandbox
        UiCheckBoxLongTermToken.Checked = DTGlobalPrims.OAuthSaveLongToken
        TextBoxCustomDomain.Text = DTGlobalPrims.OAuthCustomDomain
        NumericEditBoxCustomAPI.Value = DTGlobalPrims.OauthCustomApiVersion
        ' UiCheckBoxCustomAPI has a declared handler, so this assignment enables or resets the API
        ' version box right away.
        UiCheckBoxCustomAPI.Checked = DTGlobalPrims.OauthUseCustomApi
        UiCheckBoxConnectedApp.Checked = DTGlobalPrims.OauthConnectedApp


        If DTGlobalPrims.OAuthLogin Then 'determine last login type

            UiTabLogin.SelectedTab = UiTabLogin.TabPages.Item("oauth")

            ' A silent refresh is tried only when the user chose to keep a long-term token and one
            ' is present.
            If DTGlobalPrims.OAuthSaveLongToken And DTGlobalPrims.OauthLongTermToken.Length > 0 Then
                Dim oauthObj As New sForceDT
                If oauthObj.RefreshOauthToken(GetRefreshOauthUrl(DTGlobalPrims.OauthLongTermToken, DTGlobalPrims.OAuthUseSandbox, DTGlobalPrims.OAuthCustomDomain)) = True Then

                    Dim myOrgInfo As New sForceDT.GetOrganizationInfo

                    ' When the organization query fails, the sandbox flag is guessed from the
                    ' service URL instead.
                    If myOrgInfo.HasError = True Then

                        ' CInt of a Boolean gives -1 for True and 0 for False, so IsSandbox holds
                        ' -1 or 0, not 1.
                        DTGlobalPrims.IsSandbox = CInt(util.IsUrlSandbox(globalSforce.Url))

                    Else
                        'set the properties
                        DTGlobalUserVars.FiscalQuarterStart = myOrgInfo.FiscalYearStartMonth
                        DTGlobalPrims.OrganizationType = myOrgInfo.OrganizationType
                        DTGlobalPrims.IsSandbox = CInt(myOrgInfo.IsSandbox)

                    End If
                    LastLoginResult = "Successful Login"
                    Me.Close()
                Else
                    ' A failed refresh clears the stored token and turns off long-term token
                    ' saving, so the next load does not retry the same token.
                    LastLoginResult = "Failed Login"
                    DTGlobalPrims.OauthLongTermToken = ""
                    SaveSetting("DemandTools", "Login", "OauthLongTermToken", Protect(DTGlobalPrims.OauthLongTermToken, DataProtectionScope.CurrentUser, Nothing))
                    UiCheckBoxLongTermToken.Checked = False
                    DTGlobalPrims.OAuthSaveLongToken = False
                    SaveSetting("DemandTools", "Login", "OAuthSaveLongToken", DTGlobalPrims.OAuthSaveLongToken.ToString)
                    MsgBox("Could not log into Salesforce with your OAuth refresh token." & vbCrLf & vbCrLf & "This is most likely due to the token expiring or the token being revoked")
                End If
            End If
            ' Runs even after a successful refresh has closed the form, and loads the authorize
            ' page for the current options.
            SetBrowserUrl()
        Else
            UiTabLogin.SelectedTab = UiTabLogin.TabPages.Item("soap")
            ddwTextBoxPassword.Focus()
            ' Because checking auto-login also checks "save password", a restored auto-login
            ' always has a stored password to submit.
            If UiCheckBoxAutoLogin.Checked = True Then
                goLogin()
            End If
        End If

        AddOauthHandlers()
    End Sub

    Private Sub ddwTextBoxPassword_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddwTextBoxPassword.KeyUp
        If e.KeyCode = Keys.Return Then
            ddwTextBoxUserName.Text = ddwTextBoxUserName.Text.Trim
            goLogin()
        End If
    End Sub

    Private Sub BtnProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonProxy.Click
        Dim ProxyDialog As New ProxySetting

        ' Styles the proxy dialog like the main application before showing it modally.
        util.SetFormStyle(DTGlobalPrims.VisualStyleInformationDT, ProxyDialog, ProxyDialog.officeFormAdornerDT)
        ProxyDialog.ShowDialog()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        LoginCancel = True
        Close()
    End Sub

    ''' <summary>
    ''' Covers closing through the window's close box: with no attempt recorded, the close counts as
    ''' a cancel.
    ''' </summary>
    Private Sub login_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If LastLoginResult.Length = 0 Then
            LoginCancel = True
        End If
    End Sub

    ''' <summary>
    ''' Together with the next handler this keeps auto-login checked only when save password is also
    ''' checked.
    ''' </summary>
    Private Sub CbSavePassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxSavePassword.CheckedChanged
        If UiCheckBoxSavePassword.Checked = False Then
            UiCheckBoxAutoLogin.Checked = False
        End If
    End Sub

    Private Sub CheckBoxAutoLogin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiCheckBoxAutoLogin.CheckedChanged
        If UiCheckBoxAutoLogin.Checked = True Then
            UiCheckBoxSavePassword.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Takes the key/value pairs parsed from the redirect fragment; login success decides whether
    ''' the refresh token and organization details are stored.
    ''' </summary>
    Private Sub OauthAuthorize(ByVal authHash As Hashtable)
        Dim oauthObj As New sForceDT

        If Not oauthObj.LoginViaToken(authHash) Then
            'login failure
            DTGlobalPrims.SuccessfullLogin = False
            LastLoginResult = "Failed Login"
        Else
            ' A refresh_token comes back only when the scope requested it (long-term token
            ' checked); otherwise any saved token is cleared.
            If authHash.Contains("refresh_token") Then
                DTGlobalPrims.OauthLongTermToken = util.DbVarAsString(authHash("refresh_token"))
                SaveSetting("DemandTools", "Login", "OauthLongTermToken", Protect(DTGlobalPrims.OauthLongTermToken, DataProtectionScope.CurrentUser, Nothing))
            Else
                DTGlobalPrims.OauthLongTermToken = ""
                SaveSetting("DemandTools", "Login", "OauthLongTermToken", "")
            End If

            ' Same organization lookup as the silent refresh path in login_Load, with the same
            ' URL-based sandbox fallback.
            Dim myOrgInfo As New sForceDT.GetOrganizationInfo

            If myOrgInfo.HasError Then

                DTGlobalPrims.IsSandbox = CInt(util.IsUrlSandbox(globalSforce.Url))

            Else
                'set the properties
                DTGlobalUserVars.FiscalQuarterStart = myOrgInfo.FiscalYearStartMonth
                DTGlobalPrims.OrganizationType = myOrgInfo.OrganizationType
                DTGlobalPrims.IsSandbox = CInt(myOrgInfo.IsSandbox)

            End If

            'successful login
            LastLoginResult = "Successful Login"

        End If
        ' Closes whether or not the token login succeeded.
        Me.Close()
    End Sub

    Private Sub WebBrowserOauth_Navigated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowserOauth.Navigated
        ' Acts only once the browser reaches the success redirect, whose fragment after "#"
        ' carries the tokens; other navigations, such as the login pages themselves, are ignored.
        If WebBrowserOauth.Url.ToString.ToLower.Contains("com/services/oauth2/success#") Then
            ' The form's OAuth options are copied into the globals and saved only now, on a
            ' successful authorization, not when the check boxes change.
            DTGlobalPrims.OAuthUseSandbox = UiCheckBox1Sandbox.Checked
            DTGlobalPrims.OAuthSaveLongToken = UiCheckBoxLongTermToken.Checked
            DTGlobalPrims.OAuthCustomDomain = TextBoxCustomDomain.Text
            DTGlobalPrims.OauthCustomApiVersion = CDbl(NumericEditBoxCustomAPI.Value)
            DTGlobalPrims.OauthUseCustomApi = UiCheckBoxCustomAPI.Checked
            DTGlobalPrims.OauthConnectedApp = UiCheckBoxConnectedApp.Checked
            SaveSetting("DemandTools", "Login", "OAuthUseSandbox", DTGlobalPrims.OAuthUseSandbox.ToString)
            SaveSetting("DemandTools", "Login", "OAuthSaveLongToken", DTGlobalPrims.OAuthSaveLongToken.ToString)
            SaveSetting("DemandTools", "Login", "OAuthCustomDomain", DTGlobalPrims.OAuthCustomDomain)
            SaveSetting("DemandTools", "Login", "OauthCustomApiVersion", CStr(DTGlobalPrims.OauthCustomApiVersion))
            SaveSetting("DemandTools", "Login", "OauthUseCustomApi", CStr(DTGlobalPrims.OauthUseCustomApi))
            SaveSetting("DemandTools", "Login", "OauthConnectedApp", CStr(DTGlobalPrims.OauthConnectedApp))
            ' With a custom API version of 45 and an EndPointVersion of "46.0" the versions
            ' differ, so the user is warned, yet login still proceeds.
            If DTGlobalPrims.OauthUseCustomApi AndAlso Not DTGlobalPrims.OauthCustomApiVersion.Equals(util.Convert2DoubleUsCulture(DTGlobalPrims.EndPointVersion)) Then
                MsgBox("The current endpoint API version is not the same as DemandTools was compiled with" & vbCrLf & vbCrLf & "To ensure compatibility your endpoint should end in: " & DTGlobalPrims.EndPointVersion, vbOKOnly + vbInformation, "Endpoint mismatch")

            End If
            OauthAuthorize(ParseOathUrl(WebBrowserOauth.Url.ToString))
        End If
    End Sub

    ''' <summary>
    ''' Attached at the end of login_Load; the lambdas drop the event arguments and only rebuild the
    ''' browser URL.
    ''' </summary>
    Private Sub AddOauthHandlers()

        AddHandler UiTabLogin.SelectedTabChanged, AddressOf UiTabLogin_SelectedTabChanged
        AddHandler UiCheckBoxLongTermToken.CheckedChanged, Sub() SetBrowserUrl()
        AddHandler UiCheckBox1Sandbox.CheckedChanged, Sub() SetBrowserUrl()
        AddHandler UiCheckBoxConnectedApp.CheckedChanged, Sub() SetBrowserUrl()
        AddHandler UiButtonSetCustomDomain.Click, AddressOf UiButtonSetCustomDomain_Click

    End Sub

    Private Sub UiButtonSetCustomDomain_Click(sender As Object, e As EventArgs)
        ' An empty domain or a bare name such as "acme" reloads the browser;
        ' "acme.my.salesforce.com" is rejected, because getOauthUrl adds that suffix itself.
        If TextBoxCustomDomain.Text.Length.Equals(0) Or TextBoxCustomDomain.Text.ToLower.EndsWith("my.salesforce.com") = False Then
            SetBrowserUrl()
            Exit Sub
        End If
        MsgBox("Invalid Domain" & vbCrLf & vbCrLf & "Please enter your domain name WITHOUT .my.salesforce.com")
    End Sub

    ''' <summary>
    ''' Selecting the "oauth" tab records OAuth as the last login type and loads the authorize page;
    ''' any other tab records the password path. The choice is saved either way.
    ''' </summary>
    Private Sub UiTabLogin_SelectedTabChanged(ByVal sender As System.Object, ByVal e As Janus.Windows.UI.Tab.TabEventArgs)
        If UiTabLogin.SelectedTab.Key.ToLower.Equals("oauth") Then
            DTGlobalPrims.OAuthLogin = True
            SetBrowserUrl()
        Else
            DTGlobalPrims.OAuthLogin = False
        End If

        SaveSetting("DemandTools", "Login", "OAuthLogin", DTGlobalPrims.OAuthLogin.ToString)
    End Sub

    Private Sub SetBrowserUrl()

        Dim urlString As String

        ' Reads the current check boxes and domain text directly, so each change handler gets a
        ' URL matching the visible options.
        urlString = getOauthUrl(UiCheckBox1Sandbox.Checked, TextBoxCustomDomain.Text, UiCheckBoxConnectedApp.Checked, UiCheckBoxLongTermToken.Checked)
        WebBrowserOauth.Url = New Uri(urlString, UriKind.Absolute)

    End Sub

    Private Function getOauthUrl(Optional ByVal sandBox As Boolean = False, Optional ByVal customDomain As String = "", Optional ByVal connectedApp As Boolean = False, Optional ByVal longTermToken As Boolean = False) As String
        Dim returnVal As New Text.StringBuilder
        Dim redirectUrl As String
        Dim scopeString As String

        ' Adding refresh_token to the scope asks the server to also return a long-term token,
        ' which OauthAuthorize then stores.
        If longTermToken Then
            scopeString = "scope=full%20refresh_token&"
        Else
            scopeString = "scope=full&"
        End If

        returnVal.Append("https://")

        If customDomain.Length > 0 Then
            returnVal.Append(customDomain.Trim & ".my.salesforce.com")
            redirectUrl = "https://" & customDomain.Trim & ".my.salesforce.com/services/oauth2/success"
        ElseIf sandBox Then
            returnVal.Append("test.salesforce.com")
            redirectUrl = "https://test.salesforce.com/services/oauth2/success"
        Else
            returnVal.Append("login.salesforce.com")
            redirectUrl = "https://login.salesforce.com/services/oauth2/success"
        End If


        ' The command-line testing switch takes precedence over the connected-app choice; each
        ' branch requests a token-type response, so the tokens come back in the redirect fragment.
        If DTGlobalPrims.commandLineParse.OauthTesting Then
            returnVal.Append("/services/oauth2/authorize?")
            returnVal.Append("response_type=token&client_id=YOUR_TESTING_CLIENT_ID&")
            returnVal.Append("client_secret=YOUR_TESTING_CLIENT_SECRET&")
            returnVal.Append("redirect_uri=" & redirectUrl & "&")
            returnVal.Append("display=touch&")
            returnVal.Append(scopeString)
            returnVal.Append("state=dtlogin")
        ElseIf connectedApp Then
            returnVal.Append("/services/oauth2/authorize?")
            returnVal.Append("response_type=token&client_id=YOUR_CONNECTED_APP_CLIENT_ID&")
            returnVal.Append("client_secret=YOUR_CONNECTED_APP_CLIENT_SECRET&")
            returnVal.Append("redirect_uri=" & redirectUrl & "&")
            returnVal.Append("display=touch&")
            returnVal.Append(scopeString)
            returnVal.Append("state=dtlogin")
        Else
            returnVal.Append("/services/oauth2/authorize?")
            returnVal.Append("response_type=token&client_id=YOUR_OAUTH_CLIENT_ID&")
            returnVal.Append("redirect_uri=" & redirectUrl & "&")
            returnVal.Append("display=touch&")
            returnVal.Append(scopeString)
            returnVal.Append("state=dtlogin")
        End If

        Return returnVal.ToString

    End Function

    ''' <summary>
    ''' Builds a token endpoint URL with grant_type=refresh_token, picking the host with the same
    ''' precedence as getOauthUrl; the client choice comes from DTGlobalPrims.OauthConnectedApp, not
    ''' from the form.
    ''' </summary>
    Public Function GetRefreshOauthUrl(ByVal longTermTokenString As String, Optional ByVal sandBox As Boolean = False, Optional ByVal customDomain As String = "", Optional ByVal newRedirectUrl As String = "") As String
        Dim returnVal As New Text.StringBuilder

        returnVal.Append("https://")

        If customDomain.Length > 0 Then
            returnVal.Append(customDomain.Trim & ".my.salesforce.com")
        ElseIf sandBox Then
            returnVal.Append("test.salesforce.com")
        Else
            returnVal.Append("login.salesforce.com")
        End If
        returnVal.Append("/services/oauth2/token?")
        If DTGlobalPrims.OauthConnectedApp Then
            returnVal.Append("grant_type=refresh_token&client_id=YOUR_CONNECTED_APP_CLIENT_ID&")
            returnVal.Append("client_secret=YOUR_CONNECTED_APP_CLIENT_SECRET&")
        Else
            returnVal.Append("grant_type=refresh_token&client_id=YOUR_OAUTH_CLIENT_ID&")
        End If

        ' Requests a urlencoded response format; the refresh token is appended as the last
        ' parameter.
        returnVal.Append("format=urlencoded&")
        returnVal.Append("refresh_token=" & longTermTokenString)


        Return returnVal.ToString

    End Function

    Private Function ParseOathUrl(ByVal inUrl As String) As Hashtable

        Dim returnVal As New Hashtable
        Dim returnSplit, authSplit As String()

        authSplit = inUrl.Split("#")(1).Split("&")

        For Each element As String In authSplit
            returnSplit = element.Split("=")
            ' Hashtable.Add throws if the fragment repeats a key, after lowercasing.
            returnVal.Add(returnSplit(0).ToLower, System.Net.WebUtility.UrlDecode(returnSplit(1)))
        Next

        Return returnVal
    End Function

    ''' <summary>
    ''' Unchecking custom API resets the box to EndPointVersion and disables it, so the saved
    ''' version then matches the built-in one.
    ''' </summary>
    Private Sub UiCheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles UiCheckBoxCustomAPI.CheckedChanged
        NumericEditBoxCustomAPI.Enabled = UiCheckBoxCustomAPI.Checked

        If UiCheckBoxCustomAPI.Checked = False Then
            NumericEditBoxCustomAPI.Text = DTGlobalPrims.EndPointVersion
        End If
    End Sub

    Private Sub UiButtonSetCustomDomain_Click_1(sender As Object, e As EventArgs) Handles UiButtonSetCustomDomain.Click

    End Sub
End Class

' Offers two ways to sign in to Dynamics: client ID with client secret, or a client ID for a
' password flow. Both tabs are filled in from per-user settings read with GetSetting. Each login
' handler checks its tab's inputs, copies the values onto the shared DTGlobalPrims.CrmApiWrapper,
' saves or blanks the settings, disables the buttons, subscribes TokenLoginDone to LoginDone and
' starts the wrapper's login. TokenLoginDone unsubscribes, re-enables the UI, and then either
' shows the error or sets SuccessfulLogin and closes the form.
Imports CRMfusionDataLoader

Public Class DT_LoginForm
    ''' <summary>
    ''' Starts False and is set True only in TokenLoginDone when the wrapper reports no error, so
    ''' both Cancel and a failed login leave it False.
    ''' </summary>
    Public SuccessfulLogin As Boolean = False

    ''' <summary>
    ''' Restores the last-used values into both tabs. Stored values are decrypted only when
    ''' non-empty, so a setting that was never saved leaves the textbox as designed.
    ''' </summary>
    Private Sub DT_LoginForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' put here for login after pop
        Dim lEncrypt As New Encryption64

        Dim sClientIdClientId As String = GetSetting("DynamicDeDupe", "Globals", "ClientId_ClientId", "")
        Dim sPwdClientId As String = GetSetting("DynamicDeDupe", "Globals", "Pwd_ClientId", "")
        Dim sClientSecret As String = GetSetting("DynamicDeDupe", "Globals", "ClientSecret", "")
        Dim sBaseCompanyUrl As String = GetSetting("DynamicDeDupe", "Globals", "BaseCompanyUrl", "")
        Dim sAzureAdDomain As String = GetSetting("DynamicDeDupe", "Globals", "AzureAdDomain", "")

        Dim sLoginUserName As String = GetSetting("DynamicDeDupe", "Globals", "LoginUserName", "")
        Dim sLoginUserPassword As String = GetSetting("DynamicDeDupe", "Globals", "LoginUserPassword", "")

        ' The login handlers write "ClientSecret" or "LocalUser", so lower-casing here matches
        ' those stored casings. Any other value, including the empty default, keeps the designer's
        ' selected tab.
        Dim LastLoginType As String = GetSetting("DynamicDeDupe", "Globals", "LastLoginType", "")
        If LastLoginType.ToLower().Equals("clientsecret") Then
            Me.UiTabLogin.SelectedTab = UiTabLogin.TabPages("clientsecret")
        ElseIf LastLoginType.ToLower().Equals("localuser") Then
            Me.UiTabLogin.SelectedTab = UiTabLogin.TabPages("userpassword")
        End If

        If DTGlobalPrims.AutoLogin = True Then
            Me.UiCheckBoxClientId_AutoLogin.Checked = True
        Else
            Me.UiCheckBoxClientId_AutoLogin.Checked = False
        End If

        If sClientIdClientId.Length <> 0 Then
            Me.TextBoxClientId_ClientId.Text = lEncrypt.DecryptFromBase64String(sClientIdClientId, "ENCRYPTION_KEY_PLACEHOLDER")
        End If
        If sClientSecret.Length <> 0 Then
            Me.TextBoxClientId_ClientSecret.Text = lEncrypt.DecryptFromBase64String(sClientSecret, "ENCRYPTION_KEY_PLACEHOLDER")
        End If

        ' Both tabs show the URL and domain because both handlers save them under the same keys.
        ' Whichever tab last logged in with saving on decides what both tabs show.
        If sBaseCompanyUrl.Length <> 0 Then
            Me.TextBoxClientId_UrlResource.Text = sBaseCompanyUrl
            Me.TextBoxPwd_UrlResource.Text = sBaseCompanyUrl
        End If
        If sAzureAdDomain.Length <> 0 Then
            Me.TextBoxClientId_AzureAdDomain.Text = sAzureAdDomain
            Me.TextBoxPwd_AzureAdDomain.Text = sAzureAdDomain
        End If
        If sPwdClientId.Length <> 0 Then
            Me.TextBoxPwd_ClientId.Text = lEncrypt.DecryptFromBase64String(sPwdClientId, "ENCRYPTION_KEY_PLACEHOLDER")
        End If

        ' CBool turns the "True"/"False" strings that the handlers write with CStr back into
        ' Booleans. The "False" default covers first run.
        Me.UiCheckBoxClientId_SaveSettings.Checked = CBool(GetSetting("DynamicDeDupe", "Globals", "SaveClientIdLoginSettings", "False"))
        Me.UiCheckBoxPwd_SaveSettings.Checked = CBool(GetSetting("DynamicDeDupe", "Globals", "SavePwdLoginSettings", "False"))

        ' Auto-login fires only when the last login used the client-secret tab. With "localuser"
        ' the tab is selected, but the user must press the button. DoEvents lets the form paint
        ' before the handler disables the buttons.
        If DTGlobalPrims.AutoLogin = True Then
            Application.DoEvents()
            If LastLoginType.ToLower().Equals("clientsecret") Then
                LabelStatusClientId.Text = "Logging on to Dynamics..."
                LabelStatusPwd.Text = "Logging on to Dynamics..."
                UiButtonLogin_Click(Nothing, Nothing)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Inputs are checked first, so nothing is saved or sent to the wrapper when a field is
    ''' invalid.
    ''' </summary>
    Private Sub UiButtonLogin_Click(sender As Object, e As EventArgs) Handles UiButtonClientId_Login.Click
        Dim lEncrypt As New Encryption64
        Dim sErrorChk As String = CheckClientIdInputs()
        If sErrorChk.Length > 0 Then
            MsgBox("Error in input data: " & vbCrLf & vbCrLf & sErrorChk)
            Exit Sub
        End If
        ' The URL and domain are lower-cased both here and when saved, so the wrapper and the
        ' stored settings see the same text.
        DTGlobalPrims.CrmApiWrapper.BaseCompanyUrl = TextBoxClientId_UrlResource.Text.ToLower()
        DTGlobalPrims.CrmApiWrapper.AzureAdDomain = TextBoxClientId_AzureAdDomain.Text.ToLower()
        DTGlobalPrims.CrmApiWrapper.ClientId = TextBoxClientId_ClientId.Text
        DTGlobalPrims.CrmApiWrapper.ClientSecret = TextBoxClientId_ClientSecret.Text

        ' With saving off, every stored field of this tab is overwritten with an empty string.
        ' This also clears the URL and domain that the password tab restores at the next start.
        If UiCheckBoxClientId_SaveSettings.Checked = True Then
            SaveSetting("DynamicDeDupe", "Globals", "BaseCompanyUrl", TextBoxClientId_UrlResource.Text.ToLower())
            SaveSetting("DynamicDeDupe", "Globals", "AzureAdDomain", TextBoxClientId_AzureAdDomain.Text.ToLower())
            lEncrypt.SaveSettingEncrypt("DynamicDeDupe", "Globals", "ClientId_ClientId", TextBoxClientId_ClientId.Text)
            lEncrypt.SaveSettingEncrypt("DynamicDeDupe", "Globals", "ClientSecret", TextBoxClientId_ClientSecret.Text)
        Else
            SaveSetting("DynamicDeDupe", "Globals", "BaseCompanyUrl", "")
            SaveSetting("DynamicDeDupe", "Globals", "AzureAdDomain", "")
            SaveSetting("DynamicDeDupe", "Globals", "ClientId_ClientId", "")
            SaveSetting("DynamicDeDupe", "Globals", "ClientSecret", "")
        End If
        ' These three settings are written whether or not saving is on, so the checkbox states and
        ' the chosen tab survive to the next Shown.
        SaveSetting("DynamicDeDupe", "Globals", "SaveClientIdLoginSettings", CStr(UiCheckBoxClientId_SaveSettings.Checked))
        SaveSetting("DynamicDeDupe", "Globals", "LastLoginType", "ClientSecret")
        SaveSetting("DynamicDeDupe", "Globals", "AutoLogin", CStr(UiCheckBoxClientId_AutoLogin.Checked))

        ' If the auto login just checked the box save the global setting
        DTGlobalPrims.AutoLogin = UiCheckBoxClientId_AutoLogin.Checked
        ' The buttons are disabled before subscribing, so another click cannot add TokenLoginDone
        ' a second time while a login is running. DoEvents repaints the status labels before the
        ' login starts.
        UIDisableEnable("Logging on to Dynamics...", False)
        Application.DoEvents()

        'Start the login process
        AddHandler DTGlobalPrims.CrmApiWrapper.LoginDone, AddressOf TokenLoginDone
        DTGlobalPrims.CrmApiWrapper.LoginViaClientId()
    End Sub

    ''' <summary>
    ''' Follows the same sequence as the client-secret handler but has no secret and does not touch
    ''' AutoLogin, whose checkbox sits on the client-secret tab.
    ''' </summary>
    Private Sub UiButtonPwd_Login_Click(sender As Object, e As EventArgs) Handles UiButtonPwd_Login.Click
        Dim lEncrypt As New Encryption64
        Dim sErrorChk As String = CheckPwdInputs()
        If sErrorChk.Length > 0 Then
            MsgBox("Error in input data: " & vbCrLf & vbCrLf & sErrorChk)
            Exit Sub
        End If
        'Start the login process
        DTGlobalPrims.CrmApiWrapper.BaseCompanyUrl = TextBoxPwd_UrlResource.Text.ToLower()
        DTGlobalPrims.CrmApiWrapper.AzureAdDomain = TextBoxPwd_AzureAdDomain.Text.ToLower()
        DTGlobalPrims.CrmApiWrapper.ClientId = TextBoxPwd_ClientId.Text

        If UiCheckBoxPwd_SaveSettings.Checked = True Then
            SaveSetting("DynamicDeDupe", "Globals", "BaseCompanyUrl", TextBoxPwd_UrlResource.Text.ToLower())
            SaveSetting("DynamicDeDupe", "Globals", "AzureAdDomain", TextBoxPwd_AzureAdDomain.Text.ToLower())
            lEncrypt.SaveSettingEncrypt("DynamicDeDupe", "Globals", "Pwd_ClientId", TextBoxPwd_ClientId.Text)
        Else
            SaveSetting("DynamicDeDupe", "Globals", "BaseCompanyUrl", "")
            SaveSetting("DynamicDeDupe", "Globals", "AzureAdDomain", "")
            SaveSetting("DynamicDeDupe", "Globals", "Pwd_ClientId", "")
        End If
        SaveSetting("DynamicDeDupe", "Globals", "SavePwdLoginSettings", CStr(UiCheckBoxPwd_SaveSettings.Checked))
        SaveSetting("DynamicDeDupe", "Globals", "LastLoginType", "LocalUser")

        UIDisableEnable("Logging on to Dynamics...", False)
        Application.DoEvents()

        ' Subscribes before starting, matching the client-secret path, so the completion event is
        ' not missed.
        AddHandler DTGlobalPrims.CrmApiWrapper.LoginDone, AddressOf TokenLoginDone
        DTGlobalPrims.CrmApiWrapper.LoginViaPassword()
    End Sub

    ''' <summary>
    ''' Shared completion callback for both login paths. Removing the handler first keeps one
    ''' subscription per attempt, so a retry after a failure does not run this callback twice.
    ''' </summary>
    Public Sub TokenLoginDone()
        RemoveHandler DTGlobalPrims.CrmApiWrapper.LoginDone, AddressOf TokenLoginDone
        UIDisableEnable("", True)

        ' On failure the form stays open with its inputs intact and its buttons enabled, ready for
        ' a retry.
        If DTGlobalPrims.CrmApiWrapper.LoginHasError = True Then
            MsgBox("Login failed:" & vbCrLf & vbCrLf & DTGlobalPrims.CrmApiWrapper.LoginError)
            UIDisableEnable("", True)
            LabelStatusClientId.Text = ""
            LabelStatusPwd.Text = ""
            Me.SuccessfulLogin = False
            Exit Sub
        End If
        Me.SuccessfulLogin = True

        ' All good
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets both tabs' status labels and all four buttons together. Cancel is disabled as well, so
    ''' the form cannot be closed from these buttons while a login is pending.
    ''' </summary>
    Private Sub UIDisableEnable(ByVal labelStatus As String, ByVal buttonsEnabled As Boolean)
        Me.LabelStatusClientId.Text = labelStatus
        Me.LabelStatusPwd.Text = labelStatus
        Me.UiButtonClientId_Login.Enabled = buttonsEnabled
        Me.UiButtonClientId_Cancel.Enabled = buttonsEnabled
        Me.UiButtonPwd_Login.Enabled = buttonsEnabled
        Me.UiButtonPwd_Cancel.Enabled = buttonsEnabled
    End Sub

    ''' <summary>
    ''' Returns the messages one per line, and an empty string means the inputs are valid; the
    ''' caller checks only the length. For example, an empty URL fails both the empty check and the
    ''' https check, which gives two lines.
    ''' </summary>
    Private Function CheckClientIdInputs() As String
        Dim sErrorCheck As New System.Text.StringBuilder
        If Me.TextBoxClientId_ClientId.Text.Length.Equals(0) Then
            sErrorCheck.AppendLine("You must specify a value for Client ID")
        End If
        If Me.TextBoxClientId_ClientSecret.Text.Length.Equals(0) Then
            sErrorCheck.AppendLine("You must specify a value for Client Secret")
        End If
        If Me.TextBoxClientId_UrlResource.Text.Length.Equals(0) Then
            sErrorCheck.AppendLine("You must specify a value for URL Resource")
        End If
        If Not Me.TextBoxClientId_UrlResource.Text.ToLower.StartsWith("https://") Then
            sErrorCheck.AppendLine("URL Resource must start with: https://")
        End If
        If Me.TextBoxClientId_AzureAdDomain.Text.Length.Equals(0) Then
            sErrorCheck.AppendLine("You must specify a value for Azure AD Domain")
        End If
        Return sErrorCheck.ToString()
    End Function

    ''' <summary>
    ''' Password-tab counterpart of CheckClientIdInputs, without the client-secret check.
    ''' </summary>
    Private Function CheckPwdInputs() As String
        Dim sErrorCheck As New System.Text.StringBuilder
        If Me.TextBoxPwd_ClientId.Text.Length.Equals(0) Then
            sErrorCheck.AppendLine("You must specify a value for Client ID")
        End If
        If Me.TextBoxPwd_UrlResource.Text.Length.Equals(0) Then
            sErrorCheck.AppendLine("You must specify a value for URL Resource")
        End If
        If Not Me.TextBoxPwd_UrlResource.Text.ToLower.StartsWith("https://") Then
            sErrorCheck.AppendLine("URL Resource must start with: https://")
        End If
        If Me.TextBoxPwd_AzureAdDomain.Text.Length.Equals(0) Then
            sErrorCheck.AppendLine("You must specify a value for Azure AD Domain")
        End If
        Return sErrorCheck.ToString()
    End Function

    ''' <summary>
    ''' One handler serves the Cancel buttons on both tabs.
    ''' </summary>
    Private Sub UiButtonCancel_Click(sender As Object, e As EventArgs) Handles UiButtonClientId_Cancel.Click, UiButtonPwd_Cancel.Click
        Me.SuccessfulLogin = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the proxy settings modally, styled through SetFormStyle with the shared visual style.
    ''' The login form waits until the dialog closes.
    ''' </summary>
    Private Sub UiButtonProxy_Click(sender As Object, e As EventArgs) Handles UiButtonProxy.Click
        'Show
        Dim lProxySetting As New ProxySetting()
        SetFormStyle(DTGlobalPrims.VisualStyleInformationDt, lProxySetting, lProxySetting.officeFormAdornerDT)
        lProxySetting.ShowDialog()
    End Sub
End Class

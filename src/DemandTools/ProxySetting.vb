' Edits the proxy, custom endpoint and proxy-bypass settings held in DTGlobalPrims, stores them
' with SaveSetting and applies them to the process-wide web request defaults. On load the form
' copies the globals into its controls and records the endpoint values. The OK handler writes the
' controls back into the globals and storage, tries the endpoint on GlobalSforce, asks for a
' restart when the endpoint changed, then calls ApplyProxy and closes. ApplyProxy is shared and
' reads only the globals, so it can run without the form, and the OK handler must update the
' globals before calling it. While a proxy is in use, server certificates pass through
' ValidateServerCertificate, which logs them to the dump file.
Imports System.Net
Imports Janus.Windows.CalendarCombo.CalendarCombo
Imports salesforce
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Security.Cryptography

Public Class ProxySetting

#Region "Form level variables"
    ''' <summary>
    ''' Endpoint URL and flag as they were when the form opened. The OK handler compares against
    ''' them to decide whether to show the restart message.
    ''' </summary>
    Private originalURL As String
    Private originalUseEndpoint As Boolean
#End Region

    Private Sub Proxy_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        originalURL = DTGlobalPrims.EndpointURL.Trim
        originalUseEndpoint = DTGlobalPrims.UseEndpointURL

        ' Populate the checkbox and text box fields
        uICheckBoxUseProxy.Checked = DTGlobalPrims.UseProxy
        UiCheckBoxUseDefaultProxy.Checked = DTGlobalPrims.UseDefaultProxy
        ' The proxy fields start enabled or disabled from the stored UseProxy flag, matching what
        ' cbUseProxy_CheckedChanged does when the box is toggled later.
        OptionsTbProxyServer.Enabled = DTGlobalPrims.UseProxy
        OptionsTbProxyServer.Text = DTGlobalPrims.ProxyServer
        OptionTbPort.Enabled = DTGlobalPrims.UseProxy
        OptionTbPort.Text = DTGlobalPrims.ProxyPort
        OptionTbUserName.Text = DTGlobalPrims.ProxyUserName
        OptionTbUserName.Enabled = DTGlobalPrims.UseProxy
        OptionTbPassword.Text = DTGlobalPrims.ProxyPassword
        OptionTbPassword.Enabled = DTGlobalPrims.UseProxy
        OptionTbDomain.Text = DTGlobalPrims.ProxyDomain
        OptionTbDomain.Enabled = DTGlobalPrims.UseProxy

        TextBoxEndPoint.Text = dtGlobalPrims.EndpointURL
        uICheckBoxUseCustomEndpoint.checked = dtGlobalPrims.UseEndpointURL

        uICheckBoxByPassProxy.Checked = dtGlobalPrims.ByPassProxyForLocal
        TextBoxBypass.Text = dtGlobalPrims.ByPassProxyAddresses

    End Sub

    ' #########################################
    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uIButtonOK.Click

        ' A checked custom endpoint with empty text is rejected before anything is saved. Text
        ' made only of spaces has a nonzero length and passes this check.
        If uICheckBoxUseCustomEndpoint.Checked And TextBoxEndPoint.Text.Length = 0 Then
            MsgBox("You have selected to use a custom endpoint but have not provided one", MsgBoxStyle.Information, "DemandTools Options")
            Exit Sub
        End If

        ' Both the global and the live service URL are kept so the Catch below can put them back
        ' if the new URL is refused.
        Dim OriginalEndpoint As String = DTGlobalPrims.EndpointURL
        Dim OriginalSforceEndpoint As String = GlobalSforce.Url

        ' Save the data in the Options fields
        ' ###############################################
        ' Proxy stuff
        DTGlobalPrims.UseProxy = uICheckBoxUseProxy.Checked
        ' SaveSetting writes each value under the DemandTools/Globals section of the per-user
        ' Visual Basic settings area in the registry. Booleans are stored as their ToString text.
        SaveSetting("DemandTools", "Globals", "UseProxy", DTGlobalPrims.UseProxy.ToString)
        DTGlobalPrims.UseDefaultProxy = UiCheckBoxUseDefaultProxy.Checked
        SaveSetting("DemandTools", "Globals", "UseDefaultProxy", DTGlobalPrims.UseDefaultProxy.ToString)

        DTGlobalPrims.ProxyServer = OptionsTbProxyServer.Text
        SaveSetting("DemandTools", "Globals", "ProxyServer", DTGlobalPrims.ProxyServer.ToString)

        DTGlobalPrims.ProxyPort = OptionTbPort.Text
        SaveSetting("DemandTools", "Globals", "ProxyPort", DTGlobalPrims.ProxyPort.ToString)

        DTGlobalPrims.ProxyUserName = OptionTbUserName.Text
        ' User name, password and domain are stored after Protect with CurrentUser scope, while
        ' the other values are stored as typed. The globals themselves keep the unprotected text.
        SaveSetting("DemandTools", "Globals", "ProxyUserName", DTGlobalPrims.ProxyUserName.Protect(DataProtectionScope.CurrentUser, Nothing))

        DTGlobalPrims.ProxyPassword = OptionTbPassword.Text
        SaveSetting("DemandTools", "Globals", "ProxyPassword", DTGlobalPrims.ProxyPassword.Protect(DataProtectionScope.CurrentUser, Nothing))

        DTGlobalPrims.ProxyDomain = OptionTbDomain.Text
        SaveSetting("DemandTools", "Globals", "ProxyDomain", DTGlobalPrims.ProxyDomain.Protect(DataProtectionScope.CurrentUser, Nothing))

        ' Custom Endpoint
        DTGlobalPrims.UseEndpointURL = uICheckBoxUseCustomEndpoint.Checked
        SaveSetting("DemandTools", "Globals", "UseEndpointURL", DTGlobalPrims.UseEndpointURL.ToString)

        DTGlobalPrims.EndpointURL = TextBoxEndPoint.Text
        SaveSetting("DemandTools", "Globals", "EndPoint", TextBoxEndPoint.Text)

        ' Bypass Settings
        DTGlobalPrims.ByPassProxyForLocal = uICheckBoxByPassProxy.Checked
        ' The Boolean is converted implicitly to "True" or "False" for SaveSetting's string
        ' argument.
        SaveSetting("DemandTools", "Globals", "ByPassProxyForLocal", DTGlobalPrims.ByPassProxyForLocal)

        DTGlobalPrims.ByPassProxyAddresses = TextBoxBypass.Text
        SaveSetting("DemandTools", "Globals", "ByPassProxyAddresses", TextBoxBypass.Text)

        If DTGlobalPrims.UseEndpointURL Then
            ' The endpoint is split on '/' and its last segment is compared with EndPointVersion,
            ' so a URL ending in .../u/X gives X. A trailing slash leaves an empty last segment. A
            ' mismatch only shows a warning, and saving goes on.
            Dim tString() As String = TextBoxEndPoint.Text.Trim.Split("/"c)
            If Not tString(UBound(tString)).Equals(DTGlobalPrims.EndPointVersion) Then
                MsgBox("The current endpoint API version is not the same as DemandTools was compiled with" & vbCrLf & vbCrLf & "To ensure compatibility your endpoint should end in: " & DTGlobalPrims.EndPointVersion, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Endpoint mismatch")
            End If
            ' Assigning a malformed URL to GlobalSforce can throw. In that case the global, the
            ' service URL and the stored EndPoint all go back to their values from before OK was
            ' pressed.
            Try
                ' Remember that while we can check the string here, we will only know if it actually goes somwhere when we login to Salesforce
                GlobalSforce.Url = DTGlobalPrims.EndpointURL
            Catch ex As Exception
                MsgBox("Invalid Endpoint URL.  Error: " & ex.Message & vbCrLf & vbCrLf & "Endpoint has not been changed", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Invalid data")
                GlobalSforce.Url = OriginalSforceEndpoint
                DTGlobalPrims.EndpointURL = OriginalEndpoint
                SaveSetting("DemandTools", "Globals", "EndPoint", OriginalEndpoint)
            End Try
        End If

        ' Either a changed URL or a toggled flag brings up the restart message. All settings have
        ' already been saved at this point.
        If DTGlobalPrims.EndpointURL <> originalURL Or DTGlobalPrims.UseEndpointURL <> originalUseEndpoint Then
            MsgBox("Please Restart the DemandTools in order for your updated endpoint to take effect", MsgBoxStyle.Exclamation, "New Endpoint URL")
        End If

        ' ################################################
        ApplyProxy()

        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the proxy of every web call from the proxy globals: by the OK button and by the start.
    ''' </summary>
    Friend Shared Sub ApplyProxy()
        If DTGlobalPrims.UseProxy Then
            DTGlobalDumpFile.WriteSingleLine("Using PROXY")
            Try
                ' From here on, certificate checks for all HTTPS connections in the process go
                ' through ValidateServerCertificate.
                ServicePointManager.ServerCertificateValidationCallback = New RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)
                Dim tCreds As NetworkCredential = New NetworkCredential
                If DTGlobalPrims.ByPassProxyAddresses.Length > 0 Then
                    Dim tString() As String = DTGlobalPrims.ByPassProxyAddresses.Split(";"c)
                    ' The address is built from the scheme, server and port: server proxy1 and
                    ' port 8080 give proxy1:8080 over http. The bypass text is split on ';' into
                    ' the list that WebProxy treats as regular expressions. ByPassProxyForLocal
                    ' decides whether local addresses skip the proxy.
                    DTGlobalPrims.WebProxy = New WebProxy("http://" & DTGlobalPrims.ProxyServer & ":" & DTGlobalPrims.ProxyPort, DTGlobalPrims.ByPassProxyForLocal, tString)
                Else
                    DTGlobalPrims.WebProxy = New WebProxy("http://" & DTGlobalPrims.ProxyServer & ":" & DTGlobalPrims.ProxyPort, DTGlobalPrims.ByPassProxyForLocal)
                End If
                tCreds.Domain = DTGlobalPrims.ProxyDomain
                tCreds.UserName = DTGlobalPrims.ProxyUserName
                tCreds.Password = DTGlobalPrims.ProxyPassword
                ' An empty user name makes the proxy authenticate as the current Windows user.
                ' Otherwise the typed domain, user name and password are sent.
                If DTGlobalPrims.ProxyUserName.Length = 0 Then
                    DTGlobalPrims.WebProxy.Credentials = CredentialCache.DefaultCredentials
                Else
                    DTGlobalPrims.WebProxy.Credentials = tCreds
                End If
                ' DefaultWebProxy is used by web requests that do not set a proxy of their own.
                WebRequest.DefaultWebProxy = DTGlobalPrims.WebProxy
                DTGlobalDumpFile.WriteObjectData("DefaultWebProxy", WebRequest.DefaultWebProxy, 2)
            Catch ex As Exception
                ' Any failure, such as a server or port that does not form a valid URI, turns the
                ' proxy off in memory and in storage and leaves requests with no proxy.
                DTGlobalPrims.UseProxy = False
                WebRequest.DefaultWebProxy = Nothing
                SaveSetting("DemandTools", "Globals", "UseProxy", "False")
                DTGlobalPrims.UseProxy = False
                MsgBox("Error in Proxy settings - Proxy settings will be ignored", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "Proxy Error")
            End Try
        Else
            ' With Nothing here, requests connect directly instead of through the system proxy.
            WebRequest.DefaultWebProxy = Nothing
        End If
    End Sub

    ' #########################################
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uIButtonCancel.Click

        ' Closing here leaves the globals and storage untouched, because only the OK handler
        ' writes them, so every edit is discarded.
        Me.Close()
    End Sub

    Private Sub cbUseProxy_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uICheckBoxUseProxy.CheckedChanged
        ' Only the five proxy text boxes follow this checkbox. The default-proxy box, the endpoint
        ' fields and the bypass fields keep their state.
        OptionsTbProxyServer.Enabled = uICheckBoxUseProxy.Checked
        OptionTbPort.Enabled = uICheckBoxUseProxy.Checked
        OptionTbUserName.Enabled = uICheckBoxUseProxy.Checked
        OptionTbPassword.Enabled = uICheckBoxUseProxy.Checked
        OptionTbDomain.Enabled = uICheckBoxUseProxy.Checked
    End Sub

    ' This piece of code logs certificate details when using a proxy and applies the standard validation result
    Public Shared Function ValidateServerCertificate(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors As SslPolicyErrors) As Boolean
        DTGlobalDumpFile.WriteSingleLine("Proxy cert validation")
        DTGlobalDumpFile.WriteObjectData("Sender", sender, 2)
        DTGlobalDumpFile.WriteObjectData("certificate", certificate, 2)
        DTGlobalDumpFile.WriteObjectData("chain", chain, 2)
        DTGlobalDumpFile.WriteObjectData("sslPolicyErrors", sslPolicyErrors, 2)
        ' Any policy error, such as a name mismatch or an untrusted chain, makes the result False,
        ' and the connection is refused.
        Return sslPolicyErrors = SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Copies the style, Office colour scheme and custom colour into the first colour scheme of
    ''' VisualStyleManagerMain, casting the first two to the Janus enums. That scheme must already
    ''' exist.
    ''' </summary>
    Public WriteOnly Property VisualStyleInfo() As DTGlobals.VisualStyleInformation
        Set(ByVal value As DemandTools.DTGlobals.VisualStyleInformation)
            Me.VisualStyleManagerMain.ColorSchemes.Item(0).VisualStyle = CType(value.VisualStyle, Janus.Windows.Common.VisualStyle)
            Me.VisualStyleManagerMain.ColorSchemes.Item(0).OfficeColorScheme = CType(value.OfficeColorScheme, Janus.Windows.Common.OfficeColorScheme)
            Me.VisualStyleManagerMain.ColorSchemes.Item(0).OfficeCustomColor = value.OfficeCustomColor
        End Set
    End Property


End Class

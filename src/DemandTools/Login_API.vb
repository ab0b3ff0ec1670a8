' Wraps an OAuth token object for two sign-in modes and keeps the outcome in public flags. A login
' method resets the flags, builds a new token object, sets its expiry warning and asks for a
' token. The result arrives only through the token's event handlers, which store the token text or
' the fault and then raise TokenReturn. The refresh methods reuse the existing token object, so a
' login must run first.
Imports OAuth.Token

Public Class Login_API
    ''' <summary>
    ''' WithEvents ties the Handles clauses below to whichever object is currently assigned here.
    ''' </summary>
    Friend WithEvents token As OAuth.Token.AuthToken
    Private _mAuthToken As String = ""

    Public Event TokenReturn()

    Public ClientId As String
    Public ClientSecret As String

    Public CompanyUrl As String
    Public AzureAdDomain As String

    Public UserName As String
    Public UserPassword As String
    Public ExpireWarningTime As Integer = 120


    Public ReadOnly Property AuthToken
        Get
            Return _mAuthToken
        End Get
    End Property

    Public ErrorMessage As String = ""
    Public HasError As Boolean = False
    Public LoginSuccess As Boolean = False

    Public Sub ClearErr()
        ErrorMessage = ""
        HasError = False
        LoginSuccess = False
    End Sub

    Public Sub LoginViaClientId()
        ClearErr()
        token = OAuth.Token.AuthToken.CreateObjectForClientCredential(Me.ClientId, Me.ClientSecret, Me.CompanyUrl, Me.AzureAdDomain)
        token.WarnIn = Me.ExpireWarningTime
        token.GetAccessToken(True, True)
    End Sub

    Public Sub LoginViaUserPassword()
        ClearErr()
        ' UserName and UserPassword are not passed. This mode uses only the client id, company URL
        ' and domain.
        token = OAuth.Token.AuthToken.CreateObjectForTwoFactorAuth(ClientId, CompanyUrl, AzureAdDomain)
        token.WarnIn = ExpireWarningTime
        token.GetAccessToken(True, True)
    End Sub


    Public Sub RefreshToken()
        token.GetAccessToken(True, False)
    End Sub

    ''' <summary>
    ''' Blocks the caller until a handler sets LoginSuccess or HasError. DoEvents keeps the message
    ''' loop running so the completion event can be handled, with a 100 ms sleep between checks.
    ''' </summary>
    Public Sub RefreshTokenSerial()
        LoginSuccess = False
        HasError = False
        token.GetAccessToken(True, False)
        Do While Not LoginSuccess And Not HasError
            Application.DoEvents()
            If LoginSuccess Or HasError Then Exit Do
            System.Threading.Thread.Sleep(100)
        Loop
    End Sub


    Private Sub FoundTokenComplete(sender As Object, e As TokenEventArgs) Handles token.OnTokenGenerateComplete
        If token.AccessToken.IsSuccess Then
            _mAuthToken = token.AccessToken.Token
            LoginSuccess = True
        Else
            HasError = True
            ErrorMessage = token.AccessToken.Fault
        End If
        RaiseEvent TokenReturn()
    End Sub

    ''' <summary>
    ''' Takes the same success or failure branch as completion, then drops the token object, so
    ''' another login is needed before any refresh.
    ''' </summary>
    Private Sub TokenGenerateError(sender As Object, e As TokenEventArgs) Handles token.OnTokenGenerateError
        If token.AccessToken.IsSuccess Then
            _mAuthToken = token.AccessToken.Token
            LoginSuccess = True
        Else
            HasError = True
            ErrorMessage = token.AccessToken.Fault
        End If
        token = Nothing
        RaiseEvent TokenReturn()
    End Sub

    ''' <summary>
    ''' An expiry warning triggers the same refresh call as RefreshToken, and its result is reported
    ''' through the handlers above.
    ''' </summary>
    Private Sub TokenExpireryWarning(sender As Object, e As TokenEventArgs) Handles token.OnTokenExpiryWarning
        token.GetAccessToken(True, False)
    End Sub
End Class

/*
 * Gets OAuth access tokens from Azure Active Directory by one of three flows: client credentials,
 * username and password, or an interactive sign-in that first tries a silent one. The factory
 * methods set the credentials and the flow, then start a background loop that checks the stored
 * token every five seconds and raises the expired and warning events. GetAccessToken reuses the
 * stored token while more than 120 seconds remain; otherwise it picks the generator from
 * AuthenticationType. Web-app user flows post a form straight to the token endpoint, while the
 * other flows go through MSAL client apps that all instances share through static fields. Each
 * result, good or failed, replaces AccessToken and is reported through the complete or error
 * event.
 */
namespace OAuth.Token
{
    using Microsoft.Identity.Client;
    using Newtonsoft.Json;
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Net;
    using System.Net.Http;
    using System.Security;
    using System.Text;
    using System.Threading.Tasks;

    /// <summary>
    /// Signs in with one of three flows and keeps the last token; the MSAL client apps are static
    /// and are rebuilt when an instance uses different client settings.
    /// </summary>
    public class AuthToken
    {
        /// <summary>
        /// Built on first use with the instance's ClientId, redirect and tenant; rebuilt when a
        /// later instance has other settings.
        /// </summary>
        internal static IPublicClientApplication publicClientApp;
        internal static IConfidentialClientApplication confidentialClientApp;
        /// <summary>
        /// Holds the settings string the matching static app was last built with, so a generator
        /// can tell whether that app still fits the current instance.
        /// </summary>
        private static string publicClientKey;
        private static string confidentialClientKey;
        /// <summary>
        /// Key that decides whether publicClientApp is rebuilt. ClientId "id1" with DomainName
        /// "tenantA" gives "id1|tenantA". RedirectUri is derived from ClientId, so it needs no
        /// place in the key.
        /// </summary>
        private string PublicClientSettings => ClientId + "|" + DomainName;
        /// <summary>
        /// Includes the secret, so an instance with the same ClientId and tenant but a different
        /// secret still causes the confidential app to be rebuilt.
        /// </summary>
        private string ConfidentialClientSettings => ClientId + "|" + ClientSecret + "|" + DomainName;
        /// <summary>
        /// Static, so every instance locks on the same object; HasExpired is the only code here
        /// that takes it.
        /// </summary>
        internal static object AuthTokenLock = new object();
        /// <summary>
        /// The task started by StartMonitoring. Its loop has no exit condition.
        /// </summary>
        internal Task listener;

        #region Class Delegates and Event Declarations

        public delegate void delOnTokenGenerateComplete(object sender, TokenEventArgs e);

        public delegate void delOnTokenExpiryWaring(object sender, TokenEventArgs e);

        public delegate void delOnTokenExpired(object sender, TokenEventArgs e);

        public delegate void delOnTokenGenerateError(object sender, TokenEventArgs e);

        /// <summary>
        /// The complete and error events run on the thread that awaits the generating call. The
        /// expired and warning events run on the monitoring task's thread.
        /// </summary>
        public event delOnTokenGenerateComplete OnTokenGenerateComplete;

        public event delOnTokenExpiryWaring OnTokenExpiryWarning;

        public event delOnTokenExpired OnTokenExpired;

        public event delOnTokenGenerateError OnTokenGenerateError;

        #endregion Class Delegates and Event Declarations

        #region Class Properties and local variables

        public string ClientId { get; internal set; }
        public string ClientSecret { get; internal set; }
        public string UserName { get; internal set; }
        public string Password { get; internal set; }
        public string DomainName { get; internal set; }
        public string Resource { get; internal set; }
        /// <summary>
        /// A custom scheme followed by the ClientId. It is passed to both MSAL option sets and is
        /// not used by the HTTP form flow.
        /// </summary>
        public string RedirectUri => "examplesoft.dt://" + ClientId;
        public AccessToken AccessToken { get; internal set; }

        /// <summary>
        /// Threshold in seconds for OnTokenExpiryWarning. Zero, the default, turns the warning off.
        /// </summary>
        public int WarnIn { internal get; set; }
        /// <summary>
        /// The client-credential factory never sets this, so it keeps the enum default of 0, which
        /// is ClientCredential.
        /// </summary>
        internal TokenType AuthenticationType { get; set; }
        /// <summary>
        /// Native routes user flows through the MSAL public client, and WebApps routes them through
        /// the direct HTTP form post. The client-credential factory leaves this at 0, which matches
        /// neither value, but that flow never reads it.
        /// </summary>
        internal AppType AppType { get; set; }

        /// <summary>
        /// A failed token keeps ExpiresLocalTime at DateTime.MinValue, so HasExpired reports true
        /// for it. Only a missing token gives false.
        /// </summary>
        public bool HasExpired
        {
            get
            {
                lock (AuthTokenLock)
                {
                    if (AccessToken == null)
                        return false;

                    // An expiry exactly equal to now gives 0 and so counts as expired.
                    var compareValue = DateTime.Compare(DateTime.Now, AccessToken.ExpiresLocalTime);
                    if (compareValue < 0)
                        return false;
                    return true;
                }
            }
        }

        #endregion

        #region Class Constructor and Factory Methods

        /// <summary>
        ///   <para>Private Constructor. Access through Factory Methods</para>
        /// </summary>
        private AuthToken()
        {
        }

        /// <summary>
        ///   <para>Constructor for Client Credentails.</para>
        /// </summary>
        /// <param name="clientId">Azure Active Directory ClientID</param>
        /// <param name="clientSecret">Azure Active Directory Client Secret</param>
        /// <param name="resource">Azure Active Directory Resource URL</param>
        /// <param name="domain">Azure Active Directory Domain Name</param>
        /// <returns>Access Token Object</returns>
        public static AuthToken CreateObjectForClientCredential(string clientId, string clientSecret, string resource, string domain)
        {
            // AuthenticationType and AppType are left at their defaults, and GetAccessToken's
            // default dispatch then picks the client-credential flow.
            var ac = new AuthToken
            {
                ClientId = clientId,
                ClientSecret = clientSecret,
                Resource = resource,
                DomainName = domain
            };
            // Each instance starts its own monitoring loop as soon as it is created.
            ac.StartMonitoring();
            return ac;
        }

        /// <summary>
        ///   <para>Constructor for Username Password Credentails.</para>
        /// </summary>
        /// <param name="clientId">Azure Active Directory ClientID</param>
        /// <param name="userName">User Name</param>
        /// <param name="password">User Password</param>
        /// <param name="resource">Azure Active Directory Resource URL</param>
        /// <param name="domain">Azure Active Directory Domain Name</param>
        /// <returns>Access Token Object</returns>
        public static AuthToken CreateObjectForUserPasswordCredential(string clientId, string userName, string password, string resource, string domain)
        {
            // Native app type: the password flow goes through MSAL AcquireTokenByUsernamePassword,
            // and no secret is stored.
            var ac = new AuthToken
            {
                AppType = AppType.Native,
                AuthenticationType = TokenType.UserPasswordCredential,
                ClientId = clientId,
                DomainName = domain,
                Resource = resource,
                UserName = userName,
                Password = password
            };
            ac.StartMonitoring();
            return ac;
        }

        /// <summary>
        ///   <para>Constructor for Two Factor Auth(Multi Factor Auth). This flow will happen with a Popup window.</para>
        /// </summary>
        /// <param name="clientId">Azure Active Directory ClientID</param>
        /// <param name="resource">Azure Active Directory Resource URL</param>
        /// <param name="domain">Azure Active Directory Domain Name</param>
        public static AuthToken CreateObjectForTwoFactorAuth(string clientId, string resource, string domain)
        {
            // Native app type with TwoFactorAuth: sign-in is silent when a cached account allows
            // it, and interactive otherwise.
            var ac = new AuthToken
            {
                AppType = AppType.Native,
                AuthenticationType = TokenType.TwoFactorAuth,
                ClientId = clientId,
                Resource = resource,
                DomainName = domain,
            };
            ac.StartMonitoring();
            return ac;
        }

        /// <summary>
        ///   <para>Constructor for Username Password Credentails.</para>
        /// </summary>
        /// <param name="clientId">Azure Active Directory ClientID</param>
        /// <param name="clientSecret">Azure Active Directory Client Secret</param>
        /// <param name="userName">User Name</param>
        /// <param name="password">User Password</param>
        /// <param name="resource">Azure Active Directory Resource URL</param>
        /// <param name="domain">Azure Active Directory Domain Name</param>
        /// <returns>Access Token Object</returns>
        public static AuthToken CreateObjectForUserPasswordCredential(string clientId, string clientSecret, string userName, string password, string resource, string domain)
        {
            // WebApps app type: the password flow skips MSAL and posts the user name, password and
            // secret as a form.
            var ac = new AuthToken
            {
                AppType = AppType.WebApps,
                AuthenticationType = TokenType.UserPasswordCredential,
                ClientId = clientId,
                ClientSecret = clientSecret,
                DomainName = domain,
                Resource = resource,
                UserName = userName,
                Password = password
            };
            ac.StartMonitoring();
            return ac;
        }

        #endregion Class Constructor and Factory Methods

        #region Class Methods

        /// <summary>
        ///   <para>Method to Get Acceess Token. This is the one call you need to access </para>
        /// </summary>
        /// <param name="forceRefresh">Forces to generate a new Token, Regardless of your current Token's status.</param>
        /// <param name="isLogin">Only applicable for Two Factor Auth(Multi Factor Auth). Set to true to force login prompt</param>
        /// <returns>void</returns>
        public async Task GetAccessToken(bool forceRefresh, bool isLogin)
        {
            // With forceRefresh false, a token that has 300 s left raises OnTokenGenerateComplete
            // with TimeToExpire near 300 and returns without any network call. A token with 90 s
            // left, an expired token or a failed token falls through and is regenerated.
            if (this.AccessToken != null)
            {
                if (forceRefresh == false)
                {
                    if (HasExpired == false)
                    {
                        var timeToExpire = this.AccessToken.ExpiresLocalTime - DateTime.Now;
                        if (timeToExpire.TotalSeconds > 120)
                        {
                            var tokenEventArgs = new TokenEventArgs();
                            tokenEventArgs.TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds;
                            OnTokenGenerateComplete?.Invoke(this, tokenEventArgs);
                            return;
                        }
                    }
                }
            }

            // An AuthenticationType that matches none of the three branches leaves the method
            // without generating anything or raising any event.
            if (AuthenticationType == TokenType.ClientCredential)
            {
                await GenerateTokenUsingClientCredential();
            }
            else if (AuthenticationType == TokenType.UserPasswordCredential)
            {
                await GenerateTokenUsingUserPassword();
            }
            else if (AuthenticationType == TokenType.TwoFactorAuth)
            {
                await GenerateTokenUsingTwoFactorAuth(isLogin);
            }
        }

        /// <summary>
        /// Uses the shared confidential client app and asks MSAL for an application token for
        /// Resource. Only MsalException is caught; any other exception reaches the caller of
        /// GetAccessToken.
        /// </summary>
        internal async Task GenerateTokenUsingClientCredential()
        {
            // Rebuilding replaces the static app for every instance and starts over with a new
            // MSAL token cache. The key is stored right after the build, so the next call with the
            // same settings reuses the app.
            if (confidentialClientApp == null || confidentialClientKey != ConfidentialClientSettings)
            {
                var options = new ConfidentialClientApplicationOptions
                {
                    ClientId = ClientId,
                    ClientSecret = ClientSecret, 
                    RedirectUri = RedirectUri, 
                    TenantId = DomainName
                };
                confidentialClientApp = ConfidentialClientApplicationBuilder.CreateWithApplicationOptions(options).Build();
                confidentialClientKey = ConfidentialClientSettings;
            }
            // The client-credential flow asks for all of the app's granted permissions on the
            // resource. A Resource value R becomes the scope "R/.default".
            var scopes = new string[] { Resource + "/.default" };

            try
            {
                var result = await confidentialClientApp.AcquireTokenForClient(scopes).ExecuteAsync();
                
                // ExpiresOn is a DateTimeOffset, so the local and UTC expiries describe the same
                // instant.
                this.AccessToken = new AccessToken
                {
                    IsSuccess = true, 
                    Token = result.AccessToken, 
                    ExpiresLocalTime = result.ExpiresOn.LocalDateTime, 
                    ExpiresUtc = result.ExpiresOn.UtcDateTime
                };

                if (OnTokenGenerateComplete != null)
                {
                    var tokenEventArgs = new TokenEventArgs { TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds };
                    OnTokenGenerateComplete.Invoke(this, tokenEventArgs);
                }
            }
            catch (MsalException te)
            {
                // Joins the outer and inner messages. With no inner exception, the text ends in ".
                // Inner Exception: " followed by nothing.
                string fault = (te.Message + ". Inner Exception: " + (te.InnerException != null ? te.InnerException.Message : string.Empty));
                // This failed token keeps ExpiresLocalTime at DateTime.MinValue. The TimeToExpire
                // sent with the error event is therefore a very large negative number, and the
                // monitor will raise OnTokenExpired for it on each pass.
                this.AccessToken = new AccessToken { IsSuccess = false, Fault = fault };
                if (OnTokenGenerateError != null)
                {
                    var tokenEventArgs = new TokenEventArgs { TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds };
                    OnTokenGenerateError.Invoke(this, tokenEventArgs);
                }
            }
        }

        /// <summary>
        /// The WebApps branch reads the raw token-endpoint JSON, and the Native branch goes through
        /// MSAL. Only MsalException is caught, so HTTP, JSON parsing or missing-key errors from the
        /// WebApps branch reach the caller.
        /// </summary>
        internal async Task GenerateTokenUsingUserPassword()
        {
            try
            {
                if (AppType == AppType.WebApps)
                {
                    var json = await GetTokenUsingHttpRequest();
                    var dict = JsonConvert.DeserializeObject<Dictionary<string, object>>(json);

                    // The endpoint's body is returned whatever the HTTP status, so an
                    // error_description key is what marks a failed sign-in.
                    if (dict.ContainsKey("error_description"))
                    {
                        var errorMsg = (string)dict["error_description"];
                        this.AccessToken = new AccessToken { IsSuccess = false, Fault = errorMsg };
                        if (OnTokenGenerateError != null)
                        {
                            var tokenEventArgs = new TokenEventArgs { TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds };
                            OnTokenGenerateError.Invoke(this, tokenEventArgs);
                            // This return, and the one at 346, only skip code that would not run
                            // anyway, because both branches end here.
                            return;
                        }
                    }
                    else
                    {
                        var token = (string)dict["access_token"];
                        // expires_in is in seconds. Convert.ToInt32 accepts it whether the JSON
                        // gave a number or a string; 3599 sets the expiry to now plus 3599
                        // seconds.
                        var expires = Convert.ToInt32(dict["expires_in"]);
                        this.AccessToken = new AccessToken
                        {
                            IsSuccess = true,
                            Token = token,
                            ExpiresLocalTime = DateTime.Now.AddSeconds(expires),
                            ExpiresUtc = DateTime.Now.AddSeconds(expires).ToUniversalTime()
                        };

                        if (OnTokenGenerateComplete != null)
                        {
                            var tokenEventArgs = new TokenEventArgs { TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds };
                            OnTokenGenerateComplete.Invoke(this, tokenEventArgs);
                            return;
                        }
                    }
                }
                else //For Native Apps. Ignores ClientSecret value
                {
                    // The same static public app and key are used by the two-factor path.
                    // Instances that alternate between tenants or client ids rebuild it each time
                    // and lose its cached accounts.
                    if (publicClientApp == null || publicClientKey != PublicClientSettings)
                    {
                        var options = new PublicClientApplicationOptions
                        {
                            ClientId = ClientId,
                            RedirectUri = RedirectUri,
                            TenantId = DomainName
                        };
                        publicClientApp = PublicClientApplicationBuilder.CreateWithApplicationOptions(options).Build();
                        publicClientKey = PublicClientSettings;
                    }

                    // Native flows ask for delegated access on behalf of the user. A Resource
                    // value R becomes the scope "R/user_impersonation".
                    var scopes = new string[] { Resource + "/user_impersonation" };
                    // The MSAL username-password call used here takes a SecureString, so the
                    // password is copied into one character by character. A null Password throws
                    // here, outside the MsalException catch.
                    var ss = new SecureString();
                    foreach (char c in Password)
                        ss.AppendChar(c);


                    var result = await publicClientApp.AcquireTokenByUsernamePassword(scopes, UserName, ss).ExecuteAsync();
                    this.AccessToken = new AccessToken
                    {

                        IsSuccess = true,
                        Token = result.AccessToken,
                        ExpiresLocalTime = result.ExpiresOn.LocalDateTime,
                        ExpiresUtc = result.ExpiresOn.UtcDateTime
                    };

                    if (OnTokenGenerateComplete != null)
                    {
                        var tokenEventArgs = new TokenEventArgs { TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds };
                        OnTokenGenerateComplete.Invoke(this, tokenEventArgs);
                    }
                }
            }
            catch (MsalException te)
            {
                string fault = (te.Message + ". Inner Exception: " + (te.InnerException != null ? te.InnerException.Message : string.Empty));
                this.AccessToken = new AccessToken { IsSuccess = false, Fault = fault };
                if (OnTokenGenerateError != null)
                {
                    var tokenEventArgs = new TokenEventArgs { TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds };
                    OnTokenGenerateError.Invoke(this, tokenEventArgs);
                }
            }
        }

        /// <summary>
        /// With isLogin true, the user is always prompted. Otherwise a silent sign-in with the
        /// first cached account is tried first, with a fallback to the prompt. The WebApps branch
        /// ignores isLogin and uses the password form post, as the user-password flow does.
        /// </summary>
        internal async Task GenerateTokenUsingTwoFactorAuth(bool isLogin)
        {
            try
            {
                if (AppType == AppType.WebApps)
                {
                    var json = await GetTokenUsingHttpRequest();
                    var dict = JsonConvert.DeserializeObject<Dictionary<string, object>>(json);

                    if (dict.ContainsKey("error_description"))
                    {
                        var errorMsg = (string)dict["error_description"];
                        this.AccessToken = new AccessToken { IsSuccess = false, Fault = errorMsg };
                        if (OnTokenGenerateError != null)
                        {
                            var tokenEventArgs = new TokenEventArgs { TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds };
                            OnTokenGenerateError.Invoke(this, tokenEventArgs);
                            return;
                        }
                    }
                    else
                    {
                        var token = (string)dict["access_token"];
                        var expires = Convert.ToInt32(dict["expires_in"]);
                        this.AccessToken = new AccessToken
                        {
                            IsSuccess = true,
                            Token = token,
                            ExpiresLocalTime = DateTime.Now.AddSeconds(expires),
                            ExpiresUtc = DateTime.Now.AddSeconds(expires).ToUniversalTime()
                        };

                        if (OnTokenGenerateComplete != null)
                        {
                            var tokenEventArgs = new TokenEventArgs { TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds };
                            OnTokenGenerateComplete.Invoke(this, tokenEventArgs);
                            return;
                        }
                    }
                }
                else //For Native Apps. Ignores ClientSecret value
                {
                    if (publicClientApp == null || publicClientKey != PublicClientSettings)
                    {
                        var options = new PublicClientApplicationOptions
                        {
                            ClientId = ClientId,
                            RedirectUri = RedirectUri,
                            TenantId = DomainName
                        };
                        publicClientApp = PublicClientApplicationBuilder.CreateWithApplicationOptions(options).Build();
                        publicClientKey = PublicClientSettings;
                    }
                    AuthenticationResult result = null;
                    var scopes = new string[] { Resource + "/user_impersonation" };
                    // Accounts are read before the branch but are only used by the silent attempt.
                    IEnumerable<IAccount> accounts = await publicClientApp.GetAccountsAsync();
                    if (isLogin)
                    {
                        try
                        {
                            // A failure here is recorded and reported inside this catch. result
                            // then stays null, and the check after the branches stops the method.
                            result = await publicClientApp.AcquireTokenInteractive(scopes).ExecuteAsync();
                        }
                        catch (MsalException te)
                        {
                            string fault = (te.Message + ". Inner Exception: " + (te.InnerException != null ? te.InnerException.Message : string.Empty));
                            this.AccessToken = new AccessToken { IsSuccess = false, Fault = fault };
                            if (OnTokenGenerateError != null)
                            {
                                var tokenEventArgs = new TokenEventArgs { TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds };
                                OnTokenGenerateError.Invoke(this, tokenEventArgs);
                            }
                        }
                    }
                    else
                    {
                        try
                        {
                            // With no cached account, FirstOrDefault passes null. MSAL then throws
                            // MsalUiRequiredException, which leads to the interactive prompt.
                            // Other MsalExceptions from the silent call go to the outer catch.
                            result = await publicClientApp.AcquireTokenSilent(scopes, accounts.FirstOrDefault()).ExecuteAsync();
                        }
                        catch (MsalUiRequiredException)
                        {
                            try
                            {
                                result = await publicClientApp.AcquireTokenInteractive(scopes).ExecuteAsync();
                            }
                            catch (MsalException te)
                            {
                                string fault = (te.Message + ". Inner Exception: " + (te.InnerException != null ? te.InnerException.Message : string.Empty));
                                this.AccessToken = new AccessToken { IsSuccess = false, Fault = fault };
                                if (OnTokenGenerateError != null)
                                {
                                    var tokenEventArgs = new TokenEventArgs { TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds };
                                    OnTokenGenerateError.Invoke(this, tokenEventArgs);
                                }
                            }
                        }
                    }

                    // A null result means an inner catch has already stored the failed token and
                    // raised the error event. Returning here keeps that failure from being
                    // overwritten.
                    if (result == null)
                        return;

                    this.AccessToken = new AccessToken
                    {
                        IsSuccess = true,
                        Token = result.AccessToken,
                        ExpiresLocalTime = result.ExpiresOn.LocalDateTime,
                        ExpiresUtc = result.ExpiresOn.UtcDateTime
                    };

                    if (OnTokenGenerateComplete != null)
                    {
                        var tokenEventArgs = new TokenEventArgs { TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds };
                        OnTokenGenerateComplete.Invoke(this, tokenEventArgs);
                    }
                }
            }
            catch (MsalException te)
            {
                string fault = (te.Message + ". Inner Exception: " + (te.InnerException != null ? te.InnerException.Message : string.Empty));
                this.AccessToken = new AccessToken { IsSuccess = false, Fault = fault };
                if (OnTokenGenerateError != null)
                {
                    var tokenEventArgs = new TokenEventArgs { TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds };
                    OnTokenGenerateError.Invoke(this, tokenEventArgs);
                }
            }
        }

        /// <summary>
        /// Builds a password-grant form for the tenant's token endpoint and returns the response
        /// body as text whatever the status code. UserName, Password and ClientSecret are
        /// URL-encoded; ClientId and Resource are added to the form as they are.
        /// </summary>
        internal async Task<string> GetTokenUsingHttpRequest()
        {
            var tokenUrl = "https://login.microsoftonline.com/" + DomainName + "/oauth2/token";
            var secret = WebUtility.UrlEncode(ClientSecret);
            var content = "client_id=" + ClientId + "&username=" + WebUtility.UrlEncode(UserName) + "&password=" + WebUtility.UrlEncode(Password) + "&resource=" + Resource + "&grant_type=password&client_secret=" + secret;

            var client = new HttpClient();
            var request = new HttpRequestMessage(HttpMethod.Post, tokenUrl);

            request.Content = new StringContent(content, Encoding.UTF8);

            // StringContent adds a text/plain content type. It is removed and replaced with the
            // form-encoded type so that the endpoint reads the body as form fields.
            request.Content.Headers.Remove("Content-Type");
            request.Content.Headers.TryAddWithoutValidation("Content-Type", "application/x-www-form-urlencoded");
            // This setting is process-wide. It limits every ServicePointManager-based connection
            // opened afterwards to TLS 1.2, not only this request.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
            var response = await client.SendAsync(request);
            return await response.Content.ReadAsStringAsync();
        }

        /// <summary>
        /// Every 5 seconds, checks AccessToken. An expired or failed token raises OnTokenExpired on
        /// every pass. With WarnIn 300, a token that has 200 s left raises OnTokenExpiryWarning on
        /// every pass. Once it expires, both events fire each pass, because the negative time left
        /// is also below 300.
        /// </summary>
        internal void StartMonitoring()
        {
            listener = Task.Factory.StartNew(() =>
            {
                while (true)
                {
                    System.Threading.Thread.Sleep(5 * 1000);
                    if (AccessToken != null)
                    {
                        if (HasExpired)
                        {
                            if (OnTokenExpired != null)
                            {
                                var tokenEventArgs = new TokenEventArgs { TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds };
                                OnTokenExpired.Invoke(this, tokenEventArgs);
                            }
                        }

                        var timeToExpire = AccessToken.ExpiresLocalTime - DateTime.Now;
                        // WarnIn 0 disables the warning. Without that test, any zero threshold
                        // would compare against negative times and warn after expiry.
                        if (WarnIn != 0 && timeToExpire.TotalSeconds < WarnIn)
                        {
                            if (OnTokenExpiryWarning != null)
                            {
                                var tokenEventArgs = new TokenEventArgs { TimeToExpire = (AccessToken.ExpiresLocalTime - DateTime.Now).TotalSeconds };
                                OnTokenExpiryWarning.Invoke(this, tokenEventArgs);
                            }
                        }
                    }
                }
            });
        }

        #endregion
    }
}

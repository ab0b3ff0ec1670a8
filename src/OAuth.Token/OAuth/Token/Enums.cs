/*
 * Select which sign-in flow runs and whether native or web-app handling applies.
 */
namespace OAuth.Token
{
    internal enum TokenType
    {
        ClientCredential,
        UserPasswordCredential,
        TwoFactorAuth

    }

    internal enum AppType
    {
        Native = 1,
        WebApps = 2
    }
}

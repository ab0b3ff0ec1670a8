/*
 * Checks an AuthToken without any network sign-in: Holding builds a client-credential token and
 * plants a successful access token with a chosen local expiry through property setters. The tests
 * then check that a token with time left is reused, when HasExpired turns true, and that the
 * expiry and warning events are raised with no further call on the token.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using OAuth.Token;
using Xunit;

// Only the offline paths: a token is put in place as a finished sign-in would leave it.
public class AuthTokenTests
{
    /// <summary>
    /// Sets a public property by name through reflection; GetProperty gives null for an unknown
    /// name, so a misspelt name ends in a NullReferenceException here.
    /// </summary>
    static void Set(object target, string name, object value) => target.GetType().GetProperty(name).SetValue(target, value);

    static AuthToken Holding(DateTime expiresLocal)
    {
        var token = AuthToken.CreateObjectForClientCredential("client", "secret", "https://org.example", "tenant");
        var held = new AccessToken();
        Set(held, "IsSuccess", true);
        Set(held, "Token", "t1");
        Set(held, "ExpiresLocalTime", expiresLocal);
        Set(token, "AccessToken", held);
        return token;
    }

    [Fact]
    public async Task GetAccessToken_ReusesTokenFarFromExpiry()
    {
        var token = Holding(DateTime.Now.AddMinutes(10));
        double left = 0;
        token.OnTokenGenerateComplete += (s, e) => left = e.TimeToExpire;

        await token.GetAccessToken(false, false);

        Assert.Equal("t1", token.AccessToken.Token);
        // TimeToExpire is counted in seconds: ten minutes is 600, and the time spent between
        // Holding and the event brings it just under that.
        Assert.InRange(left, 590, 600);
    }

    [Fact]
    public void HasExpired_OnlyForAHeldTokenPastItsTime()
    {
        // A token that has never signed in holds no access token, so it does not count as expired.
        Assert.False(AuthToken.CreateObjectForTwoFactorAuth("client", "https://org.example", "tenant").HasExpired);
        Assert.False(Holding(DateTime.Now.AddMinutes(1)).HasExpired);
        Assert.True(Holding(DateTime.Now.AddSeconds(-1)).HasExpired);
    }

    [Fact]
    public void Monitor_RaisesExpiredAndWarningForAnExpiredToken()
    {
        var token = Holding(DateTime.Now.AddSeconds(-1));
        token.WarnIn = 60;
        var expired = new ManualResetEventSlim();
        var warned = new ManualResetEventSlim();
        token.OnTokenExpired += (s, e) => expired.Set();
        token.OnTokenExpiryWarning += (s, e) => warned.Set();

        // Nothing calls the token here, so the events come from its own timing; the test waits up
        // to 15 seconds for the expiry and then one more second for the warning.
        Assert.True(expired.Wait(15000));
        Assert.True(warned.Wait(1000));
    }
}

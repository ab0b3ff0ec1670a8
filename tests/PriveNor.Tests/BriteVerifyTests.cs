/*
 * Tests the BrightVerify batch and the single-address connector against a LocalServer that plays
 * the verification service. The batch holds addresses until BatchSize is reached, then sends one
 * request per address carrying the API key, and keeps the results under a letter-case-blind key.
 * The connector is checked on its error paths: a missing key, a failed precheck, three failed
 * attempts and a reply that is not JSON, each giving null and a set ErrorString.
 */
using System.Collections.Concurrent;
using System.Threading;
using PriveNor;
using Xunit;

public class BriteVerifyTests
{
    static (int, string) Check(string address) =>
        (200, "{\"address\":\"" + address + "\",\"status\":\"" + (address.ToLower().EndsWith("@example.com") ? "valid" : "invalid") + "\",\"role_address\":false}");

    [Fact]
    public void Batch_SendsOnReachingBatchSizeAndKeysResultsByLowerCase()
    {
        var keys = new ConcurrentBag<string>();
        using (var server = new LocalServer((req, b) => { keys.Add(req.QueryString["apikey"]); return Check(req.QueryString["address"]); }))
        {
            var batch = new BrightVerifyBatch { SendURL = server.Url + "emails.json", ApiKey = "k1", BatchSize = 2 };
            batch.AddEmail("Ann@Example.com");
            // One address is below BatchSize 2, so nothing is sent yet.
            Assert.Empty(keys);
            batch.AddEmail("bob@nowhere.test");

            // The second address fills the batch: two requests arrive, one per address, each with
            // ApiKey as the apikey query value.
            Assert.Equal(new[] { "k1", "k1" }, keys);
            // Lookups ignore letter case in both directions, and an address that was never sent
            // gives null rather than throwing.
            Assert.True(batch.ResutlsBVR["ann@example.com"].IsValid);
            Assert.False(batch.ResutlsBVR["BOB@nowhere.test"].IsValid);
            Assert.Null(batch.ResutlsBVR["carl@example.com"]);
        }
    }

    [Fact]
    public void Connector_RefusesMissingKeyAndFailedPrecheck()
    {
        var noKey = new BrightVerifyConnector("", "ann@example.com");
        Assert.Null(noKey.getBrightVerifyResults());
        Assert.Equal("Missing API Key", noKey.ErrorString);

        // Capital letters fail the precheck pattern, and the connector reports that instead of a
        // service result.
        var capitals = new BrightVerifyConnector("k1", "Ann@Example.com") { UsePreCheckRegEx = true };
        Assert.Null(capitals.getBrightVerifyResults());
        Assert.Equal("Email failed precheck", capitals.ErrorString);
    }

    [Fact]
    public void Connector_GivesUpAfterThreeFailedAttempts()
    {
        int attempts = 0;
        using (var server = new LocalServer((req, b) => { Interlocked.Increment(ref attempts); return (500, "busy"); }))
        {
            var connector = new BrightVerifyConnector("k1", "ann@example.com") { SendUrl = server.Url };
            Assert.Null(connector.getBrightVerifyResults());
            Assert.Equal("Error accessing web service", connector.ErrorString);
            // Status 500 counts as a failed attempt; the connector tries three times in all before
            // it gives up.
            Assert.Equal(3, attempts);
        }
    }

    [Fact]
    public void Connector_ReportsUnreadableReply()
    {
        using (var server = new LocalServer((req, b) => (200, "not json")))
        {
            var connector = new BrightVerifyConnector("k1", "ann@example.com") { SendUrl = server.Url };
            Assert.Null(connector.getBrightVerifyResults());
            Assert.Equal("Error parsing Json", connector.ErrorString);
        }
    }
}

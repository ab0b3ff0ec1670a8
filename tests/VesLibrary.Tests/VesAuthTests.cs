/*
 * Tests VesAuth.GetAuthorizationData against a LocalServer. The request body must be exactly the
 * JSON serialization of the VesRequest, with an HMAC-SHA512 of that body under the given key in
 * the HMAC-Hash header. A FAILURE reply is read into the response fields, and an HTTP error status
 * becomes a FAILURE whose reason names the code.
 */
using System;
using System.Security.Cryptography;
using System.Text;
using Newtonsoft.Json;
using VesLibrary;
using Xunit;

public class VesAuthTests
{
    [Fact]
    public void GetAuthorizationData_PostsSignedJsonAndReadsTheRefusal()
    {
        string body = null, hash = null;
        using (var server = new LocalServer((req, b) => { body = b; hash = req.Headers["HMAC-Hash"]; return (200, "{\"status\":\"FAILURE\",\"failureReason\":\"No licence\",\"isTrial\":true}"); }))
        {
            var request = new VesRequest { accountName = "Acme", userEmail = "ann@example.com", activeUserCount = 3 };
            var reply = new VesAuth { SendUrl = server.Url + "license-check" }.GetAuthorizationData(request, "key");

            Assert.Equal(JsonConvert.SerializeObject(request), body);
            // The expected header is rebuilt from the received body: the key and the body are
            // taken as ASCII bytes, hashed with HMAC-SHA512, and written as hex without dashes in
            // lower case.
            var digest = new HMACSHA512(Encoding.ASCII.GetBytes("key")).ComputeHash(Encoding.ASCII.GetBytes(body));
            Assert.Equal(BitConverter.ToString(digest).Replace("-", "").ToLower(), hash);
            Assert.Equal(VesResponseStatus.FAILURE, reply.status);
            Assert.Equal("No licence", reply.failureReason);
            Assert.True(reply.isTrial);
            // The reply carries no maxUsers, so it stays null.
            Assert.Null(reply.maxUsers);
        }
    }

    [Fact]
    public void GetAuthorizationData_TurnsHttpErrorIntoFailure()
    {
        using (var server = new LocalServer((req, b) => (403, "forbidden")))
        {
            var reply = new VesAuth { SendUrl = server.Url }.GetAuthorizationData(new VesRequest(), "key");

            Assert.Equal(VesResponseStatus.FAILURE, reply.status);
            Assert.Contains("403", reply.failureReason);
        }
    }
}

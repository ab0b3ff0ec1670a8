/*
 * Tests the Web API helpers against a LocalServer. Api points the static Constants at the server
 * before each run. Creates and updates are checked to go out as one $batch changeset, with the
 * created id and any fault read back from the multipart reply. The tests also cover refusal of an
 * empty collection or a missing target, merges sent per subordinate with one outcome each, a
 * cancelled merge run that still completes, and lookup fields bound by alternate keys.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Newtonsoft.Json.Linq;
using WebApi.Helpers;
using Xunit;

// One class, so the tests never run side by side on the shared Constants.
public class WebApiHelpersTests
{
    /// <summary>
    /// This is a fixed record id, so request paths and the id read back from the reply can be
    /// compared as text.
    /// </summary>
    const string Id = "0f8fad5b-d9cb-469f-a165-70867728950e";

    /// <summary>
    /// Points the shared Constants at this server and returns the base URL the helpers build from
    /// them: the organization URL, then api/data/ and the version, ending in a slash. Each server
    /// gets a fresh port, so this must run after the server is made.
    /// </summary>
    static string Api(LocalServer server)
    {
        Constants.OrganizationUrl = server.Url;
        Constants.WebApiVersion = "v9.0";
        return server.Url + "api/data/v9.0/";
    }

    /// <summary>
    /// Wraps each target in its own WebApiRequest; a null argument gives a request with no Target,
    /// which Execute refuses.
    /// </summary>
    static WebApiRequestCollection Collection(params EntityObject[] targets)
    {
        var requests = new WebApiRequestCollection();
        foreach (var target in targets)
            requests.Requests.Add(new WebApiRequest { Target = target });
        return requests;
    }

    [Fact]
    public async Task Execute_SendsOneChangesetAndReadsTheCreatedId()
    {
        string body = null, path = null;
        using (var server = new LocalServer((req, b) =>
        {
            body = b; path = req.Url.AbsolutePath;
            // The canned reply is one multipart batch response holding one changeset part that
            // reports 204 with an OData-EntityId header. The created id is the GUID in the
            // parentheses of that URL.
            return (200, "--batchresponse_1\r\n--changesetresponse_1\r\nContent-ID: 1\r\n\r\nHTTP/1.1 204 No Content\r\nOData-EntityId: https://org.example/api/data/v9.0/accounts(" + Id + ")\r\n\r\n--changesetresponse_1--\r\n--batchresponse_1--");
        }))
        {
            string api = Api(server);
            var create = new CreateObject("accounts");
            create.AddText("name", "Acme");
            create.AddWholeNumber("numberofemployees", 5);
            var update = new UpdateObject("contacts", Guid.Parse(Id));
            update.AddBoolean("donotemail", true);
            var requests = Collection(create, update);
            BatchCompletedEventArgs done = null;
            requests.OnProcessComplete += (s, e) => done = e;

            await requests.Execute("token");

            // Both requests travel in one POST to the $batch endpoint under the version path.
            Assert.Equal("/api/data/v9.0/$batch", path);
            // A create becomes a POST to the entity set, and an update a PATCH to the set with the
            // id in parentheses. Fields come out in the order they were added.
            Assert.Contains("POST " + api + "accounts HTTP/1.1", body);
            Assert.Contains("{\"name\":\"Acme\",\"numberofemployees\":5}", body);
            Assert.Contains("PATCH " + api + "contacts(" + Id + ") HTTP/1.1", body);
            // The one response part yields the created id, and the completion event still counts
            // both requests as succeeded.
            Assert.Equal(Id, requests.BatchResults[0].Responses[0].Results["id"]);
            Assert.Equal(2, done.SucceededRequests.Count);
        }
    }

    [Fact]
    public async Task Execute_FaultsTheWholeChangesetOnAnError()
    {
        string error = "{\"error\":{\"code\":\"0x1\",\"message\":\"Bad field\",\"innererror\":{\"message\":\"No such attribute\",\"stacktrace\":\"at Save\"}}}";
        // A 400 part inside the changeset faults the batch. error.message becomes the fault
        // message, innererror.message the inner exception's message, and innererror.stacktrace the
        // stack trace.
        using (var server = new LocalServer((req, b) => (200, "--batchresponse_1\r\n--changesetresponse_1\r\nHTTP/1.1 400 Bad Request\r\n\r\n" + error + "\r\n--changesetresponse_1--\r\n--batchresponse_1--")))
        {
            Api(server);
            var create = new CreateObject("accounts");
            create.AddText("nosuch", "x");
            var requests = Collection(create);

            await requests.Execute("token");

            var fault = requests.BatchResults[0].Fault;
            Assert.Equal("Bad field", fault.Message);
            Assert.Equal("No such attribute", fault.InnerException.Message);
            Assert.Equal("at Save", fault.StackTrace);
        }
    }

    [Fact]
    public async Task Execute_FaultsAnErrorWithoutInnerErrorAndAFailedStatus()
    {
        // This reply has no opening changeset boundary and its error has no innererror, yet the
        // message is still found.
        string reply = "--batchresponse_1\r\nHTTP/1.1 400 Bad Request\r\n\r\n{\"error\":{\"code\":\"0x1\",\"message\":\"Bad field\"}}\r\n--changesetresponse_1--\r\n--batchresponse_1--";
        int status = 200;
        using (var server = new LocalServer((req, b) => (status, reply)))
        {
            Api(server);
            var requests = Collection(new CreateObject("accounts"));
            await requests.Execute("token");
            Assert.Equal("Bad field", requests.BatchResults[0].Fault.Message);

            // The handler reads these locals on each request, so changing them alters the next
            // reply. A failing status on the batch call itself, here with an empty body, gives a
            // fault naming the code.
            status = 401;
            reply = "";
            requests = Collection(new CreateObject("accounts"));
            await requests.Execute("token");
            Assert.Equal("Batch request failed with status code: 401", requests.BatchResults[0].Fault.Message);
        }
    }

    [Fact]
    public async Task Execute_RejectsEmptyCollectionAndMissingTarget()
    {
        Constants.OrganizationUrl = "http://localhost/";
        var empty = await Assert.ThrowsAsync<WebApiFault>(() => Collection().Execute("token"));
        Assert.Equal("Request Collection is empty", empty.Message);
        var noTarget = await Assert.ThrowsAsync<WebApiFault>(() => Collection(new CreateObject("accounts"), null).Execute("token"));
        // The index is zero-based: the null target is the second request.
        Assert.Equal("Target not specified for Request at index: 1", noTarget.Message);
    }

    [Fact]
    public async Task ExecuteMerge_RecordsEachSubordinateOutcome()
    {
        // Two subordinates merge into one target. The server fails any body that mentions the
        // locked id, so one merge succeeds and one faults.
        Guid target = Guid.NewGuid(), merged = Guid.NewGuid(), locked = Guid.NewGuid();
        var bodies = new List<string>();
        using (var server = new LocalServer((req, b) =>
        {
            lock (bodies) bodies.Add(b);
            return b.Contains(locked.ToString()) ? (400, "{\"error\":{\"code\":\"0x2\",\"message\":\"Record is locked\"}}") : (204, "");
        }))
        {
            Api(server);
            var group = new MergeRequest(MergeEntityType.account) { TargetId = target, SubordinateIds = new List<Guid> { merged, locked } };
            MergeCompletedEventArgs groupDone = null;
            group.OnMergeCompleted += (s, e) => groupDone = e;
            var merge = new MergeRequests();
            merge.Requests.Add(group);
            MergeProcessCompletedEventArgs done = null;
            merge.OnProcessComplete += (s, e) => done = e;

            await merge.ExecuteMerge("token");

            // Each subordinate goes in a request of its own. The first body names the target and
            // the first subordinate, each under accountid for the account entity type.
            var first = JObject.Parse(bodies[0]);
            Assert.Equal(target.ToString(), (string)first["Target"]["accountid"]);
            Assert.Equal(merged.ToString(), (string)first["Subordinate"]["accountid"]);
            // Responses follow the order of SubordinateIds.
            Assert.Equal(OperationStaus.Success, groupDone.Responses[0].OperationStatus);
            Assert.Equal("Record is locked", groupDone.Responses[1].Fault.Message);
            // The process-level event counts the one failed subordinate.
            Assert.Equal(1, done.NumberOfMergeFailed);
        }
    }

    [Fact]
    public async Task ExecuteMerge_CancelledRunStillCompletes()
    {
        var merge = new MergeRequests();
        // The handler cancels while the first merge is in flight. OnProcessComplete must still be
        // raised, or done stays null and the assertion throws.
        using (var server = new LocalServer((req, b) => { merge.CancelProcess(); return (204, ""); }))
        {
            Api(server);
            merge.Requests.Add(new MergeRequest(MergeEntityType.account) { TargetId = Guid.NewGuid(), SubordinateIds = new List<Guid> { Guid.NewGuid() } });
            merge.Requests.Add(new MergeRequest(MergeEntityType.account) { TargetId = Guid.NewGuid(), SubordinateIds = new List<Guid> { Guid.NewGuid() } });
            MergeProcessCompletedEventArgs done = null;
            merge.OnProcessComplete += (s, e) => done = e;

            await merge.ExecuteMerge("token");

            Assert.Equal(0, done.NumberOfMergeFailed);
        }
    }

    [Fact]
    public void AddEntityReference_QuotesOnlyTextAlternateKeys()
    {
        Constants.OrganizationUrl = "http://localhost/";
        Constants.WebApiVersion = "v9.0";
        var update = new UpdateObject("contacts", Guid.Parse(Id));
        // An alternate-key value is quoted for Text and left bare for WholeNumber.
        update.AddEntityReference("parentcustomerid", "accounts", "accountnumber", "A-1", XrmDataType.Text);
        update.AddEntityReference("ownerid", "systemusers", "employeeid", "42", XrmDataType.WholeNumber);

        var json = JObject.Parse(update.SerializeToJson());
        // The bind property is the field name plus @odata.bind, and its value is the full URL of
        // the set with key=value in parentheses.
        Assert.Equal("http://localhost/api/data/v9.0/accounts(accountnumber='A-1')", (string)json["parentcustomerid@odata.bind"]);
        Assert.Equal("http://localhost/api/data/v9.0/systemusers(employeeid=42)", (string)json["ownerid@odata.bind"]);
        // A Boolean alternate key is refused with an ArgumentException.
        Assert.Throws<ArgumentException>(() => update.AddEntityReference("x", "accounts", "flag", true, XrmDataType.Boolean));

        update.AddEntityReference("primarycontactid", new LookupReference("emailaddress1", "ann@example.com", XrmDataType.Text, "contacts"));
        update.AddCustomerReference("customerid", new CustomerReference("accountnumber", "A-1", XrmDataType.Text, "accounts", CustomerType.account));
        json = JObject.Parse(update.SerializeToJson());
        Assert.Equal("http://localhost/api/data/v9.0/contacts(emailaddress1='ann@example.com')", (string)json["primarycontactid@odata.bind"]);
        // A customer reference adds the customer type to the field name, so customerid becomes
        // customerid_account.
        Assert.Equal("http://localhost/api/data/v9.0/accounts(accountnumber='A-1')", (string)json["customerid_account@odata.bind"]);
    }

    [Fact]
    public void AddFields_NullCustomerReferenceClearsBothCustomerTypes()
    {
        var update = new UpdateObject("contacts", Guid.Parse(Id));
        // A null value for a Customer field gives two properties, the name with _account and with
        // _contact, both set to JSON null.
        update.AddFields(new List<string> { "parentcustomerid" }, new List<object> { null }, new List<XrmDataType> { XrmDataType.Customer });

        var json = JObject.Parse(update.SerializeToJson());
        Assert.Equal(JTokenType.Null, json["parentcustomerid_account"].Type);
        Assert.Equal(JTokenType.Null, json["parentcustomerid_contact"].Type);
    }
}

// Stands in for two outside services the program calls: the licence server (JSON+HMAC client of
// VesLibrary and the SOAP/RPC DemandToolsAuth client), which always refuses, and BriteVerify's e-mail
// verification (single address and list jobs), which judges each address by its form.
using System.Text.Encodings.Web;
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Text.RegularExpressions;
using System.Xml.Linq;

namespace SalesforceServer;

public static class Json
{
    public static readonly JsonSerializerOptions Options = new() { Encoder = JavaScriptEncoder.UnsafeRelaxedJsonEscaping };
    public static string Write(object o) => JsonSerializer.Serialize(o, Options);
}

public static class Licence
{
    /// <summary>VesAuth: a JSON VesRequest with an HMAC-Hash header; the answer is a refusal built from the request.</summary>
    public static string Ves(string body, string hmac)
    {
        JsonNode req = null;
        try { req = JsonNode.Parse(body); } catch (JsonException) { }
        string reason = req == null ? "The request is not valid JSON."
            : string.IsNullOrEmpty(hmac) || !Regex.IsMatch(hmac, "^[0-9a-f]{128}$") ? "The request signature (HMAC-Hash) is missing or malformed."
            : $"No licence is registered for account '{(string)req["accountName"] ?? ""}' (environment {(string)req["environmentId"] ?? "unknown"}).";
        return Json.Write(new
        {
            status = "FAILURE", failureReason = reason, customerMessage = "This installation has no licence; it runs in its trial state.",
            validFrom = (string)null, validUntil = (string)null, maxUsers = (int?)null, todayPageUrl = (string)null,
            currentVersion = (string)req?["version"], validityAccountId = (int?)null, isTrial = true, allowNonAdmin = false, isSuspended = false
        });
    }

    /// <summary>DemandToolsAuth (SOAP 1.1 rpc/encoded, namespace http://DefaultNamespace): every authorisation or trial is refused.</summary>
    public static (int, string) Soap(string body)
    {
        XElement op;
        try { op = XDocument.Parse(body).Root.Elements().First(e => e.Name.LocalName == "Body").Elements().First(); }
        catch (Exception) { return (500, PartnerApi.Fault(new SfError("Client", "Invalid SOAP request"))); }
        string A(string n) => op.Elements().FirstOrDefault(e => e.Name.LocalName == n)?.Value ?? "";
        var name = op.Name.LocalName;
        string ret = name switch
        {
            "DemandToolsAuthorize" => $"DENIED: no licence found for organization {A("Organization")} (user {A("login")})",
            "DemandToolsTrial" => $"DENIED: no trial can be granted for organization {A("Organization")}",
            "getCountry" => "",
            _ => null
        };
        if (ret == null) return (500, PartnerApi.Fault(new SfError("Client", $"No such operation '{name}'")));
        XNamespace env = SoapWriter.Env, dn = "http://DefaultNamespace", xsi = SoapWriter.Xsi;
        var doc = new XElement(env + "Envelope",
            new XAttribute(XNamespace.Xmlns + "soapenv", env.NamespaceName), new XAttribute(XNamespace.Xmlns + "xsd", SoapWriter.Xsd),
            new XAttribute(XNamespace.Xmlns + "xsi", SoapWriter.Xsi),
            new XElement(env + "Body", new XElement(dn + (name + "Response"), new XAttribute(XNamespace.Xmlns + "ns1", dn.NamespaceName),
                new XAttribute(env + "encodingStyle", "http://schemas.xmlsoap.org/soap/encoding/"),
                new XElement(name + "Return", new XAttribute(xsi + "type", "xsd:string"), ret))));
        return (200, "<?xml version=\"1.0\" encoding=\"utf-8\"?>" + doc.ToString(SaveOptions.DisableFormatting));
    }
}

public sealed class BriteVerify
{
    readonly Dictionary<string, (List<string> Emails, int Polls, DateTime Created)> lists = new();
    int seq;
    static readonly string[] Roles = { "admin", "info", "sales", "support", "office", "contact", "webmaster", "postmaster", "noreply", "no-reply" };

    /// <summary>
    /// Only "valid" or "invalid" ever comes back here, whereas the BriteVerify service also answers
    /// "accept_all" and "unknown" when it cannot confirm the mailbox.
    /// </summary>
    public static string Status(string address) =>
        Regex.IsMatch(address?.Trim() ?? "", @"^[A-Za-z0-9!#$%&'*+/=?^_`{|}~-]+(\.[A-Za-z0-9!#$%&'*+/=?^_`{|}~-]+)*@([A-Za-z0-9]([A-Za-z0-9-]*[A-Za-z0-9])?\.)+[A-Za-z]{2,}$")
            ? "valid" : "invalid";

    /// <summary>GET emails.json?address=..&amp;apikey=..: one address.</summary>
    public static (int, string) Single(string address, string apiKey)
    {
        if (string.IsNullOrEmpty(apiKey)) return (401, Json.Write(new { errors = new { apikey = "is required" } }));
        address ??= "";
        var status = Status(address);
        var at = address.IndexOf('@');
        // Here disposable is always false and duration is always 0.01 for every address, while the
        // BriteVerify service reports both for each address it checks.
        return (200, Json.Write(new
        {
            address, account = at > 0 ? address[..at] : address, domain = at > 0 ? address[(at + 1)..] : "", status,
            error_code = status == "invalid" ? "email_address_invalid" : "", error = status == "invalid" ? "Email address is invalid" : "",
            disposable = false, role_address = at > 0 && Roles.Contains(address[..at].ToLowerInvariant()), duration = 0.01
        }));
    }

    /// <summary>POST list_jobs: takes the addresses from any of the usual shapes of the body.</summary>
    public (int, string) Post(string body)
    {
        var emails = new List<string>();
        void Walk(JsonNode n, string key)
        {
            switch (n)
            {
                case JsonArray a: foreach (var x in a) Walk(x, key); break;
                case JsonObject o: foreach (var (k, v) in o) Walk(v, k); break;
                case JsonValue v when v.TryGetValue<string>(out var s) && key != null &&
                    (key.Equals("email", StringComparison.OrdinalIgnoreCase) || key.Equals("emails", StringComparison.OrdinalIgnoreCase)
                     || key.Equals("EmailList", StringComparison.OrdinalIgnoreCase) || key.Equals("address", StringComparison.OrdinalIgnoreCase)):
                    emails.Add(s); break;
            }
        }
        try { Walk(JsonNode.Parse(body), null); }
        catch (JsonException) { return (400, Json.Write(new { status = "invalid_request", message = "Body is not JSON" })); }
        if (emails.Count == 0) return (400, Json.Write(new { status = "invalid_request", message = "No email addresses in the request" }));
        lock (lists)
        {
            var id = $"{++seq:x8}-5e0b-4c2a-9d1e-{DateTime.UtcNow.Ticks % 1000000000000:x12}";
            lists[id] = (emails, 0, DateTime.UtcNow);
            return (200, Json.Write(new { id, status = "verifying", percent_complete = 0, total_verifieds = 0, created_at = DateTime.UtcNow.ToString("o") }));
        }
    }

    /// <summary>GET list_jobs/{id}: verifying on the first poll, complete with one status per address after.</summary>
    public (int, string) Get(string id)
    {
        lock (lists)
        {
            if (id == null || !lists.TryGetValue(id, out var l)) return (404, Json.Write(new { status = "not_found", message = $"List {id} not found" }));
            lists[id] = (l.Emails, l.Polls + 1, l.Created);
            // The job turns complete on the second poll whatever the list size or elapsed time,
            // whereas the BriteVerify service finishes a list only when its verification is done.
            if (l.Polls == 0)
                return (200, Json.Write(new { id, status = "verifying", percent_complete = 50, total_verifieds = l.Emails.Count / 2 }));
            var results = l.Emails.Select(e => new { email = e, email_status = Status(e) }).ToList();
            return (200, Json.Write(new
            {
                id, status = "complete", percent_complete = 100, total_verifieds = l.Emails.Count,
                valid = results.Count(r => r.email_status == "valid"), invalid = results.Count(r => r.email_status == "invalid"), results
            }));
        }
    }
}

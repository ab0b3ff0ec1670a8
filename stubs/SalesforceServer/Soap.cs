// Stands in for the Salesforce partner SOAP API 44.0 (urn:partner.soap.sforce.com, document/literal):
// login, getUserInfo, describe*, query/queryAll/queryMore, retrieve, create, update, upsert, delete,
// undelete, merge, convertLead and sendEmail, worked on the records of the Store.
using System.Collections.Concurrent;
using System.Security.Cryptography;
using System.Text;
using System.Xml;
using System.Xml.Linq;

namespace SalesforceServer;

public sealed class Session { public string Id, UserId; public DateTime Expires; }

/// <summary>Writes a SOAP 1.1 envelope with the partner namespaces.</summary>
public sealed class SoapWriter
{
    public const string Env = "http://schemas.xmlsoap.org/soap/envelope/", P = "urn:partner.soap.sforce.com",
        SO = "urn:sobject.partner.soap.sforce.com", F = "urn:fault.partner.soap.sforce.com",
        Xsi = "http://www.w3.org/2001/XMLSchema-instance", Xsd = "http://www.w3.org/2001/XMLSchema";
    readonly StringBuilder sb = new();
    public readonly XmlWriter W;
    readonly string ns;

    public SoapWriter(string defaultNs = P, string sfNs = SO)
    {
        ns = defaultNs ?? "";
        W = XmlWriter.Create(sb, new XmlWriterSettings { Encoding = Encoding.UTF8, OmitXmlDeclaration = true });
        W.WriteStartElement("soapenv", "Envelope", Env);
        if (defaultNs != null) W.WriteAttributeString("xmlns", "", null, defaultNs);
        W.WriteAttributeString("xmlns", "xsi", null, Xsi);
        W.WriteAttributeString("xmlns", "xsd", null, Xsd);
        if (sfNs != null) W.WriteAttributeString("xmlns", "sf", null, sfNs);
    }

    public SoapWriter Header(Action<SoapWriter> body) { W.WriteStartElement("soapenv", "Header", Env); body(this); W.WriteEndElement(); return this; }
    public SoapWriter BodyStart() { W.WriteStartElement("soapenv", "Body", Env); return this; }
    public void Start(string name) => W.WriteStartElement(name, ns);
    public void StartSf(string name) => W.WriteStartElement("sf", name, SO);
    public void End() => W.WriteEndElement();
    public void Type(string t) => W.WriteAttributeString("xsi", "type", Xsi, t);
    public void E(string name, object value)
    {
        W.WriteStartElement(name, ns);
        if (value == null) W.WriteAttributeString("xsi", "nil", Xsi, "true");
        else W.WriteString(value is bool b ? (b ? "true" : "false") : Store.Text(value));
        W.WriteEndElement();
    }
    public void Each<T>(string name, IEnumerable<T> values) { foreach (var v in values) E(name, v); }
    public string Finish() { W.WriteEndDocument(); W.Flush(); return "<?xml version=\"1.0\" encoding=\"UTF-8\"?>" + sb; }
}

public sealed class PartnerApi
{
    readonly Store st;
    readonly Soql soql;
    public readonly ConcurrentDictionary<string, Session> Sessions = new();
    readonly Dictionary<string, (List<OutRec> Rows, int Size)> cursors = new();
    int cursorSeq, apiCalls;
    /// <summary>
    /// Every call gets this fixed limit in the LimitInfoHeader and the count is never checked
    /// against it, unlike Salesforce, where the allowance depends on the org and calls beyond it
    /// fail with REQUEST_LIMIT_EXCEEDED.
    /// </summary>
    public const int ApiLimit = 15000;
    public string PublicBase, SecureBase;   // http://localhost:port and https://localhost:port/<x>.salesforce.com

    public PartnerApi(Store store) { st = store; soql = new Soql(store); }

    public Session Auth(string sessionId)
    {
        if (sessionId != null && Sessions.TryGetValue(sessionId.Trim(), out var s) && s.Expires > DateTime.UtcNow) return s;
        throw new SfError("INVALID_SESSION_ID", "Invalid Session ID found in SessionHeader: Illegal Session");
    }

    public Session NewSession(string userId)
    {
        var s = new Session { Id = st.Org.Id[..15] + "!" + Convert.ToBase64String(RandomNumberGenerator.GetBytes(48)).Replace('+', '.').Replace('/', '_').TrimEnd('='), UserId = userId, Expires = DateTime.UtcNow.AddHours(2) };
        Sessions[s.Id] = s;
        return s;
    }

    /// <summary>
    /// The count only grows for the life of this object; Salesforce counts requests over a rolling
    /// 24 hours.
    /// </summary>
    public int CountCall() => Interlocked.Increment(ref apiCalls);

    /// <summary>Answers one SOAP request; gives the HTTP status and the envelope.</summary>
    public (int Status, string Body) Handle(string body)
    {
        XElement op;
        XElement header;
        try
        {
            var doc = XDocument.Parse(body);
            header = doc.Root?.Elements().FirstOrDefault(e => e.Name.LocalName == "Header");
            op = doc.Root?.Elements().FirstOrDefault(e => e.Name.LocalName == "Body")?.Elements().FirstOrDefault();
            if (op == null) throw new SfError("INVALID_OPERATION", "No operation in the SOAP body");
        }
        catch (XmlException ex) { return (500, Fault(new SfError("UNKNOWN_EXCEPTION", "Invalid XML: " + ex.Message))); }
        catch (SfError ex) { return (500, Fault(ex)); }

        string H(string headerName, string field) => header?.Elements().FirstOrDefault(e => e.Name.LocalName == headerName)
            ?.Elements().FirstOrDefault(e => e.Name.LocalName == field)?.Value;
        try
        {
            lock (st.Lock)
            {
                var w = new SoapWriter();
                Session session = null;
                if (op.Name.LocalName != "login")
                {
                    session = Auth(H("SessionHeader", "sessionId"));
                    var n = CountCall();
                    w.Header(x => { x.Start("LimitInfoHeader"); x.Start("limitInfo"); x.E("current", n); x.E("limit", ApiLimit); x.E("type", "API REQUESTS"); x.End(); x.End(); });
                }
                w.BodyStart();
                w.Start(op.Name.LocalName + "Response");
                var ctx = new Ctx
                {
                    W = w, Op = op, User = session?.UserId,
                    Truncate = H("AllowFieldTruncationHeader", "allowFieldTruncation") == "true",
                    BatchSize = int.TryParse(H("QueryOptions", "batchSize"), out var bs) ? Math.Clamp(bs, 1, 2000) : 500,
                    AssignRule = H("AssignmentRuleHeader", "assignmentRuleId") is { Length: > 0 } ruleId ? ruleId
                        : H("AssignmentRuleHeader", "useDefaultRule") == "true" ? "default" : null
                };
                switch (op.Name.LocalName)
                {
                    case "login": Login(ctx); break;
                    case "getUserInfo": w.Start("result"); UserInfo(w, st.Get(session.UserId)); w.End(); break;
                    case "describeGlobal": DescribeGlobal(w); break;
                    case "describeSObject": DescribeSObject(w, st.Obj(Arg(op, "sObjectType"))); break;
                    case "describeSObjects":
                        foreach (var name in Args(op, "sObjectType")) DescribeSObject(w, st.Obj(name));
                        break;
                    case "query": QueryFirst(ctx, Arg(op, "queryString"), false); break;
                    case "queryAll": QueryFirst(ctx, Arg(op, "queryString"), true); break;
                    case "queryMore": QueryMore(ctx, Arg(op, "queryLocator")); break;
                    case "retrieve": Retrieve(ctx); break;
                    case "create": Save(ctx, "create"); break;
                    case "update": Save(ctx, "update"); break;
                    case "upsert": Save(ctx, "upsert"); break;
                    case "delete": Delete(ctx); break;
                    case "undelete": Undelete(ctx); break;
                    case "merge": Merge(ctx); break;
                    case "convertLead": ConvertLead(ctx); break;
                    case "sendEmail": SendEmail(ctx); break;
                    case "getServerTimestamp": w.Start("result"); w.E("timestamp", DateTime.UtcNow); w.End(); break;
                    case "logout": Sessions.TryRemove(session.Id, out _); break;
                    default: throw new SfError("INVALID_OPERATION", $"Operation {op.Name.LocalName} is not supported by this server");
                }
                w.End();
                w.End();
                return (200, w.Finish());
            }
        }
        catch (SfError ex) { return (500, Fault(ex)); }
        catch (Exception ex)
        {
            Console.Error.WriteLine($"partner {op.Name.LocalName}: {ex}");
            return (500, Fault(new SfError("UNKNOWN_EXCEPTION", "An unexpected error occurred: " + ex.Message)));
        }
    }

    sealed class Ctx { public SoapWriter W; public XElement Op; public string User, AssignRule; public bool Truncate; public int BatchSize; }

    static string Arg(XElement op, string name) => op.Elements().FirstOrDefault(e => e.Name.LocalName == name)?.Value;
    static IEnumerable<string> Args(XElement op, string name) => op.Elements().Where(e => e.Name.LocalName == name).Select(e => e.Value);

    public static string Fault(SfError ex)
    {
        var w = new SoapWriter(null, SoapWriter.F);
        w.BodyStart();
        w.W.WriteStartElement("soapenv", "Fault", SoapWriter.Env);
        w.W.WriteStartElement("faultcode", ""); w.W.WriteString("sf:" + ex.Code); w.W.WriteEndElement();
        w.W.WriteStartElement("faultstring", ""); w.W.WriteString(ex.Code + ": " + ex.Message); w.W.WriteEndElement();
        w.W.WriteStartElement("detail", "");
        var type = ex.Code switch
        {
            "INVALID_LOGIN" => "LoginFault", "MALFORMED_QUERY" => "MalformedQueryFault", "INVALID_FIELD" => "InvalidFieldFault",
            "INVALID_TYPE" => "InvalidSObjectFault", "INVALID_QUERY_LOCATOR" => "InvalidQueryLocatorFault",
            "INVALID_ID_FIELD" or "MALFORMED_ID" => "InvalidIdFault", _ => "UnexpectedErrorFault"
        };
        w.W.WriteStartElement("sf", type, SoapWriter.F);
        w.Type("sf:" + type);
        w.W.WriteElementString("sf", "exceptionCode", SoapWriter.F, ex.Code);
        w.W.WriteElementString("sf", "exceptionMessage", SoapWriter.F, ex.Message);
        // Row and column are always -1 here, while Salesforce reports where in the query the error
        // lies.
        if (type is "MalformedQueryFault" or "InvalidFieldFault" or "InvalidSObjectFault")
        {
            w.W.WriteElementString("sf", "row", SoapWriter.F, "-1");
            w.W.WriteElementString("sf", "column", SoapWriter.F, "-1");
        }
        w.W.WriteEndElement(); w.W.WriteEndElement(); w.W.WriteEndElement();
        return w.Finish();
    }

    // ---------- login and user ----------
    void Login(Ctx c)
    {
        var name = Arg(c.Op, "username"); var pw = Arg(c.Op, "password");
        var user = st.Rows(st.Obj("User")).FirstOrDefault(u => u.Str("Username")?.Equals(name?.Trim(), StringComparison.OrdinalIgnoreCase) == true);
        // The password must equal the stored one exactly; no security token is split off or
        // checked, unlike Salesforce, which expects the token appended to the password from
        // addresses outside the trusted ranges.
        if (user == null || user.GetValueOrDefault("IsActive") is not true || !st.Passwords.TryGetValue(user.Id, out var want) || want != pw)
            throw new SfError("INVALID_LOGIN", "Invalid username, password, security token; or user locked out.");
        var s = NewSession(user.Id);
        var w = c.W;
        var org15 = st.Org.Id[..15];
        w.Start("result");
        w.E("metadataServerUrl", $"{SecureBase}/services/Soap/m/44.0/{org15}");
        w.E("passwordExpired", false);
        w.E("sandbox", st.Org.GetValueOrDefault("IsSandbox") is true);
        w.E("serverUrl", $"{PublicBase}/services/Soap/u/44.0/{org15}");
        w.E("sessionId", s.Id);
        w.E("userId", user.Id);
        w.Start("userInfo"); UserInfo(w, user); w.End();
        w.End();
    }

    void UserInfo(SoapWriter w, Rec u)
    {
        var org = st.Org;
        w.E("accessibilityMode", false);
        w.E("chatterExternal", false);
        // The currency symbol is always "$" even when the org's default currency is another, which
        // differs from Salesforce, where it follows the currency.
        w.E("currencySymbol", "$");
        w.E("orgAttachmentFileSizeLimit", 5242880);
        w.E("orgDefaultCurrencyIsoCode", org.Str("DefaultCurrencyIsoCode") ?? "USD");
        w.E("orgDefaultCurrencyLocale", org.Str("DefaultLocaleSidKey") ?? "en_US");
        w.E("orgDisallowHtmlAttachments", false);
        w.E("orgHasPersonAccounts", false);
        w.E("organizationId", org.Id);
        w.E("organizationMultiCurrency", false);
        w.E("organizationName", org.Str("Name"));
        w.E("profileId", u.Str("ProfileId"));
        w.E("roleId", u.Str("UserRoleId"));
        w.E("sessionSecondsValid", 7200);
        w.E("userDefaultCurrencyIsoCode", null);
        w.E("userEmail", u.Str("Email"));
        w.E("userFullName", u.Str("Name"));
        w.E("userId", u.Id);
        w.E("userLanguage", u.Str("LanguageLocaleKey") ?? "en_US");
        w.E("userLocale", u.Str("LocaleSidKey") ?? "en_US");
        w.E("userName", u.Str("Username"));
        w.E("userTimeZone", u.Str("TimeZoneSidKey") ?? "America/Los_Angeles");
        w.E("userType", u.Str("UserType") ?? "Standard");
        w.E("userUiSkin", "Theme3");
    }

    // ---------- describe ----------
    void DescribeGlobal(SoapWriter w)
    {
        w.Start("result");
        w.E("encoding", "UTF-8");
        w.E("maxBatchSize", 200);
        foreach (var o in st.Objects.Values)
        {
            w.Start("sobjects");
            w.E("activateable", false); w.E("createable", o.Createable); w.E("custom", o.Custom); w.E("customSetting", false);
            w.E("deletable", o.Deletable); w.E("deprecatedAndHidden", false); w.E("feedEnabled", false); w.E("hasSubtypes", false);
            w.E("isSubtype", false); w.E("keyPrefix", o.KeyPrefix); w.E("label", o.Label); w.E("labelPlural", o.LabelPlural);
            w.E("layoutable", o.Createable); w.E("mergeable", o.Mergeable); w.E("mruEnabled", o.Createable); w.E("name", o.Name);
            w.E("queryable", true); w.E("replicateable", o.Createable); w.E("retrieveable", true); w.E("searchable", o.Createable);
            w.E("triggerable", o.Createable); w.E("undeletable", o.Deletable); w.E("updateable", o.Updateable);
            w.End();
        }
        w.End();
    }

    /// <summary>Picklist entries of a field: its own list, or the records of the object it names (LeadStatus, ...).</summary>
    public List<(string Value, bool Default)> PicklistOf(FieldDef f)
    {
        if (f.PicklistFrom == null) return f.Picklist.Select((v, i) => (v, false)).ToList();
        return st.Rows(st.Obj(f.PicklistFrom)).OrderBy(r => r.GetValueOrDefault("SortOrder") is { } so ? Convert.ToDouble(so) : 0)
            .Select(r => (r.Str("MasterLabel") ?? r.Str("Label"), r.GetValueOrDefault("IsDefault") is true))
            .GroupBy(x => x.Item1).Select(g => g.First()).ToList();
    }

    void DescribeSObject(SoapWriter w, ObjectDef o)
    {
        w.Start("result");
        w.E("activateable", false);
        foreach (var (child, field, rel, cascade) in o.ChildRels)
        {
            w.Start("childRelationships");
            w.E("cascadeDelete", cascade); w.E("childSObject", child); w.E("deprecatedAndHidden", false); w.E("field", field);
            w.E("relationshipName", rel); w.E("restrictedDelete", false);
            w.End();
        }
        w.E("compactLayoutable", o.Createable); w.E("createable", o.Createable); w.E("custom", o.Custom); w.E("customSetting", false);
        w.E("deletable", o.Deletable); w.E("deprecatedAndHidden", false); w.E("feedEnabled", false);
        foreach (var f in o.Fields) DescribeField(w, f);
        w.E("hasSubtypes", false); w.E("idEnabled", true); w.E("isSubtype", false); w.E("keyPrefix", o.KeyPrefix);
        w.E("label", o.Label); w.E("labelPlural", o.LabelPlural); w.E("layoutable", o.Createable); w.E("mergeable", o.Mergeable);
        w.E("mruEnabled", o.Createable); w.E("name", o.Name); w.E("queryable", true);
        var types = st.Objects.ContainsKey("RecordType") ? st.Rows(st.Obj("RecordType")).Where(r => r.Str("SobjectType") == o.Name).ToList() : new();
        if (types.Count > 0)
        {
            foreach (var rt in types)
            {
                w.Start("recordTypeInfos");
                w.E("active", rt.GetValueOrDefault("IsActive") is true); w.E("available", rt.GetValueOrDefault("IsActive") is true);
                w.E("defaultRecordTypeMapping", rt == types[0]); w.E("developerName", rt.Str("DeveloperName")); w.E("master", false);
                w.E("name", rt.Str("Name")); w.E("recordTypeId", rt.Id);
                w.End();
            }
            w.Start("recordTypeInfos");
            w.E("active", true); w.E("available", true); w.E("defaultRecordTypeMapping", false); w.E("developerName", "Master");
            w.E("master", true); w.E("name", "Master"); w.E("recordTypeId", "012000000000000AAA");
            w.End();
        }
        w.E("replicateable", o.Createable); w.E("retrieveable", true); w.E("searchLayoutable", o.Createable); w.E("searchable", o.Createable);
        w.E("triggerable", o.Createable); w.E("undeletable", o.Deletable); w.E("updateable", o.Updateable);
        w.E("urlDetail", $"{PublicBase}/{{ID}}"); w.E("urlEdit", $"{PublicBase}/{{ID}}/e"); w.E("urlNew", $"{PublicBase}/{o.KeyPrefix}/e");
        w.End();
    }

    void DescribeField(SoapWriter w, FieldDef f)
    {
        bool text = f.IsText;
        w.Start("fields");
        w.E("aggregatable", f.Type is not ("textarea" or "multipicklist" or "base64"));
        w.E("autoNumber", f.AutoNumber);
        w.E("byteLength", f.IsId ? 18 : text || f.Type == "textarea" ? f.Length * 3 : 0);
        w.E("calculated", f.Calculated);
        w.E("cascadeDelete", false);
        w.E("caseSensitive", false);
        w.E("createable", f.Createable);
        w.E("custom", f.Custom);
        if (f.DefaultValue != null && f.Type != "boolean") w.E("defaultValueFormula", f.DefaultValue);
        w.E("defaultedOnCreate", f.Defaulted);
        w.E("dependentPicklist", false);
        w.E("deprecatedAndHidden", false);
        w.E("digits", f.Digits);
        w.E("displayLocationInDecimal", false);
        w.E("encrypted", false);
        w.E("externalId", f.ExternalId);
        w.E("filterable", f.Type is not ("textarea" or "base64"));
        w.E("groupable", f.Type is not ("textarea" or "double" or "currency" or "percent" or "datetime" or "multipicklist" or "base64"));
        w.E("htmlFormatted", false);
        w.E("idLookup", f.IdLookup);
        w.E("label", f.Label);
        w.E("length", text || f.IsId ? f.Length : 0);
        w.E("name", f.Name);
        w.E("nameField", f.NameField);
        w.E("namePointing", f.RefTo.Length > 1);
        w.E("nillable", f.Nillable);
        w.E("permissionable", f.Nillable && f.Createable);
        if (f.Type is "picklist" or "multipicklist" or "combobox")
            foreach (var (v, dflt) in PicklistOf(f))
            {
                w.Start("picklistValues"); w.E("active", true); w.E("defaultValue", dflt); w.E("label", v); w.E("value", v); w.End();
            }
        w.E("polymorphicForeignKey", f.RefTo.Length > 1);
        w.E("precision", f.Precision);
        w.E("queryByDistance", false);
        w.Each("referenceTo", f.RefTo);
        if (f.RelName != null) w.E("relationshipName", f.RelName);
        w.E("restrictedDelete", false);
        w.E("restrictedPicklist", false);
        w.E("scale", f.Scale);
        w.E("searchPrefilterable", f.Type == "reference");
        w.E("soapType", f.SoapType);
        w.E("sortable", f.Type is not ("textarea" or "multipicklist" or "base64"));
        w.E("type", f.Type);
        w.E("unique", f.Unique);
        w.E("updateable", f.Updateable);
        w.E("writeRequiresMasterRead", false);
        w.End();
    }

    // ---------- query ----------
    void QueryFirst(Ctx c, string q, bool all)
    {
        if (string.IsNullOrWhiteSpace(q)) throw new SfError("MALFORMED_QUERY", "Query string is empty");
        var (rows, size) = soql.Run(q, all);
        WritePage(c, rows, size, 0);
    }

    void QueryMore(Ctx c, string locator)
    {
        var parts = (locator ?? "").Split('-');
        if (parts.Length != 2 || !cursors.TryGetValue(parts[0], out var cur) || !int.TryParse(parts[1], out var pos) || pos > cur.Rows.Count)
            throw new SfError("INVALID_QUERY_LOCATOR", "invalid query locator");
        WritePage(c, cur.Rows, cur.Size, pos, parts[0]);
    }

    void WritePage(Ctx c, List<OutRec> rows, int size, int pos, string cursorId = null)
    {
        var w = c.W;
        var take = rows.Skip(pos).Take(c.BatchSize).ToList();
        var next = pos + take.Count;
        bool done = next >= rows.Count;
        if (!done && cursorId == null)
        {
            cursorId = "01g5g" + (++cursorSeq).ToString("0000000000");
            cursors[cursorId] = (rows, size);
            // Cursors here never expire with time; they go only when read to the end or pushed out
            // by newer ones, whereas Salesforce drops a query locator after some minutes without
            // use.
            if (cursors.Count > 50) cursors.Remove(cursors.Keys.Min());   // the oldest open cursor goes, as Salesforce limits them
        }
        if (done && cursorId != null) cursors.Remove(cursorId);
        w.Start("result");
        WriteQueryResult(w, take, size, done, done ? null : cursorId + "-" + next);
        w.End();
    }

    public static void WriteQueryResult(SoapWriter w, List<OutRec> rows, int size, bool done, string locator)
    {
        w.E("done", done);
        w.E("queryLocator", locator);
        foreach (var r in rows) { w.Start("records"); w.Type("sf:sObject"); WriteSObject(w, r); w.End(); }
        w.E("size", size);
    }

    public static void WriteSObject(SoapWriter w, OutRec r)
    {
        w.StartSf("type"); w.W.WriteString(r.Type); w.End();
        SfValue(w, "Id", r.Id, null);
        foreach (var (name, value, xsi) in r.Fields)
        {
            switch (value)
            {
                case OutRec parent: w.StartSf(name); w.Type("sf:sObject"); WriteSObject(w, parent); w.End(); break;
                case List<OutRec> kids:
                    w.StartSf(name); w.Type("QueryResult"); WriteQueryResult(w, kids, kids.Count, true, null); w.End(); break;
                default: SfValue(w, name, value as string, r.Type == "AggregateResult" ? xsi : null); break;
            }
        }
    }

    static void SfValue(SoapWriter w, string name, string value, string xsi)
    {
        w.StartSf(name);
        if (value == null) w.W.WriteAttributeString("xsi", "nil", SoapWriter.Xsi, "true");
        else { if (xsi != null) w.Type(xsi); w.W.WriteString(value); }
        w.End();
    }

    void Retrieve(Ctx c)
    {
        var o = st.Obj(Arg(c.Op, "sObjectType"));
        var fields = (Arg(c.Op, "fieldList") ?? "Id").Split(',', StringSplitOptions.RemoveEmptyEntries | StringSplitOptions.TrimEntries).ToList();
        if (!fields.Contains("Id", StringComparer.OrdinalIgnoreCase)) fields.Insert(0, "Id");
        var ids = Args(c.Op, "ids").ToList();
        var soqlText = $"SELECT {string.Join(",", fields)} FROM {o.Name} WHERE Id IN ('{string.Join("','", ids.Where(Store.IsIdShape).DefaultIfEmpty("000000000000000"))}')";
        var (rows, _) = soql.Run(soqlText, false);
        foreach (var id in ids)
        {
            var r = st.Get(id);
            var row = r == null || r.Obj != o || r.Deleted ? null : rows.FirstOrDefault(x => x.Id == r.Id);
            if (row == null) { c.W.E("result", null); continue; }
            c.W.Start("result"); c.W.Type("sf:sObject"); WriteSObject(c.W, row); c.W.End();
        }
    }

    // ---------- writes ----------
    /// <summary>Reads one sObject element: its type, Id, field values and fieldsToNull.</summary>
    (ObjectDef Obj, string Id, Dictionary<string, object> Values, List<string> Nulls) ReadSObject(XElement e)
    {
        var typeName = e.Elements().FirstOrDefault(x => x.Name.LocalName == "type")?.Value;
        var o = st.Obj(typeName);
        string id = null;
        var values = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
        var nulls = new List<string>();
        foreach (var x in e.Elements())
        {
            var n = x.Name.LocalName;
            if (n == "type") continue;
            if (n == "fieldsToNull") { foreach (var f in x.Value.Split(',', StringSplitOptions.RemoveEmptyEntries | StringSplitOptions.TrimEntries)) { CheckField(o, f); nulls.Add(f); } continue; }
            bool nil = x.Attribute(XName.Get("nil", SoapWriter.Xsi))?.Value == "true";
            if (n == "Id") { if (!nil && x.Value.Length > 0) id = x.Value; continue; }
            if (x.HasElements)
            {
                // a parent named by its external id: <Account><type>Account</type><Ext__c>v</Ext__c></Account>
                var relField = o.RelField(n) ?? throw new SfError("INVALID_FIELD", $"No such column '{n}' on sobject of type {o.Name}");
                var (po, _, pv, _) = ReadSObject(x);
                var key = pv.FirstOrDefault();
                var extField = po.Field(key.Key);
                if (key.Key == null || extField == null || !(extField.ExternalId || extField.IdLookup))
                    throw new SfError("INVALID_FIELD", $"Field {key.Key} is not an external id field of {po.Name}");
                var parent = st.FindBy(po, extField.Name, Store.Text(key.Value));
                // a parent that is not found fails this record only, so the error waits in the values
                values[relField.Name] = parent?.Id ?? (object)new SfError("INVALID_FIELD", $"Foreign key external ID: {key.Value} not found for field {extField.Name} in entity {po.Name}", relField.Name);
                continue;
            }
            if (nil) continue;
            CheckField(o, n);
            values[n] = x.Value;
        }
        return (o, id, values, nulls);
    }

    static void CheckField(ObjectDef o, string f)
    {
        if (o.Field(f) == null) throw new SfError("INVALID_FIELD", $"No such column '{f}' on sobject of type {o.Name}");
    }

    static void Result(SoapWriter w, string id, SfError err, Action extra = null, bool resultWrapper = true)
    {
        if (resultWrapper) w.Start("result");
        extra?.Invoke();
        if (err != null) Errors(w, err);
        w.E("id", id);
        w.E("success", err == null);
        if (resultWrapper) w.End();
    }

    public static void Errors(SoapWriter w, SfError err, string tag = "errors")
    {
        w.Start(tag);
        w.Each("fields", err.Fields ?? Array.Empty<string>());
        w.E("message", err.Message);
        w.E("statusCode", err.Code);
        w.End();
    }

    void Save(Ctx c, string kind)
    {
        var items = c.Op.Elements().Where(e => e.Name.LocalName == "sObjects").Select(ReadSObject).ToList();
        if (items.Count > 200) throw new SfError("EXCEEDED_ID_LIMIT", "record limit reached. cannot submit more than 200 records into this call");
        var extName = Arg(c.Op, "externalIDFieldName");
        foreach (var (o, id, values, nulls) in items)
        {
            string outId = null; bool created = false; SfError err = null;
            try
            {
                if (values.Values.OfType<SfError>().FirstOrDefault() is { } pending) throw pending;
                switch (kind)
                {
                    case "create":
                        outId = st.Create(o, values, c.User, c.Truncate).Id; break;
                    case "update":
                        outId = id;
                        var r = Existing(o, id);
                        st.Update(r, values, nulls, c.User, c.Truncate); outId = r.Id; break;
                    case "upsert":
                        (outId, created) = Upsert(c, o, extName, id, values, nulls); break;
                }
            }
            catch (SfError ex) { err = ex; }
            // The header is applied to any object with an OwnerId field, while Salesforce runs
            // assignment rules only for leads and cases.
            if (err == null && c.AssignRule != null && o.Field("OwnerId") != null) Assign(c.AssignRule, st.Get(outId));
            if (kind == "upsert") Result(c.W, err == null ? outId : null, err, () => c.W.E("created", created && err == null));
            else Result(c.W, err == null ? outId : null, err);
        }
    }

    /// <summary>AssignmentRuleHeader: the named rule, or the object's active one, gives the record its owner.</summary>
    void Assign(string ruleId, Rec r)
    {
        var rule = ruleId == "default"
            ? st.Rows(st.Obj("AssignmentRule")).FirstOrDefault(x => x.Str("SobjectType") == r.Obj.Name && x.GetValueOrDefault("Active") is true)
            : st.Get(ruleId);
        // The rule's entries and criteria are not evaluated: the owner comes straight from the
        // rule record's _assignTo value, unlike Salesforce, which picks the owner from the first
        // matching rule entry.
        if (rule?.Str("_assignTo") is { } owner && st.Get(owner) is { Deleted: false }) r["OwnerId"] = owner;
    }

    Rec Existing(ObjectDef o, string id)
    {
        if (string.IsNullOrEmpty(id)) throw new SfError("MISSING_ARGUMENT", "Id not specified in an update call", "Id");
        if (!Store.IsIdShape(id)) throw new SfError("MALFORMED_ID", $"Id: bad id {id}", "Id");
        var r = st.Get(id);
        if (r == null || r.Obj != o) throw new SfError("INVALID_CROSS_REFERENCE_KEY", "invalid cross reference id", "Id");
        if (r.Deleted) throw new SfError("ENTITY_IS_DELETED", "entity is deleted", "Id");
        return r;
    }

    (string, bool) Upsert(Ctx c, ObjectDef o, string extName, string id, Dictionary<string, object> values, List<string> nulls)
    {
        var ext = o.Field(extName) ?? throw new SfError("INVALID_FIELD", $"Field {extName} does not exist or is not an external id field of {o.Name}");
        if (!ext.ExternalId && ext.Name != "Id") throw new SfError("INVALID_FIELD", $"Field {ext.Name} is not an external id field of {o.Name}");
        var key = ext.Name == "Id" ? id : values.TryGetValue(ext.Name, out var v) ? Store.Text(v) : null;
        if (string.IsNullOrEmpty(key))
        {
            if (ext.Name == "Id") { var nr = st.Create(o, values, c.User, c.Truncate); return (nr.Id, true); }
            throw new SfError("MISSING_ARGUMENT", $"{ext.Name} not specified", ext.Name);
        }
        var matches = st.Rows(o).Where(r => ext.Name == "Id" ? Store.SameId(r.Id, key) : string.Equals(r.Str(ext.Name), key, StringComparison.OrdinalIgnoreCase)).ToList();
        if (matches.Count > 1) throw new SfError("DUPLICATE_EXTERNAL_ID", $"{ext.Label}: more than one record found for external id field: [{string.Join(", ", matches.Select(m => m.Id))}]", ext.Name);
        if (matches.Count == 1) { st.Update(matches[0], values, nulls, c.User, c.Truncate); return (matches[0].Id, false); }
        if (ext.Name == "Id") throw new SfError("INVALID_CROSS_REFERENCE_KEY", "invalid cross reference id", "Id");
        var created = st.Create(o, values, c.User, c.Truncate);
        return (created.Id, true);
    }

    void Delete(Ctx c)
    {
        foreach (var id in Args(c.Op, "ids"))
        {
            SfError err = null;
            try
            {
                var r = Store.IsIdShape(id) ? st.Get(id) : throw new SfError("MALFORMED_ID", $"bad id {id}");
                if (r == null) throw new SfError("INVALID_CROSS_REFERENCE_KEY", "invalid cross reference id");
                st.Delete(r);
            }
            catch (SfError ex) { err = ex; }
            Result(c.W, id, err);
        }
    }

    void Undelete(Ctx c)
    {
        foreach (var id in Args(c.Op, "ids"))
        {
            SfError err = null;
            try
            {
                var r = st.Get(id) ?? throw new SfError("INVALID_CROSS_REFERENCE_KEY", "invalid cross reference id");
                st.Undelete(r);
            }
            catch (SfError ex) { err = ex; }
            Result(c.W, id, err);
        }
    }

    void Merge(Ctx c)
    {
        foreach (var req in c.Op.Elements().Where(e => e.Name.LocalName == "request"))
        {
            var w = c.W;
            var losers = req.Elements().Where(e => e.Name.LocalName == "recordToMergeIds").Select(e => e.Value.Trim()).ToList();
            var merged = new List<string>(); var related = new List<string>();
            string masterId = null; SfError err = null;
            try
            {
                var (o, id, values, nulls) = ReadSObject(req.Elements().First(e => e.Name.LocalName == "masterRecord"));
                masterId = id;
                if (values.Values.OfType<SfError>().FirstOrDefault() is { } pending) throw pending;
                if (!o.Mergeable) throw new SfError("INVALID_TYPE_FOR_OPERATION", $"Merge is not supported for entity {o.Name}");
                var master = Existing(o, id);
                if (losers.Count == 0) throw new SfError("REQUIRED_FIELD_MISSING", "Required field is missing: recordToMergeIds", "recordToMergeIds");
                if (losers.Count > 2) throw new SfError("LIMIT_EXCEEDED", "A maximum of 3 records can be merged at once", "recordToMergeIds");
                var loserRecs = losers.Select(l =>
                {
                    var r = st.Get(l);
                    if (r == null || r.Obj != o) throw new SfError("INVALID_ID_FIELD", $"invalid record id {l}", "recordToMergeIds");
                    if (r.Deleted) throw new SfError("ENTITY_IS_DELETED", "entity is deleted", "recordToMergeIds");
                    if (r == master) throw new SfError("INVALID_ID_FIELD", "Cannot merge a record with itself", "recordToMergeIds");
                    return r;
                }).ToList();
                if (o.Name == "Lead" && loserRecs.Append(master).Any(r => r.GetValueOrDefault("IsConverted") is true))
                    throw new SfError("CANNOT_UPDATE_CONVERTED_LEAD", "cannot reference converted lead");
                st.Update(master, values, nulls, c.User, c.Truncate);
                foreach (var l in loserRecs)
                {
                    foreach (var rid in st.Reparent(l.Id, master.Id)) if (rid != master.Id && !related.Contains(rid)) related.Add(rid);
                    l["IsDeleted"] = true; l["MasterRecordId"] = master.Id; l["SystemModstamp"] = Store.Text(DateTime.UtcNow);
                    merged.Add(l.Id);
                }
                masterId = master.Id;
            }
            catch (SfError ex) { err = ex; merged.Clear(); related.Clear(); }
            w.Start("result");
            if (err != null) Errors(w, err);
            w.E("id", masterId);
            w.Each("mergedRecordIds", merged);
            w.E("success", err == null);
            w.Each("updatedRelatedIds", related);
            w.End();
        }
    }

    void ConvertLead(Ctx c)
    {
        foreach (var lc in c.Op.Elements().Where(e => e.Name.LocalName == "leadConverts"))
        {
            string A(string n) { var v = lc.Elements().FirstOrDefault(e => e.Name.LocalName == n)?.Value; return string.IsNullOrWhiteSpace(v) ? null : v.Trim(); }
            var leadId = A("leadId");
            string accountId = null, contactId = null, oppId = null; SfError err = null;
            try
            {
                (accountId, contactId, oppId) = Converter.Convert(st, c.User, leadId, A("accountId"), A("contactId"), A("convertedStatus"),
                    A("doNotCreateOpportunity") == "true", A("opportunityName"), A("overwriteLeadSource") == "true", A("ownerId"));
            }
            catch (SfError ex) { err = ex; }
            var w = c.W;
            w.Start("result");
            w.E("accountId", accountId); w.E("contactId", contactId);
            if (err != null) Errors(w, err);
            w.E("leadId", leadId); w.E("opportunityId", oppId); w.E("success", err == null);
            w.End();
        }
    }

    void SendEmail(Ctx c)
    {
        foreach (var m in c.Op.Elements().Where(e => e.Name.LocalName == "messages"))
        {
            string A(string n) => m.Elements().FirstOrDefault(e => e.Name.LocalName == n)?.Value;
            var to = m.Elements().Where(e => e.Name.LocalName is "toAddresses" or "ccAddresses" or "bccAddresses").Select(e => e.Value).ToList();
            var target = A("targetObjectId");
            SfError err = null;
            if (to.Count == 0 && string.IsNullOrEmpty(target))
                err = new SfError("REQUIRED_FIELD_MISSING", "Add a recipient to send an email.", "toAddresses");
            else if (!string.IsNullOrEmpty(target) && st.Get(target) == null)
                err = new SfError("INVALID_ID_FIELD", "Invalid targetObjectId", "targetObjectId");
            else if (to.FirstOrDefault(a => !System.Text.RegularExpressions.Regex.IsMatch(a, @"^[^@\s]+@[^@\s]+\.[^@\s]+$")) is { } bad)
                err = new SfError("INVALID_EMAIL_ADDRESS", $"Invalid to address: {bad}", "toAddresses");
            else
            {
                var targetEmail = string.IsNullOrEmpty(target) ? null : st.Get(target).Str("Email");
                // The message is only recorded in SentEmails and printed; nothing is delivered to
                // any address, unlike Salesforce's sendEmail.
                st.SentEmails.Add($"{DateTime.UtcNow:o}\tto={string.Join(";", to.Append(targetEmail).Where(x => x != null))}\tsubject={A("subject")}\n{A("plainTextBody")}");
                Console.WriteLine($"sendEmail recorded (not sent): to={string.Join(";", to.Append(targetEmail).Where(x => x != null))} subject={A("subject")}");
            }
            c.W.Start("result");
            if (err != null)
            {
                c.W.Start("errors"); c.W.Each("fields", err.Fields); c.W.E("message", err.Message); c.W.E("statusCode", err.Code); c.W.E("targetObjectId", target); c.W.End();
            }
            c.W.E("success", err == null);
            c.W.End();
        }
    }
}

/// <summary>Lead conversion: makes or reuses the account and contact, makes the opportunity, marks the lead converted.</summary>
public static class Converter
{
    public static (string, string, string) Convert(Store st, string user, string leadId, string accountId, string contactId, string status,
        bool noOpp, string oppName, bool overwriteSource, string ownerId)
    {
        var lead = st.Get(leadId);
        if (lead == null || lead.Obj.Name != "Lead") throw new SfError("INVALID_CROSS_REFERENCE_KEY", "invalid cross reference id", "leadId");
        if (lead.Deleted) throw new SfError("ENTITY_IS_DELETED", "entity is deleted", "leadId");
        if (lead.GetValueOrDefault("IsConverted") is true) throw new SfError("INVALID_STATUS", "Lead has already been converted", "leadId");
        var statusRec = st.Rows(st.Obj("LeadStatus")).FirstOrDefault(s => s.Str("MasterLabel").Equals(status ?? "", StringComparison.OrdinalIgnoreCase) && s.GetValueOrDefault("IsConverted") is true);
        if (statusRec == null) throw new SfError("INVALID_STATUS", $"invalid convertedStatus: {status}", "convertedStatus");
        var owner = ownerId ?? lead.Str("OwnerId");
        if (st.Get(owner)?.Obj.Name != "User")
            throw new SfError("FIELD_INTEGRITY_EXCEPTION", "Converted objects can only be owned by users.  If the lead is not owned by a user, you must specify a user for the Owner field.", "ownerId");
        Rec account = null, contact = null;
        if (accountId != null)
        {
            account = st.Get(accountId);
            if (account == null || account.Obj.Name != "Account" || account.Deleted) throw new SfError("INVALID_CROSS_REFERENCE_KEY", "invalid cross reference id", "accountId");
        }
        if (contactId != null)
        {
            contact = st.Get(contactId);
            if (contact == null || contact.Obj.Name != "Contact" || contact.Deleted) throw new SfError("INVALID_CROSS_REFERENCE_KEY", "invalid cross reference id", "contactId");
            if (account == null) throw new SfError("REQUIRED_FIELD_MISSING", "An account must be specified when a contact is specified", "accountId");
            if (!Store.SameId(contact.Str("AccountId"), account.Id)) throw new SfError("FIELD_INTEGRITY_EXCEPTION", "The contact is not associated with the specified account", "contactId");
        }
        Dictionary<string, object> Map(params (string To, string From)[] pairs)
        {
            var d = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
            foreach (var (to, from) in pairs) if (lead.Str(from) is { Length: > 0 } v) d[to] = v;
            d["OwnerId"] = owner;
            return d;
        }
        account ??= st.Create(st.Obj("Account"), Map(("Name", lead.Str("Company") is { Length: > 0 } ? "Company" : "LastName"), ("BillingStreet", "Street"),
            ("BillingCity", "City"), ("BillingState", "State"), ("BillingPostalCode", "PostalCode"), ("BillingCountry", "Country"),
            ("Phone", "Phone"), ("Website", "Website"), ("Industry", "Industry"), ("AnnualRevenue", "AnnualRevenue"),
            ("NumberOfEmployees", "NumberOfEmployees")), user, true);
        if (contact == null)
        {
            var cv = Map(("FirstName", "FirstName"), ("LastName", "LastName"), ("Salutation", "Salutation"), ("Title", "Title"),
                ("Email", "Email"), ("Phone", "Phone"), ("MobilePhone", "MobilePhone"), ("MailingStreet", "Street"), ("MailingCity", "City"),
                ("MailingState", "State"), ("MailingPostalCode", "PostalCode"), ("MailingCountry", "Country"), ("LeadSource", "LeadSource"));
            cv["AccountId"] = account.Id;
            contact = st.Create(st.Obj("Contact"), cv, user, true);
        }
        else if (overwriteSource && lead.Str("LeadSource") != null)
            st.Update(contact, new() { ["LeadSource"] = lead.Str("LeadSource") }, null, user, true);
        Rec opp = null;
        if (!noOpp)
        {
            var stage = st.Rows(st.Obj("OpportunityStage")).Where(s => s.GetValueOrDefault("IsActive") is true)
                .OrderBy(s => s.GetValueOrDefault("SortOrder") is { } so ? System.Convert.ToDouble(so) : 0).FirstOrDefault()?.Str("MasterLabel") ?? "Prospecting";
            var today = DateTime.UtcNow.Date;
            var quarterEnd = new DateTime(today.Year, (today.Month - 1) / 3 * 3 + 1, 1).AddMonths(3).AddDays(-1);
            var ov = Map(("LeadSource", "LeadSource"));
            ov["Name"] = oppName ?? (lead.Str("Company") ?? lead.Str("LastName")) + "-";
            ov["AccountId"] = account.Id; ov["StageName"] = stage; ov["CloseDate"] = quarterEnd.ToString("yyyy-MM-dd");
            opp = st.Create(st.Obj("Opportunity"), ov, user, true);
            if (st.Objects.TryGetValue("OpportunityContactRole", out var ocr))
                st.Create(ocr, new() { ["OpportunityId"] = opp.Id, ["ContactId"] = contact.Id, ["IsPrimary"] = "true" }, user, true);
        }
        foreach (var cm in st.Rows(st.Obj("CampaignMember")).Where(m => Store.SameId(m.Str("LeadId"), lead.Id))) cm["ContactId"] = contact.Id;
        foreach (var act in st.All.Where(r => !r.Deleted && r.Obj.Name is "Task" or "Event" && Store.SameId(r.Str("WhoId"), lead.Id)))
        { act["WhoId"] = contact.Id; if (opp != null && act.Str("WhatId") == null) act["WhatId"] = opp.Id; }
        lead["IsConverted"] = true; lead["Status"] = statusRec.Str("MasterLabel"); lead["ConvertedDate"] = DateTime.UtcNow.ToString("yyyy-MM-dd");
        lead["ConvertedAccountId"] = account.Id; lead["ConvertedContactId"] = contact.Id; lead["ConvertedOpportunityId"] = opp?.Id;
        lead["OwnerId"] = owner; lead["LastModifiedDate"] = lead["SystemModstamp"] = Store.Text(DateTime.UtcNow); lead["LastModifiedById"] = user;
        return (account.Id, contact.Id, opp?.Id);
    }
}

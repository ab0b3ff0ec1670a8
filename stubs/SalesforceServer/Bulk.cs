// Stands in for the Salesforce Bulk API 1.0 (/services/async/{v}/job...: XML job and batch info, CSV
// batches for insert/update/upsert/delete/hardDelete, query batches with CSV results) and for the REST
// query resource (/services/data/v{v}/query, JSON or XML).
using System.Globalization;
using System.IO.Compression;
using System.Text;
using System.Text.Json;
using System.Xml;
using System.Xml.Linq;

namespace SalesforceServer;

public sealed class BulkApi
{
    const string NS = "http://www.force.com/2009/06/asyncapi/dataload";
    static readonly XNamespace N = NS;
    readonly Store st; readonly PartnerApi partner; readonly Soql soql;
    readonly Dictionary<string, Job> jobs = new();
    int seq;

    sealed class Job
    {
        /// <summary>
        /// Concurrency is stored and echoed in jobInfo but never changes how batches run here,
        /// whereas in Salesforce a Serial job processes its batches one at a time and a Parallel
        /// job may run them concurrently.
        /// </summary>
        public string Id, Operation, Object, ExternalId, Concurrency = "Parallel", ContentType = "CSV", State = "Open", CreatedBy, Version;
        public DateTime Created = DateTime.UtcNow, Modstamp = DateTime.UtcNow;
        public List<Batch> Batches = new();
    }

    sealed class Batch
    {
        public string Id, State = "Queued", Message; public DateTime Created = DateTime.UtcNow, Modstamp = DateTime.UtcNow;
        public byte[] Request; public int Processed, Failed; public long Millis;
        public string ResultCsv;                              // DML batches
        public List<(string Id, string Csv)> QueryResults = new();   // query batches
    }

    public BulkApi(Store s, PartnerApi p) { st = s; partner = p; soql = new Soql(s); }

    public static (int, string, string) Error(int status, string code, string msg) =>
        (status, "application/xml", new XElement(N + "error", new XElement(N + "exceptionCode", code), new XElement(N + "exceptionMessage", msg)).ToString(SaveOptions.DisableFormatting));

    /// <summary>Answers one Bulk API request; rest is the path after /services/async/{version}/.</summary>
    public (int Status, string ContentType, string Body) Handle(string method, string version, string rest, string sessionId, byte[] body, string contentType)
    {
        Session session;
        try { session = partner.Auth(sessionId); }
        catch (SfError) { return Error(401, "InvalidSessionId", "Invalid session id"); }
        var parts = rest.Trim('/').Split('/');
        try { lock (st.Lock) return Route(method, version, rest, parts, session, body, contentType); }
        catch (SfError ex) { return Error(400, ex.Code, ex.Message); }
        catch (Exception ex) { Console.Error.WriteLine($"bulk: {ex}"); return Error(500, "Unknown", "An unexpected error occurred: " + ex.Message); }
    }

    (int, string, string) Route(string method, string version, string rest, string[] parts, Session session, byte[] body, string contentType)
    {
        {
            partner.CountCall();
            if (parts[0] != "job") return Error(404, "InvalidUrl", "Unknown resource: " + rest);
            if (parts.Length == 1)
                return method == "POST" ? CreateJob(body, session.UserId, version) : Error(405, "InvalidUrl", "Method not allowed");
            if (!jobs.TryGetValue(parts[1], out var job)) return Error(400, "InvalidJob", $"Unable to find job: {parts[1]}");
            if (parts.Length == 2)
                return method == "POST" ? ChangeJob(job, body) : (200, "application/xml", JobXml(job));
            if (parts[2] != "batch") return Error(404, "InvalidUrl", "Unknown resource: " + rest);
            if (parts.Length == 3)
            {
                if (method != "POST")
                    return (200, "application/xml", new XElement(N + "batchInfoList", job.Batches.Select(b => BatchXml(job, b))).ToString(SaveOptions.DisableFormatting));
                return AddBatch(job, body, contentType, session.UserId);
            }
            var batch = job.Batches.FirstOrDefault(b => b.Id == parts[3]);
            if (batch == null) return Error(400, "InvalidBatch", $"Unable to find batch: {parts[3]}");
            if (parts.Length == 4) return (200, "application/xml", BatchXml(job, batch).ToString(SaveOptions.DisableFormatting));
            if (parts[4] == "request") return (200, job.Operation is "query" or "queryAll" ? "text/plain" : "text/csv", Encoding.UTF8.GetString(RequestCsv(job, batch)));
            if (parts[4] != "result") return Error(404, "InvalidUrl", "Unknown resource: " + rest);
            if (batch.State != "Completed") return Error(400, "InvalidBatch", $"Batch not completed: {batch.Id} ({batch.State})");
            if (job.Operation is "query" or "queryAll")
            {
                if (parts.Length == 5)   // no XML declaration: the program reads ChildNodes(0) as the list element
                    return (200, "application/xml", new XElement(N + "result-list", batch.QueryResults.Select(q => new XElement(N + "result", q.Id))).ToString(SaveOptions.DisableFormatting));
                var res = batch.QueryResults.FirstOrDefault(q => q.Id == parts[5]);
                return res.Id == null ? Error(400, "InvalidBatch", $"Unable to find result: {parts[5]}") : (200, "text/csv; charset=UTF-8", res.Csv);
            }
            return (200, "text/csv; charset=UTF-8", batch.ResultCsv);
        }
    }

    static string El(XElement e, string n) => e.Elements().FirstOrDefault(x => x.Name.LocalName == n)?.Value?.Trim();

    static XElement ParseXml(byte[] body)
    {
        try { return XDocument.Parse(Encoding.UTF8.GetString(body).TrimStart('\uFEFF')).Root; }
        catch (XmlException ex) { throw new SfError("InvalidXML", "Unable to parse XML: " + ex.Message); }
    }

    (int, string, string) CreateJob(byte[] body, string user, string version)
    {
        XElement x;
        try { x = ParseXml(body); } catch (SfError e) { return Error(400, e.Code, e.Message); }
        var op = El(x, "operation");
        var ops = new[] { "insert", "update", "upsert", "delete", "hardDelete", "query", "queryAll" };
        if (op == null || !ops.Contains(op)) return Error(400, "InvalidJob", $"Invalid operation: {op}");
        var obj = El(x, "object");
        if (obj == null || !st.Objects.TryGetValue(obj, out var o)) return Error(400, "InvalidJob", $"Unable to find object: {obj}");
        var ext = El(x, "externalIdFieldName");
        if (op == "upsert" && (ext == null || o.Field(ext) is not { } ef || !(ef.ExternalId || ef.Name == "Id")))
            return Error(400, "InvalidJob", $"External ID was blank or not an external id field for {o.Name}: {ext}");
        // hardDelete is checked here only against the object being deletable; Salesforce also
        // requires the user to hold the Bulk API Hard Delete permission, which this stub does not
        // check.
        if (op is "insert" && !o.Createable || op is "update" or "upsert" && !o.Updateable || op is "delete" or "hardDelete" && !o.Deletable)
            return Error(400, "InvalidJob", $"Entity '{o.Name}' is not supported by the operation {op}");
        var ct = El(x, "contentType") ?? "CSV";
        // Only CSV and ZIP_CSV are accepted here, while the Salesforce Bulk API 1.0 also takes
        // XML, JSON, ZIP_XML and ZIP_JSON jobs.
        if (ct is not ("CSV" or "ZIP_CSV")) return Error(400, "InvalidJob", $"Unsupported content type: {ct}");
        var job = new Job
        {
            Id = "7505g" + (++seq).ToString("0000000000") + "AAA", Operation = op, Object = o.Name, ExternalId = ext,
            Concurrency = El(x, "concurrencyMode") ?? "Parallel", ContentType = ct, CreatedBy = user, Version = version
        };
        jobs[job.Id] = job;
        return (201, "application/xml", JobXml(job));
    }

    (int, string, string) ChangeJob(Job job, byte[] body)
    {
        XElement x;
        try { x = ParseXml(body); } catch (SfError e) { return Error(400, e.Code, e.Message); }
        var state = El(x, "state");
        if (state is not ("Closed" or "Aborted")) return Error(400, "InvalidJobState", $"Invalid state: {state}");
        if (job.State != "Open") return Error(400, "InvalidJobState", $"Job {job.Id} is not open: {job.State}");
        job.State = state; job.Modstamp = DateTime.UtcNow;
        if (state == "Aborted")
            foreach (var b in job.Batches.Where(b => b.State is "Queued" or "InProgress")) { b.State = "NotProcessed"; b.Message = "Job aborted"; }
        return (200, "application/xml", JobXml(job));
    }

    string JobXml(Job j)
    {
        var e = new XElement(N + "jobInfo",
            new XElement(N + "id", j.Id), new XElement(N + "operation", j.Operation), new XElement(N + "object", j.Object),
            new XElement(N + "createdById", j.CreatedBy), new XElement(N + "createdDate", Store.Text(j.Created)),
            new XElement(N + "systemModstamp", Store.Text(j.Modstamp)), new XElement(N + "state", j.State));
        if (j.ExternalId != null) e.Add(new XElement(N + "externalIdFieldName", j.ExternalId));
        // numberRetries and apexProcessingTime are always 0 in this stub, unlike Salesforce, which
        // reports real retry counts and trigger processing time; both time totals here are the
        // same summed stopwatch milliseconds.
        e.Add(new XElement(N + "concurrencyMode", j.Concurrency), new XElement(N + "contentType", j.ContentType),
            new XElement(N + "numberBatchesQueued", j.Batches.Count(b => b.State == "Queued")),
            new XElement(N + "numberBatchesInProgress", j.Batches.Count(b => b.State == "InProgress")),
            new XElement(N + "numberBatchesCompleted", j.Batches.Count(b => b.State == "Completed")),
            new XElement(N + "numberBatchesFailed", j.Batches.Count(b => b.State == "Failed")),
            new XElement(N + "numberBatchesTotal", j.Batches.Count),
            new XElement(N + "numberRecordsProcessed", j.Batches.Sum(b => b.Processed)),
            new XElement(N + "numberRetries", 0), new XElement(N + "apiVersion", j.Version),
            new XElement(N + "numberRecordsFailed", j.Batches.Sum(b => b.Failed)),
            new XElement(N + "totalProcessingTime", j.Batches.Sum(b => b.Millis)),
            new XElement(N + "apiActiveProcessingTime", j.Batches.Sum(b => b.Millis)), new XElement(N + "apexProcessingTime", 0));
        return e.ToString(SaveOptions.DisableFormatting);
    }

    static XElement BatchXml(Job j, Batch b)
    {
        var e = new XElement(N + "batchInfo", new XElement(N + "id", b.Id), new XElement(N + "jobId", j.Id), new XElement(N + "state", b.State));
        if (b.Message != null) e.Add(new XElement(N + "stateMessage", b.Message));
        e.Add(new XElement(N + "createdDate", Store.Text(b.Created)), new XElement(N + "systemModstamp", Store.Text(b.Modstamp)),
            new XElement(N + "numberRecordsProcessed", b.Processed), new XElement(N + "numberRecordsFailed", b.Failed),
            new XElement(N + "totalProcessingTime", b.Millis), new XElement(N + "apiActiveProcessingTime", b.Millis),
            new XElement(N + "apexProcessingTime", 0));
        return e;
    }

    (int, string, string) AddBatch(Job job, byte[] body, string contentType, string user)
    {
        if (job.State != "Open") return Error(400, "InvalidJobState", $"Job {job.Id} is not open: {job.State}");
        var b = new Batch { Id = "7515g" + (++seq).ToString("0000000000") + "AAA", Request = body };
        job.Batches.Add(b);
        // The batch runs synchronously inside this POST, so the returned batchInfo is already
        // Completed or Failed; Salesforce answers with a Queued batch and processes it later,
        // which is why clients poll its state.
        var sw = System.Diagnostics.Stopwatch.StartNew();
        b.State = "InProgress";
        try
        {
            if (job.Operation is "query" or "queryAll") RunQuery(job, b);
            else RunDml(job, b, user);
            b.State = "Completed";
        }
        catch (SfError ex) { b.State = "Failed"; b.Message = ex.Code + " : " + ex.Message; b.Processed = 0; }
        b.Millis = Math.Max(1, sw.ElapsedMilliseconds);
        b.Modstamp = job.Modstamp = DateTime.UtcNow;
        return (201, "application/xml", BatchXml(job, b).ToString(SaveOptions.DisableFormatting));
    }

    byte[] RequestCsv(Job job, Batch b)
    {
        if (job.ContentType != "ZIP_CSV") return b.Request;
        using var zip = new ZipArchive(new MemoryStream(b.Request));
        var entry = zip.GetEntry("request.txt") ?? throw new SfError("InvalidBatch", "request.txt not found in the zip file");
        using var ms = new MemoryStream(); entry.Open().CopyTo(ms); return ms.ToArray();
    }

    void RunQuery(Job job, Batch b)
    {
        var text = Encoding.UTF8.GetString(b.Request).TrimStart('\uFEFF').Trim();
        Query q;
        try { q = soql.Parse(text); }
        catch (SfError ex) { throw new SfError("InvalidBatch", $"Failed to process query: {ex.Code}: {ex.Message}"); }
        if (q.Select.Any(i => i.Sub != null) || q.IsAggregate || q.CountOnly)
            throw new SfError("InvalidBatch", "Failed to process query: FeatureNotEnabled: Aggregate queries and nested queries are not supported by the Bulk API");
        if (!string.Equals(q.Obj.Name, job.Object, StringComparison.OrdinalIgnoreCase))
            throw new SfError("InvalidBatch", $"Failed to process query: the query object {q.Obj.Name} does not match the job object {job.Object}");
        var (rows, _) = soql.Run(text, job.Operation == "queryAll");
        var sb = new StringBuilder();
        var heads = q.Select.Select(i => string.Join('.', i.Path)).ToList();
        Csv(sb, heads);
        foreach (var r in rows) Csv(sb, q.Select.Select(i => Flatten(r, i.Path, 0)));
        b.Processed = rows.Count;
        // Each query batch gets exactly one result id here; Salesforce can split a large query
        // result into several result files listed under the same batch.
        b.QueryResults.Add(("7525g" + (++seq).ToString("0000000000") + "AAA", sb.ToString()));
    }

    static string Flatten(OutRec r, string[] path, int i)
    {
        var f = r.Fields.FirstOrDefault(x => x.Name == path[i]);
        return i == path.Length - 1 ? f.Value as string : f.Value is OutRec parent ? Flatten(parent, path, i + 1) : null;
    }

    static void Csv(StringBuilder sb, IEnumerable<string> values)
    {
        sb.Append(string.Join(",", values.Select(v => "\"" + (v ?? "").Replace("\"", "\"\"") + "\""))).Append('\n');
    }

    public static List<List<string>> ParseCsv(string text)
    {
        var rows = new List<List<string>>(); var row = new List<string>(); var cell = new StringBuilder();
        bool quoted = false, any = false;
        for (int i = 0; i < text.Length; i++)
        {
            char ch = text[i];
            if (quoted)
            {
                if (ch == '"' && i + 1 < text.Length && text[i + 1] == '"') { cell.Append('"'); i++; }
                else if (ch == '"') quoted = false;
                else cell.Append(ch);
                continue;
            }
            switch (ch)
            {
                case '"': quoted = true; any = true; break;
                case ',': row.Add(cell.ToString()); cell.Clear(); any = true; break;
                case '\r': break;
                case '\n': row.Add(cell.ToString()); cell.Clear(); rows.Add(row); row = new(); any = false; break;
                default: cell.Append(ch); any = true; break;
            }
        }
        if (any || cell.Length > 0) { row.Add(cell.ToString()); rows.Add(row); }
        return rows.Where(r => !(r.Count == 1 && r[0].Length == 0)).ToList();
    }

    void RunDml(Job job, Batch b, string user)
    {
        ZipArchive zip = job.ContentType == "ZIP_CSV" ? new ZipArchive(new MemoryStream(b.Request)) : null;
        var rows = ParseCsv(Encoding.UTF8.GetString(RequestCsv(job, b)).TrimStart('\uFEFF'));
        if (rows.Count == 0) throw new SfError("InvalidBatch", "Records not found");
        var o = st.Obj(job.Object);
        var head = rows[0].Select(h => h.Trim()).ToList();
        foreach (var h in head)
        {
            var parts = h.Split('.');
            var ok = parts.Length == 1 ? o.Field(h) != null
                : parts.Length == 2 && o.RelField(parts[0]) is { } rf && rf.RefTo.Any(t => st.Objects.TryGetValue(t, out var to) && to.Field(parts[1]) != null);
            if (!ok) throw new SfError("InvalidBatch", $"Field name not found : {h}");
        }
        if (job.Operation is "update" or "delete" or "hardDelete" && !head.Contains("Id", StringComparer.OrdinalIgnoreCase))
            throw new SfError("InvalidBatch", "Field name not found : Id");
        var sb = new StringBuilder();
        Csv(sb, new[] { "Id", "Success", "Created", "Error" });
        foreach (var row in rows.Skip(1))
        {
            string id = null; bool created = false; SfError err = null;
            try
            {
                var values = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                var nulls = new List<string>();
                for (int i = 0; i < head.Count; i++)
                {
                    var v = i < row.Count ? row[i] : "";
                    var h = head[i];
                    if (h.Contains('.'))
                    {
                        if (v.Length == 0) continue;
                        var parts = h.Split('.'); var rf = o.RelField(parts[0]);
                        var parent = rf.RefTo.Where(st.Objects.ContainsKey).Select(t => st.FindBy(st.Objects[t], parts[1], v)).FirstOrDefault(x => x != null)
                            ?? throw new SfError("INVALID_FIELD", $"Foreign key external ID: {v} not found for field {parts[1]} in entity {rf.RefTo[0]}", rf.Name);
                        values[rf.Name] = parent.Id;
                        continue;
                    }
                    if (v == "#N/A") { nulls.Add(h); continue; }
                    if (v.Length == 0) continue;
                    if (zip != null && v.StartsWith('#') && o.Field(h)?.Type == "base64")
                    {
                        var entry = zip.GetEntry(v[1..]) ?? throw new SfError("INVALID_FIELD", $"Attachment {v[1..]} not found in the zip file", h);
                        using var ms = new MemoryStream(); entry.Open().CopyTo(ms);
                        v = Convert.ToBase64String(ms.ToArray());
                    }
                    values[h] = v;
                }
                values.TryGetValue("Id", out var idv); id = Store.Text(idv);
                switch (job.Operation)
                {
                    case "insert": id = st.Create(o, values, user, false).Id; created = true; break;
                    case "update": { var r = Live(o, id); st.Update(r, values, nulls, user, false); id = r.Id; break; }
                    case "delete" or "hardDelete":
                        {
                            var r = Live(o, id); st.Delete(r); id = r.Id;
                            if (job.Operation == "hardDelete") st.Purge(x => x.Deleted && Equals(x.GetValueOrDefault("_delBatch"), r.GetValueOrDefault("_delBatch")));
                            break;
                        }
                    case "upsert":
                        {
                            var ext = o.Field(job.ExternalId);
                            var key = ext.Name == "Id" ? id : values.TryGetValue(ext.Name, out var kv) ? Store.Text(kv) : null;
                            var matches = string.IsNullOrEmpty(key) ? new List<Rec>() : st.Rows(o).Where(r => ext.Name == "Id" ? Store.SameId(r.Id, key) : string.Equals(r.Str(ext.Name), key, StringComparison.OrdinalIgnoreCase)).ToList();
                            if (matches.Count > 1) throw new SfError("DUPLICATE_EXTERNAL_ID", $"{ext.Label}: more than one record found for external id field: [{string.Join(", ", matches.Select(m => m.Id))}]", ext.Name);
                            if (matches.Count == 1) { st.Update(matches[0], values, nulls, user, false); id = matches[0].Id; }
                            else if (string.IsNullOrEmpty(key) && ext.Name != "Id") throw new SfError("MISSING_ARGUMENT", $"{ext.Name} not specified", ext.Name);
                            else if (ext.Name == "Id" && !string.IsNullOrEmpty(key)) throw new SfError("INVALID_CROSS_REFERENCE_KEY", "invalid cross reference id", "Id");
                            else { id = st.Create(o, values, user, false).Id; created = true; }
                            break;
                        }
                }
            }
            catch (SfError ex) { err = ex; }
            b.Processed++;
            if (err != null) b.Failed++;
            Csv(sb, new[] { err == null ? id : "", err == null ? "true" : "false", created && err == null ? "true" : "false",
                err == null ? "" : $"{err.Code}:{err.Message}:{string.Join(",", err.Fields ?? Array.Empty<string>())} --" });
        }
        b.ResultCsv = sb.ToString();
        zip?.Dispose();
    }

    Rec Live(ObjectDef o, string id)
    {
        if (string.IsNullOrEmpty(id)) throw new SfError("MISSING_ARGUMENT", "Id not specified", "Id");
        if (!Store.IsIdShape(id)) throw new SfError("MALFORMED_ID", $"Id: bad id {id}", "Id");
        var r = st.Get(id);
        if (r == null || r.Obj != o) throw new SfError("INVALID_CROSS_REFERENCE_KEY", "invalid cross reference id", "Id");
        if (r.Deleted) throw new SfError("ENTITY_IS_DELETED", "entity is deleted", "Id");
        return r;
    }

    // ---------- REST query ----------
    readonly Dictionary<string, (List<OutRec> Rows, int Size)> restCursors = new();

    public (int, string, string) RestQuery(string version, string q, string locator, string auth, bool xml, bool all)
    {
        var sid = auth?.Split(' ', 2) is { Length: 2 } a && a[0] is "Bearer" or "OAuth" ? a[1] : null;
        try { partner.Auth(sid); }
        catch (SfError) { return RestError(401, "INVALID_SESSION_ID", "Session expired or invalid", xml); }
        lock (st.Lock)
        {
            partner.CountCall();
            List<OutRec> rows; int size, pos = 0;
            try
            {
                if (locator != null)
                {
                    var parts = locator.Split('-');
                    if (parts.Length != 2 || !restCursors.TryGetValue(parts[0], out var cur) || !int.TryParse(parts[1], out pos))
                        return RestError(400, "INVALID_QUERY_LOCATOR", "invalid query locator", xml);
                    (rows, size) = cur;
                }
                else
                {
                    if (string.IsNullOrWhiteSpace(q)) return RestError(400, "MALFORMED_QUERY", "A query string has to be specified", xml);
                    (rows, size) = soql.Run(q, all);
                }
            }
            catch (SfError ex) { return RestError(400, ex.Code, ex.Message, xml); }
            // The page size is fixed at 2000 in this stub; Salesforce also lets a client ask for
            // smaller pages through the Sforce-Query-Options batchSize header, and nothing here
            // reads that header.
            const int page = 2000;
            var take = rows.Skip(pos).Take(page).ToList();
            string next = null;
            if (pos + take.Count < rows.Count)
            {
                var cid = locator?.Split('-')[0] ?? "01g5g" + (++seq).ToString("0000000000");
                // Cursors stay in this dictionary for the life of the object and never expire,
                // unlike Salesforce query locators, which time out after a period of inactivity.
                restCursors[cid] = (rows, size);
                next = $"/services/data/v{version}/query/{cid}-{pos + take.Count}";
            }
            if (xml)
            {
                var root = new XElement("QueryResult", new XAttribute(XNamespace.Xmlns + "xsi", SoapWriter.Xsi), new XElement("done", next == null));
                if (next != null) root.Add(new XElement("nextRecordsUrl", next));
                foreach (var r in take) root.Add(RestXml("records", r, version));
                root.Add(new XElement("totalSize", size));
                return (200, "application/xml", "<?xml version=\"1.0\" encoding=\"UTF-8\"?>" + root.ToString(SaveOptions.DisableFormatting));
            }
            var json = new Dictionary<string, object> { ["totalSize"] = size, ["done"] = next == null };
            if (next != null) json["nextRecordsUrl"] = next;
            json["records"] = take.Select(r => RestJson(r, version)).ToList();
            return (200, "application/json;charset=UTF-8", JsonSerializer.Serialize(json, Json.Options));
        }
    }

    static (int, string, string) RestError(int status, string code, string msg, bool xml) => xml
        ? (status, "application/xml", new XElement("Errors", new XElement("Error", new XElement("errorCode", code), new XElement("message", msg))).ToString(SaveOptions.DisableFormatting))
        : (status, "application/json", JsonSerializer.Serialize(new[] { new { message = msg, errorCode = code } }, Json.Options));

    static string Url(OutRec r, string v) => r.RecId == null ? null : $"/services/data/v{v}/sobjects/{r.Type}/{r.RecId}";

    static XElement RestXml(string tag, OutRec r, string v)
    {
        var e = new XElement(tag, new XAttribute("type", r.Type));
        if (Url(r, v) is { } url) e.Add(new XAttribute("url", url));
        foreach (var (name, value, _) in r.Fields)
            e.Add(value switch
            {
                OutRec p => RestXml(name, p, v),
                List<OutRec> kids => new XElement(name, new XElement("done", true), kids.Select(k => RestXml("records", k, v)), new XElement("totalSize", kids.Count)),
                null => new XElement(name, new XAttribute(XName.Get("nil", SoapWriter.Xsi), "true")),
                _ => new XElement(name, value)
            });
        return e;
    }

    static Dictionary<string, object> RestJson(OutRec r, string v)
    {
        var d = new Dictionary<string, object> { ["attributes"] = Url(r, v) is { } url ? new Dictionary<string, object> { ["type"] = r.Type, ["url"] = url } : new Dictionary<string, object> { ["type"] = r.Type } };
        foreach (var (name, value, xsi) in r.Fields)
            d[name] = value switch
            {
                OutRec p => RestJson(p, v),
                List<OutRec> kids => new Dictionary<string, object> { ["totalSize"] = kids.Count, ["done"] = true, ["records"] = kids.Select(k => RestJson(k, v)).ToList() },
                string s when xsi is "xsd:int" or "xsd:double" => double.Parse(s, CultureInfo.InvariantCulture),
                string s when xsi is "xsd:boolean" => s == "true",
                _ => value
            };
        return d;
    }
}

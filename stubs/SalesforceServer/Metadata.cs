// Stands in for the Salesforce Metadata API 43.0 (http://soap.sforce.com/2006/04/metadata) as far as
// reports, dashboards and their folders go: listMetadata, readMetadata, updateMetadata, renameMetadata,
// deleteMetadata, retrieve/checkRetrieveStatus (zip of XML files) and deploy/checkDeployStatus.
using System.IO.Compression;
using System.Text;
using System.Xml.Linq;

namespace SalesforceServer;

public sealed class MetadataApi
{
    const string M = "http://soap.sforce.com/2006/04/metadata";
    static readonly XNamespace MN = M;
    readonly Store st;
    readonly PartnerApi partner;
    readonly Dictionary<string, object> asyncResults = new();   // id -> RetrieveOutcome / DeployOutcome
    int seq;

    sealed record RetrieveOutcome(byte[] Zip, List<Rec> Items, List<(string File, string Problem)> Messages);
    sealed record DeployOutcome(bool Success, List<(string File, string Full, string Type, string Problem)> Components, byte[] RetrieveZip, DateTime Started, bool CheckOnly, bool Rollback);

    static readonly Dictionary<string, string[]> Order = new()
    {
        ["Report"] = "aggregates block blockInfo buckets chart colorRanges columns crossFilters currency customDetailFormulas dataCategoryFilters description division filter folderName format formattingRules groupingsAcross groupingsDown historicalSelector name params reportType roleHierarchyFilter rowLimit scope showCurrentDate showDetails showGrandTotal showSubTotals sortColumn sortOrder territoryHierarchyFilter timeFrameFilter userFilter".Split(' '),
        ["Dashboard"] = "backgroundEndColor backgroundFadeDirection backgroundStartColor chartTheme colorPalette dashboardChartTheme dashboardColorPalette dashboardFilters dashboardGridLayout dashboardResultRefreshedDate dashboardResultRunningUser dashboardType description folderName isGridLayout leftSection middleSection numSubscriptions rightSection runningUser textColor title titleColor titleSize".Split(' '),
        ["ReportFolder"] = "accessType folderShares name publicFolderAccess sharedTo".Split(' '),
        ["DashboardFolder"] = "accessType folderShares name publicFolderAccess sharedTo".Split(' '),
    };

    public MetadataApi(Store store, PartnerApi p) { st = store; partner = p; }

    public (int, string) Handle(string body)
    {
        try
        {
            var doc = XDocument.Parse(body);
            var header = doc.Root.Elements().FirstOrDefault(e => e.Name.LocalName == "Header");
            var op = doc.Root.Elements().First(e => e.Name.LocalName == "Body").Elements().First();
            var sid = header?.Descendants().FirstOrDefault(e => e.Name.LocalName == "sessionId")?.Value;
            lock (st.Lock)
            {
                var session = partner.Auth(sid);
                partner.CountCall();
                var w = new SoapWriter(M, null);
                w.BodyStart();
                w.Start(op.Name.LocalName + "Response");
                var name = op.Name.LocalName;
                switch (name)
                {
                    case "listMetadata": ListMetadata(w, op); break;
                    case "readMetadata": ReadMetadata(w, Arg(op, "type"), Args(op, "fullNames")); break;
                    case "updateMetadata": UpdateMetadata(w, op, session.UserId); break;
                    case "renameMetadata": RenameMetadata(w, Arg(op, "type"), Arg(op, "oldFullName"), Arg(op, "newFullName"), session.UserId); break;
                    case "deleteMetadata": DeleteMetadata(w, Arg(op, "type"), Args(op, "fullNames")); break;
                    case "retrieve": Retrieve(w, op); break;
                    case "checkRetrieveStatus": CheckRetrieve(w, Arg(op, "asyncProcessId") ?? Arg(op, "id"), Arg(op, "includeZip") != "false"); break;
                    case "deploy": Deploy(w, op, session.UserId); break;
                    case "checkDeployStatus": CheckDeploy(w, Arg(op, "asyncProcessId") ?? Arg(op, "id")); break;
                    case "describeMetadata":
                        w.Start("result");
                        foreach (var t in new[] { ("Report", "reports", "report"), ("Dashboard", "dashboards", "dashboard") })
                        { w.Start("metadataObjects"); w.E("directoryName", t.Item2); w.E("inFolder", true); w.E("metaFile", false); w.E("suffix", t.Item3); w.E("xmlName", t.Item1); w.End(); }
                        w.E("organizationNamespace", ""); w.E("partialSaveAllowed", true); w.E("testRequired", false); w.End();
                        break;
                    default: throw new SfError("INVALID_OPERATION", $"Operation {name} is not supported by this server");
                }
                w.End(); w.End();
                return (200, w.Finish());
            }
        }
        catch (SfError ex) { return (500, PartnerApi.Fault(ex)); }
        catch (Exception ex)
        {
            Console.Error.WriteLine($"metadata: {ex}");
            return (500, PartnerApi.Fault(new SfError("UNKNOWN_EXCEPTION", "An unexpected error occurred: " + ex.Message)));
        }
    }

    static string Arg(XElement op, string n) => op.Elements().FirstOrDefault(e => e.Name.LocalName == n)?.Value;
    static List<string> Args(XElement op, string n) => op.Elements().Where(e => e.Name.LocalName == n).Select(e => e.Value).ToList();

    // ---------- the records behind the metadata ----------
    IEnumerable<Rec> Folders(string type) => st.Rows(st.Obj("Folder")).Where(f => f.Str("Type") == type);

    string FolderOf(Rec item)
    {
        var f = st.Get(item.Str(item.Obj.Name == "Dashboard" ? "FolderId" : "OwnerId"));
        return f != null && f.Obj.Name == "Folder" ? f.Str("DeveloperName") : "unfiled$public";
    }

    string FullName(Rec r) => r.Obj.Name == "Folder" ? r.Str("DeveloperName") : FolderOf(r) + "/" + r.Str("DeveloperName");

    static string Kind(string type) => type switch { "ReportFolder" => "Report", "DashboardFolder" => "Dashboard", _ => type };

    IEnumerable<Rec> ItemsOf(string type) => type switch
    {
        "Report" => st.Rows(st.Obj("Report")), "Dashboard" => st.Rows(st.Obj("Dashboard")),
        "ReportFolder" => Folders("Report"), "DashboardFolder" => Folders("Dashboard"),
        _ => throw new SfError("INVALID_TYPE", $"Metadata type {type} is not supported by this server")
    };

    Rec Find(string type, string fullName) => ItemsOf(type).FirstOrDefault(r => FullName(r).Equals(fullName ?? "", StringComparison.OrdinalIgnoreCase));

    string FileName(Rec r, string type) => type switch
    {
        "Report" => $"reports/{FullName(r)}.report", "Dashboard" => $"dashboards/{FullName(r)}.dashboard",
        "ReportFolder" => $"reports/{FullName(r)}", _ => $"dashboards/{FullName(r)}"
    };

    void FileProps(SoapWriter w, Rec r, string type, string tag = "result")
    {
        string UserName(string id) => st.Get(id)?.Str("Name");
        w.Start(tag);
        w.E("createdById", r.Str("CreatedById")); w.E("createdByName", UserName(r.Str("CreatedById"))); w.E("createdDate", r.Str("CreatedDate"));
        w.E("fileName", FileName(r, type)); w.E("fullName", FullName(r)); w.E("id", r.Id);
        w.E("lastModifiedById", r.Str("LastModifiedById")); w.E("lastModifiedByName", UserName(r.Str("LastModifiedById")));
        w.E("lastModifiedDate", r.Str("LastModifiedDate")); w.E("manageableState", "unmanaged");
        if (r.Str("NamespacePrefix") is { Length: > 0 } ns) w.E("namespacePrefix", ns);
        w.E("type", type);
        w.End();
    }

    void ListMetadata(SoapWriter w, XElement op)
    {
        foreach (var q in op.Elements().Where(e => e.Name.LocalName == "queries"))
        {
            var type = Arg(q, "type"); var folder = Arg(q, "folder");
            var items = ItemsOf(type);
            if (type is "Report" or "Dashboard" && !string.IsNullOrEmpty(folder) && folder != "*")
                items = items.Where(r => FolderOf(r).Equals(folder, StringComparison.OrdinalIgnoreCase));
            foreach (var r in items) FileProps(w, r, type);
        }
    }

    /// <summary>The metadata body of an item: its stored XML parts plus the values held in fields, in the type's order.</summary>
    List<XElement> Body(Rec r, string type)
    {
        var parts = new List<XElement>();
        if (r.GetValueOrDefault("_meta") is string xml && xml.Length > 0)
            parts.AddRange(XElement.Parse($"<x xmlns=\"{M}\">{xml}</x>").Elements());
        void Set(string name, string value)
        {
            parts.RemoveAll(e => e.Name.LocalName == name);
            if (value != null) parts.Add(new XElement(MN + name, value));
        }
        switch (Kind(type))
        {
            case "Report" when type == "Report": Set("name", r.Str("Name")); Set("description", r.Str("Description")); Set("format", r.Str("Format") ?? "Tabular"); break;
            case "Dashboard" when type == "Dashboard": Set("title", r.Str("Title")); Set("description", r.Str("Description")); break;
            default: Set("name", r.Str("Name")); Set("accessType", r.Str("AccessType") ?? "Public"); break;
        }
        var order = Order[type];
        return parts.OrderBy(e => Array.IndexOf(order, e.Name.LocalName) is var i && i < 0 ? order.Length : i).ToList();
    }

    void WriteBody(SoapWriter w, Rec r, string type, string tag)
    {
        w.Start(tag); w.Type(type);
        w.E("fullName", FullName(r));
        foreach (var e in Body(r, type)) e.WriteTo(w.W);
        w.End();
    }

    void ReadMetadata(SoapWriter w, string type, List<string> names)
    {
        w.Start("result");
        foreach (var n in names) if (Find(type, n) is { } r) WriteBody(w, r, type, "records");
        w.End();
    }

    /// <summary>Stores a metadata body on its record: known values in fields, the rest as XML.</summary>
    void Absorb(Rec r, string type, IEnumerable<XElement> elements, string userId)
    {
        var rest = new StringBuilder();
        foreach (var e in elements)
        {
            var n = e.Name.LocalName;
            switch (Kind(type), n)
            {
                case (_, "fullName"): break;
                case ("Report", "name") when type == "Report": r["Name"] = e.Value; break;
                case ("Report", "format") when type == "Report": r["Format"] = e.Value; break;
                case ("Dashboard", "title") when type == "Dashboard": r["Title"] = e.Value; break;
                case (_, "description") when type is "Report" or "Dashboard": r["Description"] = e.Value.Length == 0 ? null : e.Value; break;
                case (_, "name") when type.EndsWith("Folder"): r["Name"] = e.Value; break;
                case (_, "accessType") when type.EndsWith("Folder"): r["AccessType"] = e.Value; break;
                default:
                    var copy = new XElement(e);
                    foreach (var d in copy.DescendantsAndSelf()) { d.Name = MN + d.Name.LocalName; d.Attributes().Where(a => a.IsNamespaceDeclaration || a.Name.LocalName == "type").Remove(); }
                    rest.Append(copy.ToString(SaveOptions.DisableFormatting).Replace($" xmlns=\"{M}\"", ""));
                    break;
            }
        }
        if (!type.EndsWith("Folder")) r["_meta"] = rest.ToString();
        r["LastModifiedDate"] = r["SystemModstamp"] = Store.Text(DateTime.UtcNow);
        r["LastModifiedById"] = userId;
    }

    void SaveResult(SoapWriter w, string fullName, SfError err)
    {
        w.Start("result");
        if (err != null) { w.Start("errors"); w.Each("fields", err.Fields ?? Array.Empty<string>()); w.E("message", err.Message); w.E("statusCode", err.Code); w.End(); }
        w.E("fullName", fullName);
        w.E("success", err == null);
        w.End();
    }

    void UpdateMetadata(SoapWriter w, XElement op, string userId)
    {
        foreach (var m in op.Elements().Where(e => e.Name.LocalName == "metadata"))
        {
            var type = m.Attributes().FirstOrDefault(a => a.Name.LocalName == "type")?.Value?.Split(':').Last() ?? "Report";
            var fullName = Arg(m, "fullName");
            SfError err = null;
            try
            {
                var r = Find(type, fullName) ?? throw new SfError("INVALID_CROSS_REFERENCE_KEY", $"In field: fullName - no {type} named {fullName} found", "fullName");
                var name = type == "Dashboard" ? Arg(m, "title") : Arg(m, "name");
                if (name != null && name.Trim().Length == 0) throw new SfError("REQUIRED_FIELD_MISSING", "Required field is missing: name", "name");
                Absorb(r, type, m.Elements(), userId);
            }
            catch (SfError ex) { err = ex; }
            SaveResult(w, fullName, err);
        }
    }

    void RenameMetadata(SoapWriter w, string type, string oldName, string newName, string userId)
    {
        SfError err = null;
        try
        {
            var r = Find(type, oldName) ?? throw new SfError("INVALID_CROSS_REFERENCE_KEY", $"In field: fullName - no {type} named {oldName} found", "fullName");
            if (Find(type, newName) != null) throw new SfError("DUPLICATE_DEVELOPER_NAME", $"{type} {newName} already exists", "fullName");
            if (type.EndsWith("Folder")) r["DeveloperName"] = newName;
            else
            {
                var parts = (newName ?? "").Split('/');
                if (parts.Length != 2 || !System.Text.RegularExpressions.Regex.IsMatch(parts[1], @"^[A-Za-z][A-Za-z0-9_]*$") || parts[1].Contains("__") || parts[1].EndsWith('_'))
                    throw new SfError("FIELD_INTEGRITY_EXCEPTION", $"The name {newName} is not valid: it must be Folder/UniqueName, begin with a letter and use only letters, numbers and single underscores", "fullName");
                object folderId = st.Org.Id;
                if (parts[0] != "unfiled$public")
                    folderId = Folders(Kind(type)).FirstOrDefault(f => f.Str("DeveloperName").Equals(parts[0], StringComparison.OrdinalIgnoreCase))?.Id
                        ?? throw new SfError("INVALID_CROSS_REFERENCE_KEY", $"No folder named {parts[0]} found", "fullName");
                r[type == "Dashboard" ? "FolderId" : "OwnerId"] = folderId;
                r["FolderName"] = st.Get((string)folderId)?.Obj.Name == "Folder" ? st.Get((string)folderId).Str("Name") : "Unfiled Public Reports";
                r["DeveloperName"] = parts[1];
            }
            r["LastModifiedDate"] = r["SystemModstamp"] = Store.Text(DateTime.UtcNow);
            r["LastModifiedById"] = userId;
        }
        catch (SfError ex) { err = ex; }
        SaveResult(w, newName, err);
    }

    void DeleteMetadata(SoapWriter w, string type, List<string> names)
    {
        foreach (var n in names)
        {
            SfError err = null;
            try
            {
                var r = Find(type, n) ?? throw new SfError("INVALID_CROSS_REFERENCE_KEY", $"In field: fullName - no {type} named {n} found", "fullName");
                if (type.EndsWith("Folder") && ItemsOf(Kind(type)).Any(i => FolderOf(i) == FullName(r)))
                    throw new SfError("DELETE_FAILED", "Cannot delete a folder that is not empty", "fullName");
                r["IsDeleted"] = true;
            }
            catch (SfError ex) { err = ex; }
            w.Start("result");
            if (err != null) { w.Start("errors"); w.Each("fields", err.Fields); w.E("message", err.Message); w.E("statusCode", err.Code); w.End(); }
            w.E("fullName", n); w.E("success", err == null);
            w.End();
        }
    }

    // ---------- retrieve ----------
    static readonly (string Type, string Dir, string Suffix)[] Kinds = { ("Report", "reports", ".report"), ("Dashboard", "dashboards", ".dashboard") };

    byte[] Zip(IEnumerable<(Rec Rec, string Type)> items, out List<(string, string)> problems, IEnumerable<(string Type, string Member)> missing = null, string root = "unpackaged/")
    {
        problems = new();
        using var ms = new MemoryStream();
        using (var zip = new ZipArchive(ms, ZipArchiveMode.Create, true))
        {
            var pkg = new XElement(MN + "Package");
            foreach (var g in items.GroupBy(i => i.Type))
            {
                var t = new XElement(MN + "types");
                foreach (var (r, _) in g) t.Add(new XElement(MN + "members", FullName(r)));
                t.Add(new XElement(MN + "name", g.Key));
                pkg.Add(t);
            }
            pkg.Add(new XElement(MN + "version", "43.0"));
            void Put(string path, XElement element)
            {
                using var s = new StreamWriter(zip.CreateEntry(path).Open(), new UTF8Encoding(false));
                s.Write("<?xml version=\"1.0\" encoding=\"UTF-8\"?>\n" + element);
            }
            Put(root + "package.xml", pkg);
            foreach (var (r, type) in items)
            {
                var rootEl = new XElement(MN + type, Body(r, type));
                var path = type.EndsWith("Folder") ? $"{root}{FileName(r, type)}-meta.xml" : root + FileName(r, type);
                Put(path, rootEl);
            }
        }
        foreach (var (type, member) in missing ?? Enumerable.Empty<(string, string)>())
            problems.Add(($"{root}package.xml", $"Entity of type '{type}' named '{member}' cannot be found"));
        return ms.ToArray();
    }

    void Retrieve(SoapWriter w, XElement op)
    {
        var req = op.Elements().First(e => e.Name.LocalName == "retrieveRequest");
        var items = new List<(Rec, string)>();
        var missing = new List<(string, string)>();
        foreach (var t in req.Descendants().Where(e => e.Name.LocalName == "types"))
        {
            var type = Arg(t, "name");
            foreach (var member in Args(t, "members"))
            {
                if (member == "*") { items.AddRange(ItemsOf(type).Select(r => (r, type))); continue; }
                if (Find(type, member) is { } r) items.Add((r, type)); else missing.Add((type, member));
            }
        }
        var zip = Zip(items, out var problems, missing, Arg(req, "singlePackage") == "true" ? "" : "unpackaged/");
        var id = "09S5g" + (++seq).ToString("0000000000");
        asyncResults[id] = new RetrieveOutcome(zip, items.Select(i => i.Item1).ToList(), problems);
        w.Start("result"); w.E("done", false); w.E("id", id); w.E("state", "Queued"); w.End();
    }

    void CheckRetrieve(SoapWriter w, string id, bool includeZip)
    {
        if (id == null || !asyncResults.TryGetValue(id, out var o) || o is not RetrieveOutcome r)
            throw new SfError("INVALID_ID_FIELD", $"Invalid async process id: {id}");
        w.Start("result");
        WriteRetrieveResult(w, id, r, includeZip);
        w.End();
    }

    void WriteRetrieveResult(SoapWriter w, string id, RetrieveOutcome r, bool includeZip)
    {
        w.E("done", true);
        foreach (var item in r.Items) FileProps(w, item, item.Obj.Name == "Folder" ? item.Str("Type") + "Folder" : item.Obj.Name, "fileProperties");
        w.E("id", id);
        foreach (var (file, problem) in r.Messages) { w.Start("messages"); w.E("fileName", file); w.E("problem", problem); w.End(); }
        w.E("status", "Succeeded");
        w.E("success", true);
        if (includeZip) w.E("zipFile", Convert.ToBase64String(r.Zip));
    }

    // ---------- deploy ----------
    void Deploy(SoapWriter w, XElement op, string userId)
    {
        var zipText = Arg(op, "ZipFile") ?? Arg(op, "zipFile") ?? "";
        var opts = op.Elements().FirstOrDefault(e => e.Name.LocalName == "DeployOptions");
        bool checkOnly = opts != null && Arg(opts, "checkOnly") == "true", rollback = opts == null || Arg(opts, "rollbackOnError") != "false",
             performRetrieve = opts != null && Arg(opts, "performRetrieve") == "true";
        var comps = new List<(string File, string Full, string Type, string Problem)>();
        var changes = new List<(bool Folder, Action Apply)>();
        var touched = new List<(Rec, string)>();
        try
        {
            using var zip = new ZipArchive(new MemoryStream(Convert.FromBase64String(zipText)));
            foreach (var entry in zip.Entries.Where(e => e.Length > 0))
            {
                var path = entry.FullName.Replace('\\', '/');
                var rel = path.Contains('/') && !path.StartsWith("reports/") && !path.StartsWith("dashboards/") ? path[(path.IndexOf('/') + 1)..] : path;
                var kind = Kinds.FirstOrDefault(k => rel.StartsWith(k.Dir + "/"));
                if (kind.Type == null) continue;   // package.xml and anything else
                var inner = rel[(kind.Dir.Length + 1)..];
                bool folder = inner.EndsWith("-meta.xml") || !inner.Contains('/');
                var type = folder ? kind.Type + "Folder" : kind.Type;
                var fullName = folder ? inner.Replace("-meta.xml", "").Replace("." + kind.Type.ToLowerInvariant() + "Folder", "") : inner[..^kind.Suffix.Length];
                string problem = null;
                XElement root = null;
                try
                {
                    using var s = entry.Open();
                    root = XDocument.Load(s).Root;
                    if (root.Name.LocalName != type) problem = $"Expected a {type} root element, found {root.Name.LocalName}";
                    else if (type == "Report" && string.IsNullOrWhiteSpace(Arg(root, "name"))) problem = "Required field is missing: name";
                    else if (type == "Report" && string.IsNullOrWhiteSpace(Arg(root, "reportType")) && Find(type, fullName) == null) problem = "Required field is missing: reportType";
                }
                catch (Exception ex) when (ex is System.Xml.XmlException) { problem = "Error parsing file: " + ex.Message; }
                if (problem == null && !folder && fullName.Split('/') is var fp && fp[0] != "unfiled$public" && !Folders(kind.Type).Any(f => f.Str("DeveloperName") == fp[0])
                    && !zip.Entries.Any(e => e.FullName.Replace('\\', '/').EndsWith($"{kind.Dir}/{fp[0]}-meta.xml")))
                    problem = $"Cannot find folder:{fp[0]}";
                comps.Add((path, fullName, type, problem));
                if (problem != null) continue;
                changes.Add((folder, () =>
                {
                    var r = Find(type, fullName);
                    if (r == null)
                    {
                        var objName = type.EndsWith("Folder") ? "Folder" : kind.Type;
                        var o = st.Obj(objName);
                        r = st.NewRecord(o, userId);
                        var parts = fullName.Split('/');
                        r["DeveloperName"] = parts[^1];
                        if (objName == "Folder") r["Type"] = kind.Type;
                        else
                        {
                            var f = parts[0] == "unfiled$public" ? null : Folders(kind.Type).FirstOrDefault(x => x.Str("DeveloperName") == parts[0]);
                            r[objName == "Dashboard" ? "FolderId" : "OwnerId"] = f?.Id ?? st.Org.Id;
                            r["FolderName"] = f?.Str("Name") ?? "Unfiled Public Reports";
                        }
                    }
                    Absorb(r, type, root.Elements(), userId);
                    touched.Add((r, type));
                }));
            }
        }
        catch (Exception ex) when (ex is FormatException or InvalidDataException)
        {
            comps.Add(("package.zip", "", "", "The deployed file is not a valid zip archive: " + ex.Message));
        }
        bool ok = comps.All(c => c.Problem == null);
        if (!checkOnly && (ok || !rollback))
        {
            // Folders first, so reports deployed with their folder find it.
            foreach (var ch in changes.OrderBy(c => !c.Folder)) ch.Apply();
        }
        byte[] retrieveZip = performRetrieve ? Zip(touched.Where(t => !t.Item2.EndsWith("Folder")).OrderBy(t => t.Item2), out _) : null;
        var id = "0Af5g" + (++seq).ToString("0000000000");
        asyncResults[id] = new DeployOutcome(ok, comps, retrieveZip, DateTime.UtcNow, checkOnly, rollback);
        w.Start("result"); w.E("done", false); w.E("id", id); w.E("state", "Queued"); w.End();
    }

    void CheckDeploy(SoapWriter w, string id)
    {
        if (id == null || !asyncResults.TryGetValue(id, out var o) || o is not DeployOutcome d)
            throw new SfError("INVALID_ID_FIELD", $"Invalid async process id: {id}");
        var now = Store.Text(DateTime.UtcNow);
        var failures = d.Components.Where(c => c.Problem != null).ToList();
        var successes = d.Components.Where(c => c.Problem == null).ToList();
        w.Start("result");
        w.E("checkOnly", d.CheckOnly); w.E("completedDate", now); w.E("createdDate", Store.Text(d.Started));
        w.Start("details");
        foreach (var c in d.Components)
        {
            w.Start(c.Problem == null ? "componentSuccesses" : "componentFailures");
            w.E("changed", c.Problem == null); w.E("componentType", c.Type); w.E("created", false); w.E("createdDate", now);
            w.E("deleted", false); w.E("fileName", c.File); w.E("fullName", c.Full);
            if (c.Problem != null) { w.E("problem", c.Problem); w.E("problemType", "Error"); }
            w.E("success", c.Problem == null);
            w.End();
        }
        w.Start("retrieveResult");
        var messages = failures.Select(f => (f.File, f.Problem)).ToList();
        WriteRetrieveResult(w, id, new RetrieveOutcome(d.RetrieveZip ?? Zip(Enumerable.Empty<(Rec, string)>(), out _), new(), messages), true);
        w.End();
        w.End();
        w.E("done", true);
        if (!d.Success) w.E("errorMessage", failures.FirstOrDefault().Problem);
        w.E("id", id); w.E("ignoreWarnings", false); w.E("lastModifiedDate", now);
        w.E("numberComponentErrors", failures.Count); w.E("numberComponentsDeployed", d.Success || !d.Rollback ? successes.Count : 0);
        w.E("numberComponentsTotal", d.Components.Count); w.E("numberTestErrors", 0); w.E("numberTestsCompleted", 0); w.E("numberTestsTotal", 0);
        w.E("rollbackOnError", d.Rollback); w.E("runTestsEnabled", false); w.E("startDate", Store.Text(d.Started));
        w.E("status", d.Success ? "Succeeded" : successes.Count > 0 && !d.Rollback ? "SucceededPartial" : "Failed");
        w.E("success", d.Success);
        w.End();
    }
}

// Stands in for a Salesforce organisation's data and schema: the objects, their fields and the
// records held in memory, loaded from seed.json; ids, validation and the writes the APIs share.
using System.Globalization;
using System.Text;
using System.Text.Json;
using System.Text.RegularExpressions;

namespace SalesforceServer;

public sealed class FieldDef
{
    public string Name, Type = "string", Label, RelName, ChildRel, DefaultValue, PicklistFrom;
    public string[] RefTo = Array.Empty<string>();
    public List<string> Picklist = new();
    public int Length, Precision, Scale, Digits;
    public bool Createable = true, Updateable = true, Nillable = true, Defaulted, ExternalId, Unique,
        Calculated, AutoNumber, NameField, IdLookup, Cascade, Custom;
    public bool IsText => Type is "string" or "textarea" or "picklist" or "multipicklist" or "combobox"
        or "email" or "phone" or "url" or "encryptedstring";
    public bool IsDate => Type is "date" or "datetime";
    public bool IsNumber => Type is "double" or "currency" or "percent" or "int";
    public bool IsId => Type is "id" or "reference";
    public string SoapType => Type switch
    {
        "id" or "reference" => "tns:ID", "boolean" => "xsd:boolean", "date" => "xsd:date",
        "datetime" => "xsd:dateTime", "double" or "currency" or "percent" => "xsd:double",
        "int" => "xsd:int", "base64" => "xsd:base64Binary", _ => "xsd:string"
    };
}

public sealed class ObjectDef
{
    public string Name, Label, LabelPlural, KeyPrefix;
    public bool Createable = true, Updateable = true, Deletable = true, Mergeable, Custom, Owned;
    public List<FieldDef> Fields = new();
    public Dictionary<string, FieldDef> FieldMap = new(StringComparer.OrdinalIgnoreCase);
    public List<(string Child, string Field, string Rel, bool Cascade)> ChildRels = new();
    public FieldDef Field(string name) => name != null && FieldMap.TryGetValue(name, out var f) ? f : null;
    public FieldDef RelField(string rel) => Fields.FirstOrDefault(f => f.RelName != null && f.RelName.Equals(rel, StringComparison.OrdinalIgnoreCase));
    public FieldDef NameFieldDef => Fields.FirstOrDefault(f => f.NameField) ?? Field("Name");
}

public sealed class Rec : Dictionary<string, object>
{
    public readonly ObjectDef Obj;
    public Rec(ObjectDef obj) : base(StringComparer.OrdinalIgnoreCase) { Obj = obj; }
    public string Id => this.GetValueOrDefault("Id") as string;
    public bool Deleted => this.GetValueOrDefault("IsDeleted") is true;
    public string Str(string f) => Store.Text(this.GetValueOrDefault(f));
}

/// <summary>A failure of one record or of a whole call: statusCode, message and fields, as the APIs report them.</summary>
public sealed class SfError : Exception
{
    public string Code; public string[] Fields;
    public SfError(string code, string message, params string[] fields) : base(message) { Code = code; Fields = fields; }
}

public sealed class Store
{
    public readonly object Lock = new();
    public readonly Dictionary<string, ObjectDef> Objects = new(StringComparer.OrdinalIgnoreCase);
    readonly Dictionary<string, Rec> byId = new(StringComparer.Ordinal);
    public readonly List<Rec> All = new();
    readonly Dictionary<string, int> counters = new();
    public readonly Dictionary<string, string> Passwords = new(StringComparer.OrdinalIgnoreCase);
    public readonly List<string> SentEmails = new();
    public Rec Org;
    int deleteBatch;

    public static string Text(object v) => v switch
    {
        null => null, string s => s, bool b => b ? "true" : "false",
        double d => FormatNumber(d), DateTime t => t.ToString("yyyy-MM-dd'T'HH:mm:ss.fff'Z'"),
        _ => Convert.ToString(v, CultureInfo.InvariantCulture)
    };

    public static string FormatNumber(double d)
    {
        var s = d.ToString("R", CultureInfo.InvariantCulture);
        return s.Contains('.') || s.Contains('E') ? s : s + ".0";
    }

    // ---------- ids ----------
    public static string Id18(string id15)
    {
        var sb = new StringBuilder(id15);
        for (int block = 0; block < 3; block++)
        {
            int flags = 0;
            for (int i = 0; i < 5; i++)
                if (char.IsUpper(id15[block * 5 + i])) flags |= 1 << i;
            sb.Append("ABCDEFGHIJKLMNOPQRSTUVWXYZ012345"[flags]);
        }
        return sb.ToString();
    }

    public string NewId(ObjectDef obj)
    {
        counters.TryGetValue(obj.KeyPrefix, out var n);
        counters[obj.KeyPrefix] = ++n;
        const string digits = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz";
        var body = new char[10];
        for (int i = 9; i >= 0; i--) { body[i] = digits[n % 62]; n /= 62; }
        return Id18(obj.KeyPrefix + "5g" + new string(body));
    }

    public static bool IsIdShape(string s) => s != null && (s.Length == 15 || s.Length == 18) && s.All(char.IsLetterOrDigit);

    public Rec Get(string id) => IsIdShape(id) && byId.TryGetValue(id[..15], out var r) ? r : null;

    public static bool SameId(string a, string b) =>
        a != null && b != null && a.Length >= 15 && b.Length >= 15 && IsIdShape(a) && IsIdShape(b) ? a[..15] == b[..15]
        : string.Equals(a, b, StringComparison.OrdinalIgnoreCase);

    public ObjectDef ObjectOfId(string id) => id == null || id.Length < 3 ? null : Objects.Values.FirstOrDefault(o => o.KeyPrefix == id[..3]);

    public ObjectDef Obj(string name) =>
        name != null && Objects.TryGetValue(name, out var o) ? o : throw new SfError("INVALID_TYPE", $"sObject type '{name}' is not supported.");

    readonly Dictionary<ObjectDef, List<Rec>> byObj = new();
    public IEnumerable<Rec> Rows(ObjectDef o, bool withDeleted = false) =>
        byObj.TryGetValue(o, out var list) ? list.Where(r => withDeleted || !r.Deleted) : Enumerable.Empty<Rec>();

    // ---------- seed ----------
    public static Store Load(string path)
    {
        var st = new Store();
        using var doc = JsonDocument.Parse(File.ReadAllText(path), new JsonDocumentOptions { CommentHandling = JsonCommentHandling.Skip, AllowTrailingCommas = true });
        var objs = doc.RootElement.GetProperty("objects");
        foreach (var p in objs.EnumerateObject()) st.Objects[p.Name] = ParseObject(p.Name, p.Value);
        foreach (var o in st.Objects.Values)
            foreach (var f in o.Fields.Where(f => f.Type == "reference"))
                foreach (var target in f.RefTo)
                    if (st.Objects.TryGetValue(target, out var t) && (f.ChildRel != null || !f.Name.EndsWith("ById")))
                        t.ChildRels.Add((o.Name, f.Name, f.ChildRel, f.Cascade));
        // Records: "#key" values name other seed records by their "_k" key.
        var keys = new Dictionary<string, string>();
        var pending = new List<(Rec, JsonElement)>();
        foreach (var p in objs.EnumerateObject())
        {
            if (!p.Value.TryGetProperty("records", out var rs)) continue;
            var o = st.Objects[p.Name];
            foreach (var r in rs.EnumerateArray())
            {
                var rec = new Rec(o) { ["Id"] = st.NewId(o) };
                if (r.TryGetProperty("_k", out var k)) keys[k.GetString()] = rec.Id;
                pending.Add((rec, r));
            }
        }
        var now = DateTime.UtcNow;
        var firstUser = pending.Select(x => x.Item1).FirstOrDefault(x => x.Obj.Name == "User")?.Id;
        foreach (var (rec, r) in pending)
        {
            foreach (var prop in r.EnumerateObject())
            {
                if (prop.Name == "_k") continue;
                object v = prop.Value.ValueKind switch
                {
                    JsonValueKind.String => prop.Value.GetString(),
                    JsonValueKind.Number => rec.Obj.Field(prop.Name)?.Type == "int" ? (object)(long)prop.Value.GetDouble() : prop.Value.GetDouble(),
                    JsonValueKind.True => true, JsonValueKind.False => false, _ => null
                };
                if (v is string s && s.StartsWith('#') && keys.TryGetValue(s[1..], out var id)) v = id;
                if (v is string rel && Regex.IsMatch(rel, @"^[+-]\d+d$"))   // "-30d": a date relative to today
                    v = RelativeDate(rec.Obj.Field(prop.Name), int.Parse(rel[..^1]), now);
                if (prop.Name == "_password") { st.Passwords[rec.Id] = (string)v; continue; }
                rec[prop.Name] = v;
            }
            st.FillDefaults(rec, rec.GetValueOrDefault("CreatedById") as string ?? firstUser, now, true);
            st.Add(rec);
        }
        st.Org = st.All.FirstOrDefault(r => r.Obj.Name == "Organization");
        foreach (var rec in st.All) st.Compute(rec);
        return st;
    }

    static object RelativeDate(FieldDef f, int days, DateTime now)
    {
        var t = now.Date.AddDays(days);
        return f?.Type == "date" ? t.ToString("yyyy-MM-dd") : Text(t.AddHours(now.Hour));
    }

    static ObjectDef ParseObject(string name, JsonElement e)
    {
        string S(string p) => e.TryGetProperty(p, out var v) ? v.GetString() : null;
        var flags = S("flags") ?? "cud";
        var o = new ObjectDef
        {
            Name = name, KeyPrefix = S("prefix"), Label = S("label") ?? SplitWords(name),
            Createable = flags.Contains('c'), Updateable = flags.Contains('u'), Deletable = flags.Contains('d'),
            Mergeable = flags.Contains('m'), Owned = flags.Contains('o'), Custom = name.EndsWith("__c")
        };
        o.LabelPlural = S("plural") ?? o.Label + "s";
        void AddF(FieldDef f) { o.Fields.Add(f); o.FieldMap[f.Name] = f; }
        AddF(ParseField("Id id idlookup ro |Record ID"));
        AddF(ParseField("IsDeleted boolean ro |Deleted"));
        if (o.Mergeable) AddF(ParseField($"MasterRecordId reference({name}) ro rel=MasterRecord"));
        if (o.Owned) AddF(ParseField($"OwnerId reference({(flags.Contains('q') ? "Group;User" : "User")}) dflt rel=Owner |Owner ID"));
        if (e.TryGetProperty("fields", out var fs))
            foreach (var f in fs.EnumerateArray()) AddF(ParseField(f.GetString()));
        foreach (var sys in new[] { "CreatedDate datetime ro dflt", "CreatedById reference(User) ro dflt rel=CreatedBy |Created By ID",
                     "LastModifiedDate datetime ro dflt", "LastModifiedById reference(User) ro dflt rel=LastModifiedBy |Last Modified By ID",
                     "SystemModstamp datetime ro dflt |System Modstamp" })
            AddF(ParseField(sys));
        return o;
    }

    /// <summary>One field from its seed line: "Name type(args) flag key=value ... |Label".</summary>
    static FieldDef ParseField(string spec)
    {
        string label = null;
        var bar = spec.IndexOf(" |", StringComparison.Ordinal);
        if (bar >= 0) { label = spec[(bar + 2)..].Trim(); spec = spec[..bar]; }
        var toks = Regex.Matches(spec, @"[^\s\[]+(\[[^\]]*\])?").Select(m => m.Value).ToList();
        var f = new FieldDef { Name = toks[0], Custom = toks[0].EndsWith("__c") };
        var m = Regex.Match(toks[1], @"^(\w+)(?:\(([^)]*)\))?(?:\[([^\]]*)\])?$");
        f.Type = m.Groups[1].Value.ToLowerInvariant();
        var args = m.Groups[2].Success ? m.Groups[2].Value.Split(';', ',') : Array.Empty<string>();
        if (m.Groups[3].Success) f.Picklist = m.Groups[3].Value.Split(';').Select(s => s.Trim()).ToList();
        switch (f.Type)
        {
            case "reference": f.RefTo = args; f.Length = 18; break;
            case "id": f.Length = 18; f.Createable = f.Updateable = false; f.Nillable = false; break;
            case "double" or "currency" or "percent":
                f.Precision = args.Length > 0 ? int.Parse(args[0]) : 18; f.Scale = args.Length > 1 ? int.Parse(args[1]) : 2; break;
            case "int": f.Digits = 9; break;
            case "boolean": f.Nillable = false; f.Defaulted = true; break;
            case "textarea": f.Length = args.Length > 0 ? int.Parse(args[0]) : 32000; break;
            case "date" or "datetime" or "base64": break;
            default: f.Length = args.Length > 0 ? int.Parse(args[0]) : f.Type is "email" or "phone" ? 80 : 255; break;
        }
        foreach (var t in toks.Skip(2))
        {
            var kv = t.Split('=', 2);
            switch (kv[0])
            {
                case "req": f.Nillable = false; break;
                case "ro": f.Createable = f.Updateable = false; break;
                case "ins": f.Updateable = false; break;
                case "ext": f.ExternalId = true; f.IdLookup = true; break;
                case "uniq": f.Unique = true; break;
                case "name": f.NameField = true; f.IdLookup = true; break;
                case "calc": f.Calculated = true; f.Createable = f.Updateable = false; break;
                case "auto": f.AutoNumber = true; f.Createable = f.Updateable = false; f.Nillable = false; f.Defaulted = true; break;
                case "dflt": f.Defaulted = true; break;
                case "idlookup": f.IdLookup = true; break;
                case "cascade": f.Cascade = true; break;
                case "rel": f.RelName = kv[1]; break;
                case "child": f.ChildRel = kv[1]; break;
                case "from": f.PicklistFrom = kv[1]; break;
                case "default": f.DefaultValue = kv[1]; f.Defaulted = true; break;
            }
        }
        if (f.Type == "reference" && f.RelName == null)
            f.RelName = f.Name.EndsWith("__c") ? f.Name[..^3] + "__r" : f.Name.EndsWith("Id") ? f.Name[..^2] : null;
        f.Label = label ?? (f.Type == "reference" && f.Name.EndsWith("Id") ? SplitWords(f.Name[..^2]) + " ID" : SplitWords(f.Name.Replace("__c", "")));
        return f;
    }

    static string SplitWords(string s) => Regex.Replace(s.Replace('_', ' '), "(?<=[a-z])(?=[A-Z])", " ");

    // ---------- records ----------
    void Add(Rec r)
    {
        All.Add(r); byId[r.Id[..15]] = r;
        if (!byObj.TryGetValue(r.Obj, out var list)) byObj[r.Obj] = list = new();
        list.Add(r);
    }

    /// <summary>Removes records for good (hard delete): no recycle bin, no undelete.</summary>
    public void Purge(Func<Rec, bool> which)
    {
        foreach (var r in All.Where(which).ToList()) { All.Remove(r); byId.Remove(r.Id[..15]); byObj[r.Obj].Remove(r); }
    }

    void FillDefaults(Rec r, string userId, DateTime now, bool seed)
    {
        userId ??= All.FirstOrDefault(x => x.Obj.Name == "User")?.Id ?? r.Id;
        foreach (var f in r.Obj.Fields)
        {
            if (r.ContainsKey(f.Name) && r[f.Name] != null) continue;
            object v = f.Name switch
            {
                "IsDeleted" => false, "CreatedDate" or "LastModifiedDate" or "SystemModstamp" => Text(now),
                "CreatedById" or "LastModifiedById" => userId, "OwnerId" => userId, _ => null
            };
            if (v == null && f.Type == "boolean") v = f.DefaultValue == "true";
            else if (v == null && f.DefaultValue != null) v = f.DefaultValue;
            else if (v == null && f.AutoNumber) v = (Rows(r.Obj, true).Count() + 1).ToString("00000000");
            else if (v == null && f.PicklistFrom != null && !seed && Objects.TryGetValue(f.PicklistFrom, out var src))
                v = Rows(src).FirstOrDefault(x => x.GetValueOrDefault("IsDefault") is true)?.Str("MasterLabel");
            else if (v == null && f.Type is "picklist" && !seed && !f.Nillable && f.Picklist.Count > 0) v = f.Picklist[0];
            if (v != null) r[f.Name] = v;
        }
    }

    /// <summary>Fields worked out from others: the compound Name of people.</summary>
    public void Compute(Rec r)
    {
        if (r.Obj.Field("BodyLength") != null && r.Obj.Field("Body")?.Type == "base64")
            r["BodyLength"] = r.Str("Body") is { } b ? (long)(b.Length * 3 / 4 - b.TakeLast(2).Count(ch => ch == '=')) : null;
        var name = r.Obj.Field("Name");
        if (name != null && name.Calculated && r.Obj.Field("LastName") != null)
            r["Name"] = string.Join(" ", new[] { r.Str("FirstName"), r.Str("LastName") }.Where(s => !string.IsNullOrEmpty(s)));
    }

    public Rec Create(ObjectDef o, Dictionary<string, object> values, string userId, bool truncate, List<string> nulls = null)
    {
        if (!o.Createable) throw new SfError("INVALID_TYPE_FOR_OPERATION", $"entity type {o.Name} does not support create");
        var r = new Rec(o);
        var bad = values.Keys.Where(k => o.Field(k) is { } f && !f.Createable && !k.Equals("Id", StringComparison.OrdinalIgnoreCase)).ToArray();
        if (bad.Length > 0) throw new SfError("INVALID_FIELD_FOR_INSERT_UPDATE", $"Unable to create/update fields: {string.Join(", ", bad)}. Please check the security settings of this field and verify that it is read/write for your profile or permission set.", bad);
        foreach (var (k, v) in values) if (!k.Equals("Id", StringComparison.OrdinalIgnoreCase)) Assign(r, o.Field(k), v, truncate);
        var now = DateTime.UtcNow;
        FillDefaults(r, userId, now, false);
        var missing = o.Fields.Where(f => !f.Nillable && f.Createable && !f.Defaulted && string.IsNullOrEmpty(r.Str(f.Name))).Select(f => f.Name).ToArray();
        if (missing.Length > 0) throw new SfError("REQUIRED_FIELD_MISSING", $"Required fields are missing: [{string.Join(", ", missing)}]", missing);
        CheckUnique(r);
        r["Id"] = NewId(o);
        Compute(r);
        Add(r);
        return r;
    }

    /// <summary>A new record made by the server itself (metadata deploys), outside the API's create rules.</summary>
    public Rec NewRecord(ObjectDef o, string userId)
    {
        var r = new Rec(o) { ["Id"] = NewId(o) };
        FillDefaults(r, userId, DateTime.UtcNow, true);
        Add(r);
        return r;
    }

    public void Update(Rec r, Dictionary<string, object> values, IEnumerable<string> fieldsToNull, string userId, bool truncate)
    {
        if (!r.Obj.Updateable) throw new SfError("INVALID_TYPE_FOR_OPERATION", $"entity type {r.Obj.Name} does not support update");
        if (r.Deleted) throw new SfError("ENTITY_IS_DELETED", "entity is deleted");
        if (r.GetValueOrDefault("IsConverted") is true && r.Obj.Name == "Lead") throw new SfError("CANNOT_UPDATE_CONVERTED_LEAD", "cannot reference converted lead");
        var nulls = (fieldsToNull ?? Enumerable.Empty<string>()).ToList();
        var bad = values.Keys.Concat(nulls).Where(k => !k.Equals("Id", StringComparison.OrdinalIgnoreCase) && FieldOf(k) is { } f && !f.Updateable).ToArray();
        FieldDef FieldOf(string k) => r.Obj.Field(k);
        if (bad.Length > 0) throw new SfError("INVALID_FIELD_FOR_INSERT_UPDATE", $"Unable to create/update fields: {string.Join(", ", bad)}. Please check the security settings of this field and verify that it is read/write for your profile or permission set.", bad);
        var notNillable = nulls.Where(k => FieldOf(k) is { Nillable: false }).ToArray();
        if (notNillable.Length > 0) throw new SfError("REQUIRED_FIELD_MISSING", $"Required fields are missing: [{string.Join(", ", notNillable)}]", notNillable);
        var copy = new Rec(r.Obj); foreach (var kv in r) copy[kv.Key] = kv.Value;
        foreach (var (k, v) in values) if (!k.Equals("Id", StringComparison.OrdinalIgnoreCase)) Assign(copy, FieldOf(k), v, truncate);
        foreach (var k in nulls) if (FieldOf(k) is { } f) copy[f.Name] = null;
        var emptied = r.Obj.Fields.Where(f => !f.Nillable && f.Updateable && values.ContainsKey(f.Name) && string.IsNullOrEmpty(copy.Str(f.Name))).Select(f => f.Name).ToArray();
        if (emptied.Length > 0) throw new SfError("REQUIRED_FIELD_MISSING", $"Required fields are missing: [{string.Join(", ", emptied)}]", emptied);
        CheckUnique(copy);
        foreach (var kv in copy) r[kv.Key] = kv.Value;
        var now = Text(DateTime.UtcNow);
        r["LastModifiedDate"] = now; r["SystemModstamp"] = now; r["LastModifiedById"] = userId ?? r.Str("LastModifiedById");
        Compute(r);
    }

    void CheckUnique(Rec r)
    {
        foreach (var f in r.Obj.Fields.Where(f => f.Unique))
        {
            var v = r.Str(f.Name);
            if (string.IsNullOrEmpty(v)) continue;
            var other = Rows(r.Obj).FirstOrDefault(x => x != r && x.Id != r.Id && string.Equals(x.Str(f.Name), v, StringComparison.OrdinalIgnoreCase));
            if (other != null) throw new SfError("DUPLICATE_VALUE", $"duplicate value found: {f.Name} duplicates value on record with id: {other.Id}", f.Name);
        }
    }

    /// <summary>Checks and converts one incoming text value to the field's type, then stores it.</summary>
    public void Assign(Rec r, FieldDef f, object value, bool truncate)
    {
        if (f == null) return;
        // A related record given by external id is refused here with INVALID_FIELD. Salesforce
        // resolves such a value to the Id of the matching record.
        if (value is Rec) throw new SfError("INVALID_FIELD", $"Foreign key external id is not supported on {f.Name}", f.Name);
        var s = Text(value);
        if (string.IsNullOrEmpty(s)) { r[f.Name] = null; return; }
        object v = s;
        var inv = CultureInfo.InvariantCulture;
        switch (f.Type)
        {
            case "boolean":
                if (!bool.TryParse(s, out var b) && s != "1" && s != "0")
                    throw new SfError("INVALID_TYPE_ON_FIELD_IN_RECORD", $"{f.Label}: value not of required type: {s}", f.Name);
                v = b || s == "1"; break;
            case "double" or "currency" or "percent" or "int":
                if (!double.TryParse(s, NumberStyles.Float, inv, out var d))
                    throw new SfError("INVALID_TYPE_ON_FIELD_IN_RECORD", $"{f.Label}: value not of required type: {s}", f.Name);
                v = f.Type == "int" ? (object)(long)Math.Round(d) : d; break;
            case "date":
                if (!TryDate(s, out var dt)) throw new SfError("INVALID_TYPE_ON_FIELD_IN_RECORD", $"{f.Label}: value not of required type: {s}", f.Name);
                v = dt.ToString("yyyy-MM-dd"); break;
            case "datetime":
                if (!TryDate(s, out var dtt)) throw new SfError("INVALID_TYPE_ON_FIELD_IN_RECORD", $"{f.Label}: value not of required type: {s}", f.Name);
                v = Text(dtt); break;
            case "reference":
                var target = Get(s);
                if (!IsIdShape(s)) throw new SfError("MALFORMED_ID", $"{f.Label}: id value of incorrect type: {s}", f.Name);
                if (target == null || target.Deleted || !f.RefTo.Contains(target.Obj.Name, StringComparer.OrdinalIgnoreCase))
                    throw new SfError("FIELD_INTEGRITY_EXCEPTION", $"{f.Label}: id value of incorrect type: {s}", f.Name);
                v = target.Id; break;
            case "base64":
                try { Convert.FromBase64String(s); }
                catch (FormatException) { throw new SfError("INVALID_TYPE_ON_FIELD_IN_RECORD", $"{f.Label}: value not of required type: base64", f.Name); }
                break;
            case "email":
                if (!Regex.IsMatch(s, @"^[^@\s]+@[^@\s]+\.[^@\s]+$")) throw new SfError("INVALID_EMAIL_ADDRESS", $"{f.Label}: invalid email address: {s}", f.Name);
                break;
            case "picklist":
                // Lead Status is the only picklist checked here, against the MasterLabel of live
                // LeadStatus rows. Any other picklist takes any text, whereas Salesforce rejects a
                // value that is not in a restricted picklist's list.
                if (f.Name == "Status" && r.Obj.Name == "Lead" && !Rows(Objects["LeadStatus"]).Any(x => x.Str("MasterLabel").Equals(s, StringComparison.OrdinalIgnoreCase)))
                    throw new SfError("INVALID_OR_NULL_FOR_RESTRICTED_PICKLIST", $"{f.Label}: bad value for restricted picklist field: {s}", f.Name);
                break;
        }
        if (v is string str && f.Length > 0 && str.Length > f.Length && f.IsText)
        {
            if (!truncate) throw new SfError("STRING_TOO_LONG", $"{f.Label}: data value too large: {str[..Math.Min(40, str.Length)]}... (max length={f.Length})", f.Name);
            v = str[..f.Length];
        }
        r[f.Name] = v;
    }

    public static bool TryDate(string s, out DateTime t) =>
        DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal, out t);

    /// <summary>Moves a record to the recycle bin, with the records that cascade from it.</summary>
    public void Delete(Rec r)
    {
        if (!r.Obj.Deletable) throw new SfError("INVALID_TYPE_FOR_OPERATION", $"entity type {r.Obj.Name} does not support delete");
        if (r.Deleted) throw new SfError("ENTITY_IS_DELETED", "entity is deleted");
        var batch = ++deleteBatch;
        void Del(Rec x)
        {
            x["IsDeleted"] = true; x["_delBatch"] = batch; x["SystemModstamp"] = Text(DateTime.UtcNow);
            foreach (var (child, field, _, cascade) in x.Obj.ChildRels.Where(c => c.Cascade))
                foreach (var c in Rows(Objects[child]).Where(c => SameId(c.Str(field), x.Id)).ToList()) Del(c);
        }
        Del(r);
    }

    public void Undelete(Rec r)
    {
        if (!r.Deleted)
            throw new SfError("UNDELETE_FAILED", "Entity is not in the recycle bin");
        // Records deleted with no batch (merge losers, deleted metadata) come back one by one.
        var batch = r.GetValueOrDefault("_delBatch");
        if (batch != null)
            foreach (var x in All.Where(x => x.Deleted && Equals(x.GetValueOrDefault("_delBatch"), batch)).ToList())
            { x["IsDeleted"] = false; x.Remove("_delBatch"); }
        r["IsDeleted"] = false;
    }

    /// <summary>Points every live reference to `from` at `to`; gives back the ids of the records changed.</summary>
    public List<string> Reparent(string from, string to, string exceptObject = null)
    {
        var changed = new List<string>();
        foreach (var rec in All.Where(x => !x.Deleted))
            foreach (var f in rec.Obj.Fields.Where(f => f.Type == "reference" && !f.Name.EndsWith("ById") && f.Name != "MasterRecordId" && !f.Name.StartsWith("Converted")))
                if (SameId(rec.Str(f.Name), from) && rec.Obj.Name != exceptObject)
                {
                    rec[f.Name] = to; rec["SystemModstamp"] = Text(DateTime.UtcNow);
                    if (!changed.Contains(rec.Id)) changed.Add(rec.Id);
                }
        return changed;
    }

    public Rec FindBy(ObjectDef o, string field, string value) =>
        Rows(o).FirstOrDefault(r => field.Equals("Id", StringComparison.OrdinalIgnoreCase) ? SameId(r.Id, value)
            : string.Equals(r.Str(field), value, StringComparison.OrdinalIgnoreCase));
}

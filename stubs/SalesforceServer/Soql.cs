// Stands in for Salesforce's SOQL engine: parses a query and evaluates it over the records in the
// store (relationship paths, WHERE, semi-joins, child subqueries, aggregates, ORDER BY, LIMIT/OFFSET).
using System.Globalization;
using System.Text;
using System.Text.RegularExpressions;

namespace SalesforceServer;

/// <summary>One record of a result: its type, Id and fields in select order. A field's value is text,
/// null, another OutRec (a parent) or a List of OutRec (a child subquery).</summary>
public sealed class OutRec
{
    public string Type, Id, RecId;   // Id: as selected (else null); RecId: the record's id always
    public List<(string Name, object Value, string XsiType)> Fields = new();
}

public sealed class Query
{
    public List<Item> Select = new();
    public string From; public ObjectDef Obj;
    public Cond Where, Having;
    public List<Item> GroupBy = new();
    public List<(Item Key, bool Desc, bool NullsLast)> OrderBy = new();
    public int? Limit, Offset;
    public bool CountOnly => Select.Count == 1 && Select[0].Agg == "COUNT" && Select[0].Path == null && Select[0].Sub == null;
    public bool IsAggregate => GroupBy.Count > 0 || Select.Any(i => i.Agg != null) && !CountOnly;
}

public sealed class Item
{
    public string[] Path; public string Agg, Alias; public Query Sub;
    public string Text => Agg != null ? $"{Agg}({(Path == null ? "" : string.Join('.', Path))})" : string.Join('.', Path);
}

public abstract class Cond { }
sealed class AndCond : Cond { public List<Cond> Parts = new(); }
sealed class OrCond : Cond { public List<Cond> Parts = new(); }
sealed class NotCond : Cond { public Cond Inner; }
sealed class CmpCond : Cond { public Item Left; public string Op; public List<Lit> Values = new(); public Query Sub; public HashSet<string> SubKeys; }

public sealed class Lit
{
    public string Kind; // str, num, bool, null, date
    public string S; public double N; public bool B; public DateTime From, To;
}

public sealed class Soql
{
    readonly Store st;
    List<(string T, string V, int Pos)> toks; int p; string text;
    public Soql(Store store) { st = store; }

    static SfError Malformed(string msg) => new("MALFORMED_QUERY", msg);

    // ---------- lexer ----------
    static readonly Regex Lexer = new(
        @"\s*(?:(?<str>'(?:\\.|[^'\\])*')|(?<dt>\d{4}-\d{2}-\d{2}(?:T\d{2}:\d{2}:\d{2}(?:\.\d+)?(?:Z|[+-]\d{2}:?\d{2}))?)(?![\w-])|(?<num>-?\d+(?:\.\d+)?)|(?<id>[A-Za-z_][\w.]*(?::\d+)?)|(?<op><=|>=|!=|<>|[=<>(),]))",
        RegexOptions.Compiled);

    void Lex(string q)
    {
        text = q; toks = new(); p = 0;
        int i = 0;
        while (i < q.Length)
        {
            if (char.IsWhiteSpace(q[i])) { i++; continue; }
            var m = Lexer.Match(q, i);
            if (!m.Success || m.Index != i || m.Length == 0)
                throw Malformed($"unexpected token: '{q[i..Math.Min(q.Length, i + 10)].Split(' ')[0]}'");
            foreach (var g in new[] { "str", "dt", "num", "id", "op" })
                if (m.Groups[g].Success)
                {
                    var v = m.Groups[g].Value;
                    if (g == "str") v = Unescape(v[1..^1]);
                    toks.Add((g, v, m.Groups[g].Index));
                    break;
                }
            i = m.Index + m.Length;
        }
        toks.Add(("eof", "", q.Length));
    }

    static string Unescape(string s)
    {
        var sb = new StringBuilder();
        for (int i = 0; i < s.Length; i++)
        {
            if (s[i] != '\\' || i + 1 >= s.Length) { sb.Append(s[i]); continue; }
            var c = s[++i];
            sb.Append(c switch { 'n' => "\n", 't' => "\t", 'r' => "\r", 'b' => "\b", 'f' => "\f", '%' => "\\%", '_' => "\\_", _ => c.ToString() });
        }
        return sb.ToString();
    }

    (string T, string V, int Pos) Peek => toks[p];
    bool IsKw(string kw, int ahead = 0) => toks[p + ahead].T == "id" && toks[p + ahead].V.Equals(kw, StringComparison.OrdinalIgnoreCase);
    bool TakeKw(string kw) { if (!IsKw(kw)) return false; p++; return true; }
    void ExpectKw(string kw) { if (!TakeKw(kw)) throw Unexpected(); }
    bool TakeOp(string op) { if (Peek.T == "op" && Peek.V == op) { p++; return true; } return false; }
    void ExpectOp(string op) { if (!TakeOp(op)) throw Unexpected(); }
    SfError Unexpected() => Malformed(Peek.T == "eof" ? "unexpected token: <EOF>" : $"\n{text}\n{new string(' ', Math.Max(0, Peek.Pos))}^\nERROR at Row:1:Column:{Peek.Pos + 1}\nunexpected token: '{Peek.V}'");

    static readonly string[] Aggs = { "COUNT", "COUNT_DISTINCT", "SUM", "AVG", "MIN", "MAX" };
    static readonly string[] Clauses = { "FROM", "WHERE", "GROUP", "HAVING", "ORDER", "LIMIT", "OFFSET", "WITH", "FOR", "USING", "UPDATE" };

    // ---------- parser ----------
    public Query Parse(string q)
    {
        Lex(q);
        var query = ParseQuery(null);
        if (Peek.T != "eof") throw Unexpected();
        return query;
    }

    Query ParseQuery(ObjectDef parent)
    {
        var q = new Query();
        ExpectKw("SELECT");
        do q.Select.Add(ParseSelectItem()); while (TakeOp(","));
        ExpectKw("FROM");
        if (Peek.T != "id") throw Unexpected();
        q.From = toks[p++].V;
        if (Peek.T == "id" && !Clauses.Any(c => IsKw(c))) p++; // alias
        if (parent != null)
        {
            var rel = parent.ChildRels.FirstOrDefault(c => c.Rel != null && c.Rel.Equals(q.From, StringComparison.OrdinalIgnoreCase));
            if (rel.Child == null) throw new SfError("INVALID_TYPE", $"Didn't understand relationship '{q.From}' in FROM part of query call. If you are attempting to use a custom relationship, be sure to append the '__r' after the custom relationship name.");
            q.Obj = st.Objects[rel.Child]; q.From = rel.Rel;
        }
        else q.Obj = st.Obj(q.From);
        // The scope named after USING SCOPE is skipped and filters no rows in this stub, unlike
        // Salesforce, where a scope such as Mine limits the rows to records the running user owns.
        if (TakeKw("USING")) { ExpectKw("SCOPE"); p++; }
        if (TakeKw("WHERE")) q.Where = ParseOr(q.Obj);
        // A WITH clause such as WITH SECURITY_ENFORCED is skipped token by token, so this stub
        // makes no field- or object-level access check, unlike Salesforce, which fails the query
        // when a selected field or object is not readable by the user.
        if (TakeKw("WITH")) { while (Peek.T == "id" && !Clauses.Any(c => IsKw(c)) || Peek.T == "op" && Peek.V == "=") p++; }
        if (TakeKw("GROUP")) { ExpectKw("BY"); do q.GroupBy.Add(ParsePathItem(q.Obj)); while (TakeOp(",")); }
        if (TakeKw("HAVING")) q.Having = ParseOr(q.Obj);
        if (TakeKw("ORDER"))
        {
            ExpectKw("BY");
            do
            {
                var key = ParseOperand(q.Obj);
                bool desc = false;
                if (TakeKw("DESC")) desc = true; else TakeKw("ASC");
                bool nullsLast = desc;
                if (TakeKw("NULLS")) { nullsLast = IsKw("LAST"); p++; }
                q.OrderBy.Add((key, desc, nullsLast));
            } while (TakeOp(","));
        }
        if (TakeKw("LIMIT")) q.Limit = (int)ParseNumber();
        // This stub sets no upper bound on OFFSET, unlike Salesforce, which rejects an OFFSET
        // greater than 2,000.
        if (TakeKw("OFFSET")) q.Offset = (int)ParseNumber();
        // FOR VIEW, FOR REFERENCE and FOR UPDATE are read and ignored in this stub, so no record
        // is locked, unlike Salesforce, where FOR UPDATE locks the returned records for the rest
        // of the transaction.
        if (TakeKw("FOR")) { p++; if (TakeOp(",")) p++; }
        if (TakeKw("UPDATE")) p++;
        foreach (var it in q.Select.Where(i => i.Sub == null)) Bind(q.Obj, it);
        return q;
    }

    double ParseNumber()
    {
        if (Peek.T != "num") throw Unexpected();
        return double.Parse(toks[p++].V, CultureInfo.InvariantCulture);
    }

    Item ParseSelectItem()
    {
        if (TakeOp("("))
        {
            // child subquery: its FROM names a child relationship of the outer object, bound later
            int start = p, depth = 1;
            while (depth > 0) { if (Peek.T == "eof") throw Unexpected(); if (TakeOp("(")) depth++; else if (TakeOp(")")) depth--; else p++; }
            return new Item { Sub = new Query { From = "\0" + start } };
        }
        var it = ParseOperand(null);
        if (Peek.T == "id" && !Clauses.Any(c => IsKw(c))) it.Alias = toks[p++].V;
        return it;
    }

    Item ParsePathItem(ObjectDef obj)
    {
        if (Peek.T != "id") throw Unexpected();
        var it = new Item { Path = toks[p++].V.Split('.') };
        if (obj != null) Bind(obj, it);
        return it;
    }

    /// <summary>A field path, an aggregate such as COUNT(Id), or a function such as toLabel(Status).</summary>
    Item ParseOperand(ObjectDef obj)
    {
        if (Peek.T != "id") throw Unexpected();
        if (toks[p + 1].T == "op" && toks[p + 1].V == "(")
        {
            var fn = toks[p].V.ToUpperInvariant(); p += 2;
            Item it;
            if (TakeOp(")")) it = new Item { Agg = fn };
            else { it = ParsePathItem(obj); ExpectOp(")"); if (Aggs.Contains(fn)) it.Agg = fn; }
            if (it.Agg == null && !Aggs.Contains(fn) && it.Path == null) throw Unexpected();
            return it;
        }
        return ParsePathItem(obj);
    }

    /// <summary>Checks that a path names real fields and relationships, and rewrites it in the schema's spelling.</summary>
    void Bind(ObjectDef obj, Item it)
    {
        if (it.Path == null) return;
        var path = it.Path;
        if (path.Length > 1 && path[0].Equals(obj.Name, StringComparison.OrdinalIgnoreCase)) path = it.Path = path[1..];
        var objs = new List<ObjectDef> { obj };
        for (int i = 0; i < path.Length; i++)
        {
            if (i == path.Length - 1)
            {
                var f = objs.Select(o => o.Field(path[i])).FirstOrDefault(f => f != null);
                if (f == null) throw new SfError("INVALID_FIELD", $"No such column '{path[i]}' on entity '{objs[0].Name}'. If you are attempting to use a custom field, be sure to append the '__c' after the custom field name. Please reference your WSDL or the describe call for the appropriate names.");
                path[i] = f.Name;
            }
            else
            {
                var f = objs.Select(o => o.RelField(path[i])).FirstOrDefault(f => f != null);
                if (f == null) throw new SfError("INVALID_FIELD", $"Didn't understand relationship '{path[i]}' in field path. If you are attempting to use a custom relationship, be sure to append the '__r' after the custom relationship name. Please reference your WSDL or the describe call for the appropriate names.");
                path[i] = f.RelName;
                objs = f.RefTo.Where(st.Objects.ContainsKey).Select(n => st.Objects[n]).ToList();
            }
        }
    }

    Cond ParseOr(ObjectDef obj)
    {
        var first = ParseAnd(obj);
        if (!IsKw("OR")) return first;
        var or = new OrCond { Parts = { first } };
        while (TakeKw("OR")) or.Parts.Add(ParseAnd(obj));
        return or;
    }

    Cond ParseAnd(ObjectDef obj)
    {
        var first = ParseNot(obj);
        if (!IsKw("AND")) return first;
        var and = new AndCond { Parts = { first } };
        while (TakeKw("AND")) and.Parts.Add(ParseNot(obj));
        return and;
    }

    Cond ParseNot(ObjectDef obj)
    {
        if (TakeKw("NOT")) return new NotCond { Inner = ParseNot(obj) };
        if (TakeOp("(")) { var c = ParseOr(obj); ExpectOp(")"); return c; }
        var cmp = new CmpCond { Left = ParseOperand(obj) };
        if (Peek.T == "op" && Peek.V is "=" or "!=" or "<>" or "<" or ">" or "<=" or ">=") { cmp.Op = toks[p++].V == "<>" ? "!=" : toks[p - 1].V; cmp.Values.Add(ParseLit()); return cmp; }
        bool not = TakeKw("NOT");
        if (TakeKw("LIKE")) { cmp.Op = "LIKE"; cmp.Values.Add(ParseLit()); return not ? new NotCond { Inner = cmp } : cmp; }
        if (TakeKw("IN")) cmp.Op = not ? "NOT IN" : "IN";
        else if (TakeKw("INCLUDES")) cmp.Op = "INCLUDES";
        else if (TakeKw("EXCLUDES")) cmp.Op = "EXCLUDES";
        else throw Unexpected();
        ExpectOp("(");
        if (IsKw("SELECT")) { cmp.Sub = ParseQuery(null); if (cmp.Sub.Select.Count != 1) throw Malformed("semi join sub-selects can only select one field"); }
        else do cmp.Values.Add(ParseLit()); while (TakeOp(","));
        ExpectOp(")");
        return cmp;
    }

    Lit ParseLit()
    {
        var t = toks[p++];
        switch (t.T)
        {
            case "str": return new Lit { Kind = "str", S = t.V };
            case "num": return new Lit { Kind = "num", N = double.Parse(t.V, CultureInfo.InvariantCulture), S = t.V };
            case "dt":
                Store.TryDate(t.V, out var d);
                return t.V.Length == 10 ? new Lit { Kind = "date", From = d, To = d.AddDays(1), S = t.V } : new Lit { Kind = "date", From = d, To = d.AddTicks(1), S = t.V };
            case "id":
                var v = t.V.ToUpperInvariant();
                if (v == "NULL") return new Lit { Kind = "null" };
                if (v is "TRUE" or "FALSE") return new Lit { Kind = "bool", B = v == "TRUE", S = v.ToLowerInvariant() };
                var (from, to) = DateLiteral(v) ?? throw Malformed($"unexpected token: '{t.V}'");
                return new Lit { Kind = "date", From = from, To = to, S = t.V };
        }
        p--; throw Unexpected();
    }

    /// <summary>The [from, to) span in UTC that a relative date literal such as LAST_N_DAYS:30 stands for.</summary>
    static (DateTime, DateTime)? DateLiteral(string lit)
    {
        var today = DateTime.UtcNow.Date;
        var parts = lit.Split(':');
        int n = parts.Length > 1 ? int.Parse(parts[1]) : 0;
        var week = today.AddDays(-(int)today.DayOfWeek);
        var month = new DateTime(today.Year, today.Month, 1, 0, 0, 0, DateTimeKind.Utc);
        var quarter = new DateTime(today.Year, (today.Month - 1) / 3 * 3 + 1, 1, 0, 0, 0, DateTimeKind.Utc);
        var year = new DateTime(today.Year, 1, 1, 0, 0, 0, DateTimeKind.Utc);
        // Fiscal literals are handled here as their calendar forms, with the _FISCAL part removed,
        // unlike Salesforce, which takes fiscal quarters and years from the org's fiscal year
        // settings.
        return parts[0].Replace("_FISCAL", "") switch
        {
            "YESTERDAY" => (today.AddDays(-1), today), "TODAY" => (today, today.AddDays(1)), "TOMORROW" => (today.AddDays(1), today.AddDays(2)),
            "LAST_WEEK" => (week.AddDays(-7), week), "THIS_WEEK" => (week, week.AddDays(7)), "NEXT_WEEK" => (week.AddDays(7), week.AddDays(14)),
            "LAST_MONTH" => (month.AddMonths(-1), month), "THIS_MONTH" => (month, month.AddMonths(1)), "NEXT_MONTH" => (month.AddMonths(1), month.AddMonths(2)),
            "LAST_90_DAYS" => (today.AddDays(-90), today.AddDays(1)), "NEXT_90_DAYS" => (today.AddDays(1), today.AddDays(91)),
            "LAST_N_DAYS" => (today.AddDays(-n), today.AddDays(1)), "NEXT_N_DAYS" => (today.AddDays(1), today.AddDays(n + 1)),
            "N_DAYS_AGO" => (today.AddDays(-n), today.AddDays(-n + 1)),
            "LAST_N_WEEKS" => (week.AddDays(-7 * n), week), "NEXT_N_WEEKS" => (week.AddDays(7), week.AddDays(7 * n + 7)),
            "LAST_N_MONTHS" => (month.AddMonths(-n), month), "NEXT_N_MONTHS" => (month.AddMonths(1), month.AddMonths(n + 1)),
            "THIS_QUARTER" => (quarter, quarter.AddMonths(3)), "LAST_QUARTER" => (quarter.AddMonths(-3), quarter), "NEXT_QUARTER" => (quarter.AddMonths(3), quarter.AddMonths(6)),
            "LAST_N_QUARTERS" => (quarter.AddMonths(-3 * n), quarter), "NEXT_N_QUARTERS" => (quarter.AddMonths(3), quarter.AddMonths(3 * n + 3)),
            "THIS_YEAR" => (year, year.AddYears(1)), "LAST_YEAR" => (year.AddYears(-1), year), "NEXT_YEAR" => (year.AddYears(1), year.AddYears(2)),
            "LAST_N_YEARS" => (year.AddYears(-n), year), "NEXT_N_YEARS" => (year.AddYears(1), year.AddYears(n + 1)),
            _ => null
        };
    }

    // ---------- evaluation ----------
    /// <summary>Runs a query; gives the records of the result and, for COUNT(), the count.</summary>
    public (List<OutRec> Rows, int Size) Run(string soql, bool all)
    {
        var q = Parse(soql);
        ResolveSubs(q, soql);
        return Execute(q, all, null);
    }

    // Child subqueries were skipped while parsing the outer query; parse them now against its object.
    void ResolveSubs(Query q, string soql)
    {
        foreach (var it in q.Select.Where(i => i.Sub != null))
        {
            var start = int.Parse(it.Sub.From[1..]);
            var save = (toks, p, text);
            p = start;
            it.Sub = ParseQuery(q.Obj);
            (toks, p, text) = save;
        }
    }

    (List<OutRec>, int) Execute(Query q, bool all, Func<Rec, bool> scope)
    {
        var rows = st.Rows(q.Obj, all).Where(r => (scope == null || scope(r)) && (q.Where == null || Test(q.Where, r))).ToList();
        if (q.CountOnly)
        {
            var n = rows.Count - (q.Offset ?? 0);
            return (new List<OutRec>(), Math.Max(0, Math.Min(n, q.Limit ?? int.MaxValue)));
        }
        if (q.IsAggregate) return Aggregate(q, rows);
        if (q.OrderBy.Count > 0) rows = Sort(rows, q.OrderBy.Select(o => ((Func<Rec, (object, FieldDef)>)(r => Resolve(r, o.Key.Path)), o.Desc, o.NullsLast)).ToList());
        IEnumerable<Rec> page = rows.Skip(q.Offset ?? 0);
        if (q.Limit != null) page = page.Take(q.Limit.Value);
        var result = page.Select(r => Project(q, r, all)).ToList();
        return (result, result.Count);
    }

    OutRec Project(Query q, Rec r, bool all)
    {
        var o = new OutRec { Type = r.Obj.Name, RecId = r.Id };
        foreach (var it in q.Select)
        {
            if (it.Sub != null)
            {
                var rel = r.Obj.ChildRels.First(c => c.Rel == it.Sub.From);
                var (kids, _) = Execute(it.Sub, all, c => Store.SameId(c.Str(rel.Field), r.Id));
                o.Fields.Add((rel.Rel, kids.Count > 0 ? kids : null, null));
                continue;
            }
            PutPath(o, r, it.Path, 0);
        }
        return o;
    }

    void PutPath(OutRec o, Rec r, string[] path, int i)
    {
        if (i == path.Length - 1)
        {
            if (!o.Fields.Any(f => f.Name == path[i])) o.Fields.Add((path[i], r == null ? null : Value(r, path[i]), r?.Obj.Field(path[i])?.SoapType));
            if (path[i] == "Id") o.Id = r?.Id;
            return;
        }
        var idx = o.Fields.FindIndex(f => f.Name == path[i]);
        if (idx < 0)
        {
            var relField = r?.Obj.RelField(path[i]);
            var parent = relField == null ? null : st.Get(r.Str(relField.Name));
            o.Fields.Add((path[i], parent == null ? null : new OutRec { Type = parent.Obj.Name, RecId = parent.Id }, null));
            idx = o.Fields.Count - 1;
        }
        if (o.Fields[idx].Value is OutRec child)
        {
            var relField = r.Obj.RelField(path[i]);
            PutPath(child, st.Get(r.Str(relField.Name)), path, i + 1);
        }
    }

    static string Value(Rec r, string field) => r.Obj.Field(field) == null ? null : r.Str(field);

    /// <summary>The value a path leads to from a record, with the field that holds it.</summary>
    public (object, FieldDef) Resolve(Rec r, string[] path)
    {
        for (int i = 0; i < path.Length - 1 && r != null; i++)
        {
            var rel = r.Obj.RelField(path[i]);
            r = rel == null ? null : st.Get(r.Str(rel.Name));
        }
        var f = r?.Obj.Field(path[^1]);
        return f == null ? (null, null) : (r.GetValueOrDefault(f.Name), f);
    }

    bool Test(Cond c, Rec r, Func<Item, (object, FieldDef)> resolve = null) => c switch
    {
        AndCond a => a.Parts.All(x => Test(x, r, resolve)),
        OrCond o => o.Parts.Any(x => Test(x, r, resolve)),
        NotCond n => !Test(n.Inner, r, resolve),
        CmpCond cmp => Compare(cmp, resolve != null ? resolve(cmp.Left) : Resolve(r, cmp.Left.Path)),
        _ => true
    };

    bool Compare(CmpCond c, (object Value, FieldDef Field) left)
    {
        var (v, f) = left;
        var s = Store.Text(v);
        switch (c.Op)
        {
            case "IN" or "NOT IN":
                // a semi-join's values are worked out once per query, as keys that match the way SameId does
                if (c.Sub != null) c.SubKeys ??= SubValues(c.Sub).Select(Key).ToHashSet();
                bool hit = c.Sub != null
                    ? s != null && c.SubKeys.Contains(Key(s))
                    : c.Values.Any(l => Cmp(v, f, "=", l));
                return c.Op == "IN" ? hit : !hit;
            case "INCLUDES" or "EXCLUDES":
                var have = (s ?? "").Split(';', StringSplitOptions.RemoveEmptyEntries | StringSplitOptions.TrimEntries);
                bool inc = c.Values.Any(l => (l.S ?? "").Split(';', StringSplitOptions.TrimEntries).All(part => have.Contains(part, StringComparer.OrdinalIgnoreCase)));
                return c.Op == "INCLUDES" ? inc : !inc;
            case "LIKE":
                return s != null && Like(s, c.Values[0].S ?? "");
            default:
                return Cmp(v, f, c.Op, c.Values[0]);
        }
    }

    static string Key(string s) => Store.IsIdShape(s) ? s[..15] : s.ToUpperInvariant();

    List<string> SubValues(Query sub)
    {
        var rows = st.Rows(sub.Obj).Where(r => sub.Where == null || Test(sub.Where, r));
        return rows.Select(r => Store.Text(Resolve(r, sub.Select[0].Path).Item1)).Where(x => x != null).ToList();
    }

    static bool Like(string s, string pattern)
    {
        var re = new StringBuilder("^");
        for (int i = 0; i < pattern.Length; i++)
        {
            var ch = pattern[i];
            if (ch == '\\' && i + 1 < pattern.Length) re.Append(Regex.Escape(pattern[++i].ToString()));
            else if (ch == '%') re.Append(".*");
            else if (ch == '_') re.Append('.');
            else re.Append(Regex.Escape(ch.ToString()));
        }
        return Regex.IsMatch(s, re.Append('$').ToString(), RegexOptions.IgnoreCase | RegexOptions.Singleline);
    }

    static string Plain(string s) => s?.Replace("\\%", "%").Replace("\\_", "_");

    static bool Cmp(object v, FieldDef f, string op, Lit lit)
    {
        var s = Store.Text(v);
        if (string.IsNullOrEmpty(s)) s = null;
        if (lit.Kind == "null" || lit.Kind == "str" && lit.S.Length == 0)
            return op == "=" ? s == null : op == "!=" && s != null;
        if (s == null) return op == "!=";
        int c;
        if (lit.Kind == "date" || f != null && f.IsDate && lit.Kind == "str")
        {
            if (!Store.TryDate(s, out var t)) return false;
            DateTime from = lit.From, to = lit.To;
            if (lit.Kind == "str") { if (!Store.TryDate(lit.S, out from)) return false; to = lit.S.Length == 10 ? from.AddDays(1) : from.AddTicks(1); }
            return op switch
            {
                "=" => t >= from && t < to, "!=" => t < from || t >= to, "<" => t < from,
                "<=" => t < to, ">" => t >= to, ">=" => t >= from, _ => false
            };
        }
        if (lit.Kind == "num" || f != null && f.IsNumber)
        {
            if (!double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out var d)) return false;
            var n = lit.Kind == "num" ? lit.N : double.TryParse(lit.S, NumberStyles.Float, CultureInfo.InvariantCulture, out var ln) ? ln : double.NaN;
            c = d.CompareTo(n);
        }
        else if (lit.Kind == "bool" || f?.Type == "boolean")
            c = (s == "true").CompareTo(lit.Kind == "bool" ? lit.B : Plain(lit.S).Equals("true", StringComparison.OrdinalIgnoreCase));
        else if (f != null && f.IsId && (op == "=" || op == "!="))
            c = Store.SameId(s, Plain(lit.S)) ? 0 : 1;
        else
            c = string.Compare(s.ToUpperInvariant(), Plain(lit.S).ToUpperInvariant(), StringComparison.Ordinal);
        return op switch { "=" => c == 0, "!=" => c != 0, "<" => c < 0, "<=" => c <= 0, ">" => c > 0, ">=" => c >= 0, _ => false };
    }

    static int CompareValues((object V, FieldDef F) a, (object V, FieldDef F) b)
    {
        string x = Store.Text(a.V), y = Store.Text(b.V);
        if (string.IsNullOrEmpty(x) || string.IsNullOrEmpty(y)) return string.IsNullOrEmpty(x).CompareTo(string.IsNullOrEmpty(y)) * -1;
        if (a.V is double dx && b.V is double dy) return dx.CompareTo(dy);
        if ((a.F?.IsNumber ?? false) && double.TryParse(x, NumberStyles.Float, CultureInfo.InvariantCulture, out var nx) && double.TryParse(y, NumberStyles.Float, CultureInfo.InvariantCulture, out var ny)) return nx.CompareTo(ny);
        return string.Compare(x.ToUpperInvariant(), y.ToUpperInvariant(), StringComparison.Ordinal);
    }

    static List<T> Sort<T>(List<T> rows, List<(Func<T, (object, FieldDef)> Key, bool Desc, bool NullsLast)> keys)
    {
        var list = rows.ToList();
        list.Sort((a, b) =>
        {
            foreach (var (key, desc, nullsLast) in keys)
            {
                var ka = key(a); var kb = key(b);
                bool na = string.IsNullOrEmpty(Store.Text(ka.Item1)), nb = string.IsNullOrEmpty(Store.Text(kb.Item1));
                if (na != nb) return na == nullsLast ? 1 : -1;
                var c = CompareValues(ka, kb);
                if (c != 0) return desc ? -c : c;
            }
            return 0;
        });
        return list;
    }

    // ---------- aggregates ----------
    (List<OutRec>, int) Aggregate(Query q, List<Rec> rows)
    {
        var groups = q.GroupBy.Count == 0
            ? new List<List<Rec>> { rows }
            : rows.GroupBy(r => string.Join("\u0001", q.GroupBy.Select(g => (Store.Text(Resolve(r, g.Path).Item1) ?? "").ToUpperInvariant())))
                  .Select(g => g.ToList()).ToList();
        (object, FieldDef) Eval(List<Rec> g, Item it)
        {
            // In this stub, a plain field in an aggregate query with no GROUP BY takes the first
            // row's value, unlike Salesforce, which rejects the query because the field is neither
            // grouped nor aggregated.
            if (it.Agg == null) return g.Count == 0 ? (null, null) : Resolve(g[0], it.Path);
            var vals = it.Path == null ? g.Select(_ => (object)"x").ToList() : g.Select(r => Resolve(r, it.Path).Item1).Where(v => !string.IsNullOrEmpty(Store.Text(v))).ToList();
            var f = it.Path == null ? null : Resolve(g.FirstOrDefault() ?? new Rec(q.Obj), it.Path).Item2 ?? q.Obj.Field(it.Path[^1]);
            double Num(object v) => v is double d ? d : double.TryParse(Store.Text(v), NumberStyles.Float, CultureInfo.InvariantCulture, out var x) ? x : 0;
            return it.Agg switch
            {
                "COUNT" => ((double)vals.Count, null),
                "COUNT_DISTINCT" => ((double)vals.Select(v => Store.Text(v).ToUpperInvariant()).Distinct().Count(), null),
                "SUM" => (vals.Count == 0 ? null : vals.Sum(Num), f),
                "AVG" => (vals.Count == 0 ? null : vals.Average(Num), f),
                "MIN" => (vals.Count == 0 ? null : vals.Select(v => (v, f)).OrderBy(x => x, Comparer<(object, FieldDef)>.Create(CompareValues)).First().v, f),
                "MAX" => (vals.Count == 0 ? null : vals.Select(v => (v, f)).OrderBy(x => x, Comparer<(object, FieldDef)>.Create(CompareValues)).Last().v, f),
                _ => (null, null)
            };
        }
        if (q.Having != null) groups = groups.Where(g => Test(q.Having, null, it => Eval(g, it))).ToList();
        if (q.OrderBy.Count > 0) groups = Sort(groups, q.OrderBy.Select(o => ((Func<List<Rec>, (object, FieldDef)>)(g => Eval(g, o.Key)), o.Desc, o.NullsLast)).ToList());
        IEnumerable<List<Rec>> page = groups.Skip(q.Offset ?? 0);
        if (q.Limit != null) page = page.Take(q.Limit.Value);
        var result = new List<OutRec>();
        foreach (var g in page)
        {
            var o = new OutRec { Type = "AggregateResult" };
            int expr = 0;
            foreach (var it in q.Select)
            {
                var (v, f) = Eval(g, it);
                var name = it.Alias ?? (it.Agg != null ? "expr" + expr++ : it.Path[^1]);
                string xsi = it.Agg is "COUNT" or "COUNT_DISTINCT" ? "xsd:int" : it.Agg is "SUM" or "AVG" ? "xsd:double" : f?.SoapType.Replace("tns:ID", "xsd:string") ?? "xsd:string";
                var text = it.Agg is "COUNT" or "COUNT_DISTINCT" ? ((double)v).ToString(CultureInfo.InvariantCulture) : Store.Text(v);
                o.Fields.Add((name, text, xsi));
            }
            result.Add(o);
        }
        return (result, result.Count);
    }
}

// Stands in for the SQL dialect of the VistaDB embedded database (T-SQL like): the callers' SQL
// stays as they wrote it and is rewritten here, just before SQLite runs it, where SQLite lacks a
// form: table variables, INSERT @t (...) (SELECT ...), TOP n, LEN/DATALENGTH/ISNULL/GETDATE,
// casts to varbinary, UPDATE t SET t.c = ... FROM t INNER JOIN u ON ...
using System;
using System.Collections.Generic;
using System.Text;
using System.Text.RegularExpressions;

namespace VistaDB
{
    internal static class SqlDialect
    {
        private const RegexOptions Opt = RegexOptions.IgnoreCase | RegexOptions.Singleline | RegexOptions.CultureInvariant;

        /// <summary>
        /// In this stub, regular expressions rewrite the SQL text instead of a parser reading it,
        /// as VistaDB's engine does. Only the forms handled below are changed, and any other syntax
        /// reaches SQLite exactly as written.
        /// </summary>
        public static string Translate(string sql)
        {
            if (string.IsNullOrEmpty(sql)) return sql;
            var literals = new List<string>();
            string s = HideLiterals(sql, literals);

            s = TableVariables(s);
            s = Regex.Replace(s, @"\bDATALENGTH\s*\(", "LENGTH(", Opt);
            s = Regex.Replace(s, @"\bLEN\s*\(", "LENGTH(", Opt);
            s = Regex.Replace(s, @"\bISNULL\s*\(", "IFNULL(", Opt);
            s = Regex.Replace(s, @"\bGETDATE\s*\(\s*\)", "CURRENT_TIMESTAMP", Opt);
            s = Regex.Replace(s, @"\bVARBINARY\s*(\(\s*(\d+|max)\s*\))?", "BLOB", Opt);

            var statements = new List<string>();
            foreach (var part in SplitStatements(s))
            {
                string st = Top(part);
                st = UpdateFrom(st);
                statements.Add(st);
            }
            s = string.Join(";", statements);
            return ShowLiterals(s, literals);
        }

        // String literals are set aside so that no rewrite touches their text.
        private static string HideLiterals(string sql, List<string> literals)
        {
            var sb = new StringBuilder();
            int i = 0;
            while (i < sql.Length)
            {
                if (sql[i] == '\'')
                {
                    int j = i + 1;
                    while (j < sql.Length)
                    {
                        if (sql[j] == '\'' && j + 1 < sql.Length && sql[j + 1] == '\'') { j += 2; continue; }
                        if (sql[j] == '\'') break;
                        j++;
                    }
                    literals.Add(sql.Substring(i, Math.Min(j + 1, sql.Length) - i));
                    sb.Append("\u0001").Append(literals.Count - 1).Append("\u0002");
                    i = j + 1;
                }
                else sb.Append(sql[i++]);
            }
            return sb.ToString();
        }

        private static string ShowLiterals(string s, List<string> literals)
        {
            return Regex.Replace(s, "\u0001(\\d+)\u0002", m => literals[int.Parse(m.Groups[1].Value)]);
        }

        private static IEnumerable<string> SplitStatements(string s)
        {
            int depth = 0, start = 0;
            for (int i = 0; i < s.Length; i++)
            {
                if (s[i] == '(') depth++;
                else if (s[i] == ')') depth--;
                else if (s[i] == ';' && depth == 0) { yield return s.Substring(start, i - start); start = i + 1; }
            }
            yield return s.Substring(start);
        }

        private static int Close(string s, int open)
        {
            int depth = 0;
            for (int i = open; i < s.Length; i++)
            {
                if (s[i] == '(') depth++;
                else if (s[i] == ')' && --depth == 0) return i;
            }
            return -1;
        }

        // DECLARE @t TABLE (...) becomes a temporary table tv_t, made anew each time.
        private static string TableVariables(string s)
        {
            var names = new List<string>();
            var declare = new Regex(@"\bDECLARE\s+@(\w+)\s+TABLE\s*\(", Opt);
            Match m;
            while ((m = declare.Match(s)).Success)
            {
                int open = m.Index + m.Length - 1, close = Close(s, open);
                if (close < 0) break;
                string name = m.Groups[1].Value;
                names.Add(name);
                string body = s.Substring(open, close - open + 1);
                int end = close + 1;
                while (end < s.Length && char.IsWhiteSpace(s[end])) end++;
                if (end < s.Length && s[end] == ';') end++;
                s = s.Substring(0, m.Index) + "DROP TABLE IF EXISTS temp.tv_" + name + "; CREATE TEMP TABLE tv_" + name + " " + body + "; " + s.Substring(end);
            }
            if (names.Count == 0) return s;

            // INSERT [INTO] @t [(cols)] (SELECT ...) loses the brackets round the SELECT.
            var insert = new Regex(@"\bINSERT\s+(?:INTO\s+)?@(\w+)\s*(\([^()]*\))?\s*(?=\(\s*SELECT\b|SELECT\b|VALUES\b)", Opt);
            int from = 0;
            while ((m = insert.Match(s, from)).Success)
            {
                string head = "INSERT INTO tv_" + m.Groups[1].Value + " " + m.Groups[2].Value + " ";
                int rest = m.Index + m.Length;
                string tail = s.Substring(rest);
                if (tail.StartsWith("("))
                {
                    int close = Close(s, rest);
                    if (close > 0) tail = s.Substring(rest + 1, close - rest - 1) + s.Substring(close + 1);
                }
                s = s.Substring(0, m.Index) + head + tail;
                from = m.Index + head.Length;
            }
            foreach (var name in names)
                s = Regex.Replace(s, @"@" + Regex.Escape(name) + @"\b", "tv_" + name, Opt);
            return s;
        }

        // SELECT [DISTINCT] TOP n ... becomes SELECT [DISTINCT] ... LIMIT n.
        private static string Top(string st)
        {
            var m = Regex.Match(st, @"^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s*\(?\s*(\d+)\s*\)?\s+", Opt);
            if (!m.Success) return st;
            return m.Groups[1].Value + st.Substring(m.Length).TrimEnd() + " LIMIT " + m.Groups[2].Value;
        }

        // UPDATE t SET t.c = v FROM t [INNER] JOIN u ON cond [WHERE w] becomes SQLite's
        // UPDATE t SET c = v FROM u WHERE cond [AND (w)].
        private static string UpdateFrom(string st)
        {
            var m = Regex.Match(st,
                @"^\s*UPDATE\s+(?<t>\[[^\]]+\]|\w+)\s+SET\s+(?<set>.+?)\s+FROM\s+(?<t2>\[[^\]]+\]|\w+)\s+(?:INNER\s+)?JOIN\s+(?<u>\[[^\]]+\]|\w+)\s+ON\s+(?<on>.+?)(?:\s+WHERE\s+(?<w>.+?))?\s*$", Opt);
            if (!m.Success) return st;
            string t = Bare(m.Groups["t"].Value);
            if (!string.Equals(t, Bare(m.Groups["t2"].Value), StringComparison.OrdinalIgnoreCase)) return st;
            string set = Regex.Replace(m.Groups["set"].Value, @"(^|,)\s*(\[" + Regex.Escape(t) + @"\]|" + Regex.Escape(t) + @")\s*\.\s*", "$1 ", Opt);
            string where = m.Groups["on"].Value;
            if (m.Groups["w"].Success) where = "(" + where + ") AND (" + m.Groups["w"].Value + ")";
            return "UPDATE " + m.Groups["t"].Value + " SET " + set.Trim() + " FROM " + m.Groups["u"].Value + " WHERE " + where;
        }

        private static string Bare(string name) { return name.Trim('[', ']'); }
    }
}

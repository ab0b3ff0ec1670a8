// Stands in for VistaDB.DDA of the VistaDB embedded database: the direct data access API (create
// and open a database file, build and alter tables, indexes, and a table cursor with First, Next,
// Find, SetFilter, Insert, Put*, Post and Delete). Each database is a SQLite file.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace VistaDB.DDA
{
    public static class VistaDBEngine
    {
        public static readonly VistaDBConnections Connections = new VistaDBConnections();
    }

    public class VistaDBConnections
    {
        public IVistaDBDDA OpenDDA() { return new Dda(); }
    }

    public interface IVistaDBDDA : IDisposable
    {
        IVistaDBDatabase CreateDatabase(string fileName, bool stayOpen, string encryptionPhrase, int pageSize, int lcid, bool caseSensitive);
        IVistaDBDatabase OpenDatabase(string fileName, VistaDBDatabaseOpenMode mode, string encryptionPhrase);
    }

    public interface IVistaDBDatabase : IDisposable
    {
        IVistaDBTable OpenTable(string tableName, bool exclusive, bool readOnly);
        IVistaDBTableSchema TableSchema(string tableName);
        IVistaDBTableSchema NewTable(string tableName);
        IVistaDBTable CreateTable(IVistaDBTableSchema schema, bool exclusive, bool readOnly);
        void AlterTable(string tableName, IVistaDBTableSchema schema);
        void DropTable(string tableName);
        void Close();
    }

    public interface IVistaDBColumnAttributes
    {
        string Name { get; }
        VistaDBType Type { get; }
        int MaxLength { get; }
        bool AllowNull { get; }
        Type SystemType { get; }
    }

    public interface IVistaDBTableSchema : IDisposable, IEnumerable
    {
        string Name { get; }
        int ColumnCount { get; }
        /// <summary>Nothing when the table has no such column.</summary>
        IVistaDBColumnAttributes this[string columnName] { get; }
        IVistaDBColumnAttributes this[int index] { get; }
        IVistaDBColumnAttributes AddColumn(string columnName, VistaDBType type);
        IVistaDBColumnAttributes AddColumn(string columnName, VistaDBType type, int maxLength);
        void DefineColumnAttributes(string columnName, bool allowNull, bool readOnly, bool encrypted, bool packed, string caption, string description);
        void DefineDefaultValue(string columnName, string expression, bool useInUpdate, string description);
    }

    public interface IVistaDBColumn : IVistaDBValue, IVistaDBColumnAttributes
    {
        new Type SystemType { get; }
    }

    public interface IVistaDBRow : IEnumerable
    {
        IVistaDBColumn this[string columnName] { get; }
        IVistaDBColumn this[int index] { get; }
        int Count { get; }
    }

    public interface IVistaDBIndexInformation
    {
        string Name { get; }
        string KeyExpression { get; }
        bool Primary { get; }
        bool Unique { get; }
    }

    public interface IVistaDBIndexCollection
    {
        /// <summary>Nothing when the table has no index of that name.</summary>
        IVistaDBIndexInformation this[string indexName] { get; }
        int Count { get; }
    }

    public interface IVistaDBTable : IDisposable
    {
        string Name { get; }
        void First();
        void Next();
        bool EndOfTable { get; }
        /// <summary>Reading gives a copy of the current (or inserted) row; assigning stages it for Post.</summary>
        IVistaDBRow CurrentRow { get; set; }
        void Insert();
        void Post();
        void Delete();
        /// <summary>Positions on the first row whose key matches, e.g. "Id:'001A'"; false and end of table when none.</summary>
        bool Find(string keyValue, string indexName, bool partialMatching, bool softPosition);
        void SetFilter(string expression, bool optimize);
        string ActiveIndex { get; set; }
        IVistaDBValue Get(string columnName);
        void PutString(string columnName, string value);
        void PutInt32(string columnName, int value);
        void PutInt64(string columnName, long value);
        void PutBoolean(string columnName, bool value);
        void PutDouble(string columnName, double value);
        void PutDateTime(string columnName, DateTime value);
        void PutNull(string columnName);
        long RowCount { get; }
        void CreateIndex(string indexName, string keyExpression, bool primary, bool unique);
        void DropIndex(string indexName);
        IVistaDBIndexCollection RegularIndexes { get; }
        void Close();
    }

    internal class Dda : IVistaDBDDA
    {
        public IVistaDBDatabase CreateDatabase(string fileName, bool stayOpen, string encryptionPhrase, int pageSize, int lcid, bool caseSensitive)
        {
            if (File.Exists(fileName)) throw new IOException("Database file already exists: " + fileName);
            // The stay-open flag, encryption phrase, page size, locale and case sensitivity are
            // all ignored. A database created with a phrase is therefore not encrypted here,
            // unlike in VistaDB.
            return new Database(SqliteFile.Open(fileName, false));
        }

        public IVistaDBDatabase OpenDatabase(string fileName, VistaDBDatabaseOpenMode mode, string encryptionPhrase)
        {
            // The open mode and encryption phrase are ignored. Opening in a read-only mode still
            // lets later edits write to the file, where VistaDB would refuse them.
            return new Database(SqliteFile.Open(fileName, true));
        }

        public void Dispose() { }
    }

    internal class Database : IVistaDBDatabase
    {
        internal SqliteConnection Conn;

        internal Database(SqliteConnection conn) { Conn = conn; }

        public IVistaDBTable OpenTable(string tableName, bool exclusive, bool readOnly)
        {
            // The exclusive and readOnly flags are ignored. Puts, Post and Delete still change a
            // table opened read-only, which VistaDB would not allow.
            return new Table(this, SqliteFile.TableName(Conn, tableName));
        }

        public IVistaDBTableSchema TableSchema(string tableName)
        {
            string name = SqliteFile.TableName(Conn, tableName);
            var schema = new TableSchema(name);
            foreach (var c in SqliteFile.Columns(Conn, name))
            {
                int length;
                var type = TypeMap.Parse(c[1], out length);
                schema.Columns.Add(new ColumnAttributes(c[0], type, length) { Existing = true, Default = c[2] });
            }
            return schema;
        }

        public IVistaDBTableSchema NewTable(string tableName) { return new TableSchema(tableName); }

        public IVistaDBTable CreateTable(IVistaDBTableSchema schema, bool exclusive, bool readOnly)
        {
            var s = (TableSchema)schema;
            var sql = new StringBuilder("CREATE TABLE " + SqliteFile.Quote(s.Name) + " (");
            sql.Append(string.Join(", ", s.Columns.Select(Definition)));
            sql.Append(")");
            SqliteFile.Execute(Conn, sql.ToString());
            return OpenTable(s.Name, exclusive, readOnly);
        }

        public void AlterTable(string tableName, IVistaDBTableSchema schema)
        {
            string name = SqliteFile.TableName(Conn, tableName);
            var existing = new HashSet<string>(SqliteFile.Columns(Conn, name).Select(c => c[0]), StringComparer.OrdinalIgnoreCase);
            foreach (var c in ((TableSchema)schema).Columns)
                if (!existing.Contains(c.Name))
                    SqliteFile.Execute(Conn, "ALTER TABLE " + SqliteFile.Quote(name) + " ADD COLUMN " + Definition(c));
        }

        private static string Definition(ColumnAttributes c)
        {
            // AllowNull is never written into the column definition. A column marked as not
            // allowing nulls still accepts them here, unlike in VistaDB, which rejects a null in
            // such a column.
            string d = SqliteFile.Quote(c.Name) + " " + TypeMap.Declaration(c.Type, c.MaxLength, false);
            if (!string.IsNullOrEmpty(c.Default)) d += " DEFAULT " + c.Default;
            return d;
        }

        public void DropTable(string tableName)
        {
            SqliteFile.Execute(Conn, "DROP TABLE IF EXISTS " + SqliteFile.Quote(tableName));
        }

        public void Close()
        {
            if (Conn != null) { Conn.Close(); Conn.Dispose(); Conn = null; }
        }

        public void Dispose() { Close(); }
    }

    internal class ColumnAttributes : IVistaDBColumnAttributes
    {
        public ColumnAttributes(string name, VistaDBType type, int maxLength)
        {
            Name = name; Type = type; MaxLength = maxLength; AllowNull = true;
        }
        public string Name { get; private set; }
        public VistaDBType Type { get; private set; }
        public int MaxLength { get; private set; }
        public bool AllowNull { get; set; }
        public Type SystemType { get { return TypeMap.SystemType(Type); } }
        /// <summary>The default as SQL text, already a literal.</summary>
        internal string Default;
        internal bool Existing;
    }

    internal class TableSchema : IVistaDBTableSchema
    {
        internal readonly List<ColumnAttributes> Columns = new List<ColumnAttributes>();

        public TableSchema(string name) { Name = name; }

        public string Name { get; private set; }
        public int ColumnCount { get { return Columns.Count; } }

        public IVistaDBColumnAttributes this[string columnName]
        {
            get { return Columns.FirstOrDefault(c => string.Equals(c.Name, columnName, StringComparison.OrdinalIgnoreCase)); }
        }

        public IVistaDBColumnAttributes this[int index] { get { return Columns[index]; } }

        public IVistaDBColumnAttributes AddColumn(string columnName, VistaDBType type) { return AddColumn(columnName, type, -1); }

        public IVistaDBColumnAttributes AddColumn(string columnName, VistaDBType type, int maxLength)
        {
            if (this[columnName] != null) throw new ArgumentException("Column '" + columnName + "' already exists.");
            int length = maxLength;
            if (length <= 0) TypeMap.Parse(TypeMap.Declaration(type, -1, true), out length);
            var c = new ColumnAttributes(columnName, type, length);
            Columns.Add(c);
            return c;
        }

        public void DefineColumnAttributes(string columnName, bool allowNull, bool readOnly, bool encrypted, bool packed, string caption, string description)
        {
            var c = (ColumnAttributes)this[columnName];
            if (c == null) throw new ArgumentException("Column '" + columnName + "' does not exist.");
            // Only allowNull is kept. The read-only, encrypted and packed flags and the caption
            // and description are dropped, whereas VistaDB applies them to the column.
            c.AllowNull = allowNull;
        }

        /// <summary>"True"/"False" become 1/0, numbers stay, other text is a string; an empty expression sets none.</summary>
        public void DefineDefaultValue(string columnName, string expression, bool useInUpdate, string description)
        {
            var c = (ColumnAttributes)this[columnName];
            if (c == null) throw new ArgumentException("Column '" + columnName + "' does not exist.");
            if (string.IsNullOrEmpty(expression)) { c.Default = null; return; }
            double n;
            if (string.Equals(expression, "true", StringComparison.OrdinalIgnoreCase)) c.Default = "1";
            else if (string.Equals(expression, "false", StringComparison.OrdinalIgnoreCase)) c.Default = "0";
            else if (double.TryParse(expression, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out n)) c.Default = expression;
            else c.Default = "'" + expression.Trim('\'').Replace("'", "''") + "'";
        }

        public IEnumerator GetEnumerator() { return Columns.GetEnumerator(); }
        public void Dispose() { }
    }

    internal class Column : IVistaDBColumn
    {
        private object _value = DBNull.Value;
        internal bool Modified;
        private readonly ColumnAttributes _attr;

        internal Column(ColumnAttributes attr, object value)
        {
            _attr = attr;
            _value = value ?? DBNull.Value;
        }

        public string Name { get { return _attr.Name; } }
        public VistaDBType Type { get { return _attr.Type; } }
        public int MaxLength { get { return _attr.MaxLength; } }
        public bool AllowNull { get { return _attr.AllowNull; } }
        public Type SystemType { get { return _attr.SystemType; } }
        public bool IsNull { get { return _value is DBNull; } }

        public object Value
        {
            get { return _value; }
            set { _value = TypeMap.ToColumn(value, SystemType); Modified = true; }
        }
    }

    internal class Row : IVistaDBRow
    {
        internal readonly List<Column> Columns;

        internal Row(List<Column> columns) { Columns = columns; }

        public IVistaDBColumn this[string columnName]
        {
            get
            {
                var c = Columns.FirstOrDefault(x => string.Equals(x.Name, columnName, StringComparison.OrdinalIgnoreCase));
                if (c == null) throw new ArgumentException("Column '" + columnName + "' does not exist.");
                return c;
            }
        }

        public IVistaDBColumn this[int index] { get { return Columns[index]; } }
        public int Count { get { return Columns.Count; } }
        public IEnumerator GetEnumerator() { return Columns.GetEnumerator(); }
    }

    internal class IndexInformation : IVistaDBIndexInformation
    {
        public string Name { get; set; }
        public string KeyExpression { get; set; }
        public bool Primary { get; set; }
        public bool Unique { get; set; }
    }

    internal class IndexCollection : IVistaDBIndexCollection
    {
        private readonly Table _table;
        internal IndexCollection(Table table) { _table = table; }

        public IVistaDBIndexInformation this[string indexName]
        {
            get
            {
                var sql = SqliteFile.Scalar(_table.Db.Conn, "SELECT sql FROM sqlite_master WHERE type = 'index' AND name = @p0 COLLATE NOCASE", _table.IndexName(indexName));
                if (sql == null || sql is DBNull) return null;
                var text = (string)sql;
                // Primary is always reported as false, even for an index created with primary set.
                // VistaDB reports such an index as the table's primary key.
                return new IndexInformation { Name = indexName, KeyExpression = string.Join(";", _table.IndexColumns(indexName)), Unique = text.StartsWith("CREATE UNIQUE", StringComparison.OrdinalIgnoreCase), Primary = false };
            }
        }

        public int Count
        {
            get { return Convert.ToInt32(SqliteFile.Scalar(_table.Db.Conn, "SELECT COUNT(*) FROM sqlite_master WHERE type = 'index' AND tbl_name = @p0 COLLATE NOCASE AND sql IS NOT NULL", _table.Name)); }
        }
    }

    internal class Table : IVistaDBTable
    {
        internal readonly Database Db;
        private List<ColumnAttributes> _columns;
        private List<long> _ids;
        private int _pos;
        private bool _inserting;
        private Row _pending;
        private Row _staged;
        private readonly Dictionary<string, object> _puts = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
        private string _filter;

        internal Table(Database db, string name)
        {
            Db = db;
            Name = name;
            LoadColumns();
        }

        public string Name { get; private set; }
        public string ActiveIndex { get; set; }

        private void LoadColumns()
        {
            _columns = new List<ColumnAttributes>();
            foreach (var c in SqliteFile.Columns(Db.Conn, Name))
            {
                int length;
                var type = TypeMap.Parse(c[1], out length);
                _columns.Add(new ColumnAttributes(c[0], type, length) { Default = c[2], Existing = true });
            }
        }

        private ColumnAttributes Attr(string columnName)
        {
            var c = _columns.FirstOrDefault(x => string.Equals(x.Name, columnName, StringComparison.OrdinalIgnoreCase));
            if (c == null) throw new ArgumentException("Column '" + columnName + "' does not exist in table " + Name + ".");
            return c;
        }

        // SQLite names indexes per database; each table's index names are kept apart by prefix.
        internal string IndexName(string indexName) { return Name + "__" + indexName; }

        internal List<string> IndexColumns(string indexName)
        {
            var list = new List<string>();
            using (var cmd = SqliteFile.Command(Db.Conn, "PRAGMA index_info(" + SqliteFile.Quote(IndexName(indexName)) + ")"))
            using (var r = cmd.ExecuteReader())
                while (r.Read()) list.Add(r["name"] is DBNull ? null : Convert.ToString(r["name"]));
            return list;
        }

        private void ClearEdits()
        {
            _inserting = false;
            _pending = null;
            _staged = null;
            _puts.Clear();
        }

        private void LoadIds()
        {
            var sql = new StringBuilder("SELECT rowid FROM " + SqliteFile.Quote(Name));
            if (!string.IsNullOrEmpty(_filter)) sql.Append(" WHERE ").Append(SqlDialect.Translate(_filter));
            var order = string.IsNullOrEmpty(ActiveIndex) ? new List<string>() : IndexColumns(ActiveIndex).Where(c => c != null).ToList();
            sql.Append(" ORDER BY ").Append(order.Count > 0 ? string.Join(", ", order.Select(SqliteFile.Quote)) + ", rowid" : "rowid");
            _ids = new List<long>();
            using (var cmd = SqliteFile.Command(Db.Conn, sql.ToString()))
            using (var r = cmd.ExecuteReader())
                while (r.Read()) _ids.Add(Convert.ToInt64(r.GetValue(0)));
            _pos = 0;
        }

        public void First()
        {
            ClearEdits();
            LoadIds();
        }

        public void Next()
        {
            ClearEdits();
            if (_ids == null) LoadIds();
            if (_pos < _ids.Count) _pos++;
        }

        public bool EndOfTable
        {
            get
            {
                if (_ids == null) LoadIds();
                return _pos >= _ids.Count;
            }
        }

        private long CurrentId
        {
            get
            {
                if (EndOfTable) throw new InvalidOperationException("No current row in table " + Name + ".");
                return _ids[_pos];
            }
        }

        private Row ReadRow(long id)
        {
            var cols = new List<Column>();
            using (var cmd = SqliteFile.Command(Db.Conn, "SELECT * FROM " + SqliteFile.Quote(Name) + " WHERE rowid = @p0", id))
            using (var r = cmd.ExecuteReader())
            {
                if (!r.Read()) throw new InvalidOperationException("The current row of table " + Name + " no longer exists.");
                for (int i = 0; i < _columns.Count; i++)
                    cols.Add(new Column(_columns[i], TypeMap.ToColumn(r.IsDBNull(i) ? DBNull.Value : r.GetValue(i), _columns[i].SystemType)));
            }
            return new Row(cols);
        }

        private Row NewRow()
        {
            var cols = new List<Column>();
            foreach (var c in _columns)
            {
                object value = DBNull.Value;
                if (c.Default != null)
                    value = TypeMap.ToColumn(SqliteFile.Scalar(Db.Conn, "SELECT " + c.Default), c.SystemType);
                cols.Add(new Column(c, value));
            }
            return new Row(cols);
        }

        public IVistaDBRow CurrentRow
        {
            get { return _inserting ? _pending : ReadRow(CurrentId); }
            set { _staged = (Row)value; }
        }

        public void Insert()
        {
            ClearEdits();
            _inserting = true;
            _pending = NewRow();
        }

        public IVistaDBValue Get(string columnName)
        {
            return CurrentRow[columnName];
        }

        private void Put(string columnName, object value)
        {
            var attr = Attr(columnName);
            value = TypeMap.ToColumn(value, attr.SystemType);
            _puts[attr.Name] = value;
            if (_inserting) _pending[attr.Name].Value = value;
        }

        public void PutString(string columnName, string value) { Put(columnName, value); }
        public void PutInt32(string columnName, int value) { Put(columnName, value); }
        public void PutInt64(string columnName, long value) { Put(columnName, value); }
        public void PutBoolean(string columnName, bool value) { Put(columnName, value); }
        public void PutDouble(string columnName, double value) { Put(columnName, value); }
        public void PutDateTime(string columnName, DateTime value) { Put(columnName, value); }
        public void PutNull(string columnName) { Put(columnName, DBNull.Value); }

        public void Post()
        {
            var values = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
            if (_inserting)
            {
                foreach (var c in (_staged ?? _pending).Columns)
                    if (!c.IsNull) values[c.Name] = c.Value;
                foreach (var p in _puts) values[p.Key] = p.Value;
                var names = values.Keys.ToList();
                string sql = names.Count == 0
                    ? "INSERT INTO " + SqliteFile.Quote(Name) + " DEFAULT VALUES"
                    : "INSERT INTO " + SqliteFile.Quote(Name) + " (" + string.Join(", ", names.Select(SqliteFile.Quote)) +
                      ") VALUES (" + string.Join(", ", names.Select((n, i) => "@p" + i)) + ")";
                SqliteFile.Execute(Db.Conn, sql, names.Select(n => values[n]).ToArray());
                long id = Convert.ToInt64(SqliteFile.Scalar(Db.Conn, "SELECT last_insert_rowid()"));
                ClearEdits();
                _ids = new List<long> { id };
                _pos = 0;
                return;
            }
            long current = CurrentId;
            if (_staged != null)
                foreach (var c in _staged.Columns)
                    if (c.Modified) values[c.Name] = c.Value;
            foreach (var p in _puts) values[p.Key] = p.Value;
            ClearEdits();
            if (values.Count == 0) return;
            var keys = values.Keys.ToList();
            var args = keys.Select(k => values[k]).ToList();
            args.Add(current);
            SqliteFile.Execute(Db.Conn,
                "UPDATE " + SqliteFile.Quote(Name) + " SET " + string.Join(", ", keys.Select((k, i) => SqliteFile.Quote(k) + " = @p" + i)) +
                " WHERE rowid = @p" + keys.Count, args.ToArray());
        }

        public void Delete()
        {
            long current = CurrentId;
            ClearEdits();
            SqliteFile.Execute(Db.Conn, "DELETE FROM " + SqliteFile.Quote(Name) + " WHERE rowid = @p0", current);
            _ids.RemoveAt(_pos);
        }

        public bool Find(string keyValue, string indexName, bool partialMatching, bool softPosition)
        {
            ClearEdits();
            if (!string.IsNullOrEmpty(indexName)) ActiveIndex = indexName;
            var indexColumns = string.IsNullOrEmpty(indexName) ? new List<string>() : IndexColumns(indexName);
            var where = new List<string>();
            var args = new List<object>();
            int position = 0;
            foreach (var part in KeyParts(keyValue ?? ""))
            {
                var m = Regex.Match(part, @"^\s*(?:(\[[^\]]+\]|[^:']+?)\s*:)?\s*(.*?)\s*$", RegexOptions.Singleline);
                string col = m.Groups[1].Success ? m.Groups[1].Value.Trim().Trim('[', ']') : (position < indexColumns.Count ? indexColumns[position] : null);
                position++;
                if (col == null) throw new ArgumentException("Key '" + keyValue + "' does not fit index " + indexName + ".");
                string val = m.Groups[2].Value;
                if (val.Length >= 2 && val.StartsWith("'") && val.EndsWith("'")) val = val.Substring(1, val.Length - 2).Replace("''", "'");
                var attr = Attr(col);
                object typed = TypeMap.ToColumn(val, attr.SystemType);
                if (partialMatching && attr.SystemType == typeof(string))
                {
                    where.Add(SqliteFile.Quote(attr.Name) + " LIKE @p" + args.Count + " ESCAPE '\\'");
                    args.Add(((string)typed).Replace("\\", "\\\\").Replace("%", "\\%").Replace("_", "\\_") + "%");
                }
                else
                {
                    where.Add(SqliteFile.Quote(attr.Name) + " = @p" + args.Count);
                    args.Add(typed);
                }
            }
            if (where.Count == 0) throw new ArgumentException("No key given to Find.");
            var found = SqliteFile.Scalar(Db.Conn, "SELECT rowid FROM " + SqliteFile.Quote(Name) + " WHERE " + string.Join(" AND ", where) + " ORDER BY rowid LIMIT 1", args.ToArray());
            _ids = new List<long>();
            _pos = 0;
            if (found == null || found is DBNull) return false;
            _ids.Add(Convert.ToInt64(found));
            return true;
        }

        // Splits "A:'x;y';B:2" at the semicolons outside quotes.
        private static IEnumerable<string> KeyParts(string key)
        {
            var sb = new StringBuilder();
            bool quoted = false;
            foreach (char ch in key)
            {
                if (ch == '\'') quoted = !quoted;
                if (ch == ';' && !quoted) { yield return sb.ToString(); sb.Clear(); }
                else sb.Append(ch);
            }
            if (sb.ToString().Trim().Length > 0) yield return sb.ToString();
        }

        /// <summary>The expression is a SQL condition; it takes effect at the next First.</summary>
        public void SetFilter(string expression, bool optimize)
        {
            _filter = expression;
            _ids = null;
        }

        public long RowCount
        {
            get { return Convert.ToInt64(SqliteFile.Scalar(Db.Conn, "SELECT COUNT(*) FROM " + SqliteFile.Quote(Name))); }
        }

        /// <summary>The key expression lists columns split by ";", e.g. "AlvoRix_dupeKey;Id"; a part may be a function of a column.</summary>
        public void CreateIndex(string indexName, string keyExpression, bool primary, bool unique)
        {
            var parts = keyExpression.Split(';').Select(p => p.Trim()).Where(p => p.Length > 0)
                .Select(p => Regex.IsMatch(p, @"^[^()]+$") ? SqliteFile.Quote(p.Trim('[', ']')) : p);
            // A primary index becomes just a unique index, so nothing marks it as the table's
            // primary key as VistaDB does.
            SqliteFile.Execute(Db.Conn, "CREATE " + (primary || unique ? "UNIQUE " : "") + "INDEX " + SqliteFile.Quote(IndexName(indexName)) +
                " ON " + SqliteFile.Quote(Name) + " (" + string.Join(", ", parts) + ")");
        }

        public void DropIndex(string indexName)
        {
            SqliteFile.Execute(Db.Conn, "DROP INDEX IF EXISTS " + SqliteFile.Quote(IndexName(indexName)));
        }

        public IVistaDBIndexCollection RegularIndexes { get { return new IndexCollection(this); } }

        public void Close() { ClearEdits(); _ids = null; }

        public void Dispose() { Close(); }
    }
}

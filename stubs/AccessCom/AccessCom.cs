// Stands in for the COM type libraries ADOX (catalog, tables, columns), ADODB (connection) and DAO
// (Microsoft.Office.Interop.Access.Dao: engine, database, recordset, fields) as the program uses
// them to build and fill Access files. There is no Jet/ACE engine on this platform, so the
// "Access file" is a SQLite database at the path the connection string names. The classes carry
// the COM ProgIds, so CreateObject finds them by ProgId or full name as well.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace ADODB
{
    [ProgId("ADODB.Connection")]
    public class Connection
    {
        internal SqliteConnection Inner;

        public string ConnectionString { get; set; }

        /// <summary>Opens the file named by "Data Source=" in an OLE DB (Jet/ACE) connection string.</summary>
        public void Open(string connectionString = null, string userId = "", string password = "", int options = -1)
        {
            if (connectionString != null) ConnectionString = connectionString;
            // Only the Data Source is used here: userId, password, options and any provider
            // setting are ignored, and the file must already exist. ADO instead passes the whole
            // string and the credentials to the OLE DB provider.
            Inner = AccessFile.Open(AccessFile.DataSource(ConnectionString), true);
        }

        /// <summary>
        /// Closing a connection that is already closed does nothing in this stub, while ADO raises
        /// an error.
        /// </summary>
        public void Close()
        {
            if (Inner != null) { Inner.Close(); Inner.Dispose(); Inner = null; }
        }
    }

    internal static class AccessFile
    {
        public static string DataSource(string connectionString)
        {
            var m = Regex.Match(connectionString ?? "", @"(?:^|;)\s*Data Source\s*=\s*(""[^""]*""|'[^']*'|[^;]*)", RegexOptions.IgnoreCase);
            if (!m.Success) throw new ArgumentException("The connection string names no Data Source.");
            return m.Groups[1].Value.Trim().Trim('"', '\'');
        }

        public static SqliteConnection Open(string fileName, bool mustExist)
        {
            if (mustExist && !File.Exists(fileName)) throw new FileNotFoundException("Database file not found.", fileName);
            var conn = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = fileName, Version = 3 }.ConnectionString);
            conn.Open();
            return conn;
        }

        public static int Execute(SqliteConnection conn, string sql, params object[] values)
        {
            using (var cmd = conn.CreateCommand())
            {
                cmd.CommandText = sql;
                for (int i = 0; i < values.Length; i++) cmd.Parameters.Add(new SqliteParameter("@p" + i, values[i] ?? DBNull.Value));
                return cmd.ExecuteNonQuery();
            }
        }

        public static string Quote(string name) { return "[" + name.Replace("]", "]]") + "]"; }
    }
}

namespace ADOX
{
    public enum DataTypeEnum
    {
        adEmpty = 0, adSmallInt = 2, adInteger = 3, adSingle = 4, adDouble = 5, adCurrency = 6, adDate = 7,
        adBSTR = 8, adBoolean = 11, adDecimal = 14, adTinyInt = 16, adBigInt = 20, adGUID = 72, adNumeric = 131,
        adChar = 129, adWChar = 130, adVarChar = 200, adLongVarChar = 201, adVarWChar = 202, adLongVarWChar = 203,
        adVarBinary = 204, adLongVarBinary = 205,
    }

    [Flags]
    public enum ColumnAttributesEnum { adColFixed = 1, adColNullable = 2 }

    [ProgId("ADOX.Column")]
    public class Column
    {
        public string Name { get; set; }
        public DataTypeEnum Type { get; set; } = DataTypeEnum.adVarWChar;
        public int DefinedSize { get; set; }
        public ColumnAttributesEnum Attributes { get; set; }

        /// <summary>
        /// The stub turns Currency, Decimal and Numeric into FLOAT and every integer width into
        /// INT, so Access's exact and sized number types are not kept. Attributes is never read.
        /// </summary>
        internal string Declaration()
        {
            switch (Type)
            {
                case DataTypeEnum.adVarWChar: case DataTypeEnum.adWChar: case DataTypeEnum.adVarChar: case DataTypeEnum.adChar: case DataTypeEnum.adBSTR:
                    return "NVARCHAR(" + (DefinedSize > 0 ? DefinedSize : 255) + ")";
                case DataTypeEnum.adLongVarWChar: case DataTypeEnum.adLongVarChar: return "NTEXT";
                case DataTypeEnum.adBoolean: return "BIT NOT NULL DEFAULT 0";
                case DataTypeEnum.adDate: return "DATETIME";
                case DataTypeEnum.adDouble: case DataTypeEnum.adSingle: case DataTypeEnum.adNumeric: case DataTypeEnum.adDecimal: case DataTypeEnum.adCurrency: return "FLOAT";
                case DataTypeEnum.adInteger: case DataTypeEnum.adSmallInt: case DataTypeEnum.adTinyInt: case DataTypeEnum.adBigInt: return "INT";
                case DataTypeEnum.adVarBinary: case DataTypeEnum.adLongVarBinary: return "BLOB";
                default: return "NVARCHAR(255)";
            }
        }
    }

    public class Columns : List<Column>
    {
        /// <summary>Item is a Column, or a name that becomes a column of the given type and size.</summary>
        public void Append(object item, DataTypeEnum type = DataTypeEnum.adVarWChar, int definedSize = 0)
        {
            var column = item as Column ?? new Column { Name = Convert.ToString(item), Type = type, DefinedSize = definedSize };
            Add(column);
        }
    }

    [ProgId("ADOX.Table")]
    public class Table
    {
        public string Name { get; set; }
        public Columns Columns { get; } = new Columns();
    }

    public class Tables : List<Table>
    {
        private readonly Catalog _catalog;
        internal Tables(Catalog catalog) { _catalog = catalog; }

        /// <summary>Creates the table in the catalog's database.</summary>
        public void Append(object item)
        {
            var table = (Table)item;
            var conn = _catalog.Open();
            if (table.Columns.Count == 0) throw new ArgumentException("Table '" + table.Name + "' has no columns.");
            ADODB.AccessFile.Execute(conn, "CREATE TABLE " + ADODB.AccessFile.Quote(table.Name) + " (" +
                string.Join(", ", table.Columns.Select(c => ADODB.AccessFile.Quote(c.Name) + " " + c.Declaration())) + ")");
            Add(table);
        }
    }

    [ProgId("ADOX.Catalog")]
    public class Catalog
    {
        private ADODB.Connection _connection;

        public Catalog() { Tables = new Tables(this); }

        public Tables Tables { get; private set; }

        /// <summary>An ADODB.Connection (or a connection string to open one); Nothing lets it go.</summary>
        public object ActiveConnection
        {
            get { return _connection; }
            set
            {
                var s = value as string;
                if (s != null) { _connection = new ADODB.Connection(); _connection.Open(s); }
                else _connection = (ADODB.Connection)value;
            }
        }

        /// <summary>Makes a new, empty database file and holds a connection to it.</summary>
        public object Create(string connectionString)
        {
            string file = ADODB.AccessFile.DataSource(connectionString);
            if (File.Exists(file)) throw new IOException("Database already exists: " + file);
            ADODB.AccessFile.Open(file, false).Dispose();
            _connection = new ADODB.Connection();
            _connection.Open(connectionString);
            return _connection;
        }

        internal SqliteConnection Open()
        {
            if (_connection == null || _connection.Inner == null) throw new InvalidOperationException("The catalog has no open connection.");
            return _connection.Inner;
        }
    }
}

namespace Microsoft.Office.Interop.Access.Dao
{
    [ProgId("DAO.DBEngine.120")]
    public class DBEngine
    {
        /// <summary>
        /// This stub ignores options, readOnly and connect, while DAO honours its exclusive and
        /// read-only arguments.
        /// </summary>
        public Database OpenDatabase(string name, object options = null, object readOnly = null, object connect = null)
        {
            return new Database(ADODB.AccessFile.Open(name, true));
        }
    }

    public class Database
    {
        internal SqliteConnection Conn;
        internal Database(SqliteConnection conn) { Conn = conn; }

        /// <summary>
        /// Here the name must be a table name, and type, options and lockEdit are ignored. DAO also
        /// accepts SQL or a query name and can read and edit rows, which this recordset cannot.
        /// </summary>
        public Recordset OpenRecordset(string name, object type = null, object options = null, object lockEdit = null)
        {
            return new Recordset(this, name);
        }

        public void Close()
        {
            if (Conn != null) { Conn.Close(); Conn.Dispose(); Conn = null; }
        }
    }

    /// <summary>DAO field type codes: 1 Boolean, 4 Long, 7 Double, 8 Date, 10 Text, 12 Memo.</summary>
    public class Field
    {
        internal Field(string name, short type) { Name = name; Type = type; }
        public string Name { get; private set; }
        public short Type { get; private set; }
        public object Value { get; set; }
    }

    public class Fields
    {
        internal readonly List<Field> List = new List<Field>();

        public Field this[object item]
        {
            get
            {
                if (item is int || item is short) return List[Convert.ToInt32(item)];
                var f = List.FirstOrDefault(x => string.Equals(x.Name, Convert.ToString(item), StringComparison.OrdinalIgnoreCase));
                if (f == null) throw new ArgumentException("Item not found in this collection: " + item);
                return f;
            }
        }

        public int Count { get { return List.Count; } }
    }

    /// <summary>A table opened for appending rows: AddNew, set Fields(...).Value, Update.</summary>
    public class Recordset
    {
        private readonly Database _db;
        private readonly string _table;
        private bool _adding;

        internal Recordset(Database db, string table)
        {
            _db = db;
            _table = table;
            Fields = new Fields();
            using (var cmd = db.Conn.CreateCommand())
            {
                cmd.CommandText = "PRAGMA table_info(" + ADODB.AccessFile.Quote(table) + ")";
                using (var r = cmd.ExecuteReader())
                    while (r.Read()) Fields.List.Add(new Field(Convert.ToString(r["name"]), DaoType(Convert.ToString(r["type"]))));
            }
            if (Fields.Count == 0) throw new ArgumentException("Table '" + table + "' does not exist.");
        }

        public Fields Fields { get; private set; }

        /// <summary>
        /// A BLOB column falls through to 10 (Text), where DAO reports a binary type. A Currency
        /// column, stored as FLOAT, reads back here as 7 (Double).
        /// </summary>
        private static short DaoType(string declared)
        {
            declared = declared.ToUpperInvariant();
            if (declared.StartsWith("BIT")) return 1;
            if (declared.StartsWith("INT")) return 4;
            if (declared.StartsWith("FLOAT")) return 7;
            if (declared.StartsWith("DATETIME")) return 8;
            if (declared.StartsWith("NTEXT")) return 12;
            return 10;
        }

        public void AddNew()
        {
            foreach (var f in Fields.List) f.Value = null;
            _adding = true;
        }

        /// <summary>Writes the row begun by AddNew.</summary>
        public void Update(int type = 1, bool force = false)
        {
            if (!_adding) throw new InvalidOperationException("Update without AddNew.");
            var set = Fields.List.Where(f => f.Value != null && !(f.Value is DBNull)).ToList();
            string sql = set.Count == 0
                ? "INSERT INTO " + ADODB.AccessFile.Quote(_table) + " DEFAULT VALUES"
                : "INSERT INTO " + ADODB.AccessFile.Quote(_table) + " (" + string.Join(", ", set.Select(f => ADODB.AccessFile.Quote(f.Name))) +
                  ") VALUES (" + string.Join(", ", set.Select((f, i) => "@p" + i)) + ")";
            ADODB.AccessFile.Execute(_db.Conn, sql, set.Select(f => f.Value is bool ? ((bool)f.Value ? 1 : 0) : f.Value is DateTime ? ((DateTime)f.Value).ToString("yyyy-MM-dd HH:mm:ss") : f.Value).ToArray());
            _adding = false;
        }

        /// <summary>
        /// Close only drops a pending AddNew and leaves the recordset usable, whereas DAO raises an
        /// error when a closed recordset is used.
        /// </summary>
        public void Close() { _adding = false; }
    }
}

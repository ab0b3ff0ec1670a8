// Stands in for VistaDB.Provider of the VistaDB embedded database: the ADO.NET provider
// (connection, command, data reader, data adapter) over a work database file, which is a SQLite
// file. Command text is passed through SqlDialect before SQLite runs it.
using System;
using System.Collections;
using System.Data;
using System.Data.Common;
using Mono.Data.Sqlite;

namespace VistaDB.Provider
{
    /// <summary>Connection string: Data Source=&lt;file&gt; (quoted or not).</summary>
    public class VistaDBConnection : DbConnection
    {
        private string _connectionString = "";
        internal SqliteConnection Inner;

        public VistaDBConnection() { }
        public VistaDBConnection(string connectionString) { _connectionString = connectionString; }

        public override string ConnectionString
        {
            get { return _connectionString; }
            set { _connectionString = value; }
        }

        public override string DataSource
        {
            get
            {
                var b = new DbConnectionStringBuilder { ConnectionString = _connectionString };
                object value;
                return b.TryGetValue("Data Source", out value) ? Convert.ToString(value) : "";
            }
        }

        public override string Database { get { return DataSource; } }
        /// <summary>
        /// This stub always reports the fixed text "SQLite" as the server version, where the
        /// VistaDB provider reports its own engine's version.
        /// </summary>
        public override string ServerVersion { get { return "SQLite"; } }
        public override ConnectionState State { get { return Inner == null ? ConnectionState.Closed : ConnectionState.Open; } }

        /// <summary>
        /// This stub opens the Data Source file as a SQLite database through SqliteFile, where
        /// VistaDB opens a file in its own database format. A real VistaDB database file cannot be
        /// used here; the file must be a SQLite work file.
        /// </summary>
        public override void Open()
        {
            if (Inner != null) throw new InvalidOperationException("The connection is already open.");
            string file = DataSource;
            if (file.Length == 0) throw new ArgumentException("The connection string names no Data Source.");
            Inner = SqliteFile.Open(file, true);
        }

        public override void Close()
        {
            if (Inner != null) { Inner.Close(); Inner.Dispose(); Inner = null; }
        }

        public override void ChangeDatabase(string databaseName) { throw new NotSupportedException(); }

        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel)
        {
            if (Inner == null) throw new InvalidOperationException("The connection is not open.");
            return Inner.BeginTransaction(isolationLevel);
        }

        protected override DbCommand CreateDbCommand() { return new VistaDBCommand { Connection = this }; }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Close();
            base.Dispose(disposing);
        }
    }

    public class VistaDBCommand : DbCommand
    {
        private readonly SqliteCommand _inner = new SqliteCommand();
        private VistaDBConnection _connection;

        public VistaDBCommand() { }

        public VistaDBCommand(string commandText, VistaDBConnection connection)
        {
            CommandText = commandText;
            _connection = connection;
        }

        public override string CommandText { get; set; }
        public override int CommandTimeout { get; set; }
        public override CommandType CommandType { get; set; } = CommandType.Text;
        public override bool DesignTimeVisible { get; set; }
        public override UpdateRowSource UpdatedRowSource { get; set; }

        public new VistaDBConnection Connection
        {
            get { return _connection; }
            set { _connection = value; }
        }

        protected override DbConnection DbConnection
        {
            get { return _connection; }
            set { _connection = (VistaDBConnection)value; }
        }

        protected override DbParameterCollection DbParameterCollection { get { return _inner.Parameters; } }
        protected override DbTransaction DbTransaction { get; set; }

        private SqliteCommand Prepared()
        {
            if (_connection == null || _connection.Inner == null) throw new InvalidOperationException("The command has no open connection.");
            _inner.Connection = _connection.Inner;
            string sql = CommandText ?? "";
            if (CommandType == CommandType.TableDirect) sql = "SELECT * FROM " + SqliteFile.Quote(sql.Trim().Trim('[', ']'));
            // Every command text goes through SqlDialect.Translate before SQLite runs it, so
            // callers can keep writing VistaDB's T-SQL-like syntax, which the VistaDB provider
            // runs directly.
            _inner.CommandText = SqlDialect.Translate(sql);
            return _inner;
        }

        public new VistaDBDataReader ExecuteReader() { return ExecuteReader(CommandBehavior.Default); }

        public new VistaDBDataReader ExecuteReader(CommandBehavior behavior)
        {
            return new VistaDBDataReader(Prepared().ExecuteReader(behavior & ~CommandBehavior.CloseConnection), (behavior & CommandBehavior.CloseConnection) != 0 ? _connection : null);
        }

        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior) { return ExecuteReader(behavior); }

        public override int ExecuteNonQuery() { return Prepared().ExecuteNonQuery(); }
        public override object ExecuteScalar() { return Prepared().ExecuteScalar(); }
        public override void Cancel() { }
        public override void Prepare() { }
        protected override DbParameter CreateDbParameter() { return _inner.CreateParameter(); }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _inner.Dispose();
            base.Dispose(disposing);
        }
    }

    public class VistaDBDataReader : DbDataReader
    {
        private readonly SqliteDataReader _inner;
        private readonly VistaDBConnection _closeWith;

        internal VistaDBDataReader(SqliteDataReader inner, VistaDBConnection closeWith)
        {
            _inner = inner;
            _closeWith = closeWith;
        }

        public override bool Read() { return _inner.Read(); }
        public override bool NextResult() { return _inner.NextResult(); }
        public override int FieldCount { get { return _inner.FieldCount; } }
        public override object this[int ordinal] { get { return _inner[ordinal]; } }
        public override object this[string name] { get { return _inner[name]; } }
        public override string GetName(int ordinal) { return _inner.GetName(ordinal); }
        public override int GetOrdinal(string name) { return _inner.GetOrdinal(name); }
        public override object GetValue(int ordinal) { return _inner.GetValue(ordinal); }
        public override int GetValues(object[] values) { return _inner.GetValues(values); }
        public override bool IsDBNull(int ordinal) { return _inner.IsDBNull(ordinal); }
        public override Type GetFieldType(int ordinal) { return _inner.GetFieldType(ordinal); }
        public override string GetDataTypeName(int ordinal) { return _inner.GetDataTypeName(ordinal); }
        public override bool GetBoolean(int ordinal) { return _inner.GetBoolean(ordinal); }
        public override byte GetByte(int ordinal) { return _inner.GetByte(ordinal); }
        public override long GetBytes(int ordinal, long dataOffset, byte[] buffer, int bufferOffset, int length) { return _inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length); }
        public override char GetChar(int ordinal) { return _inner.GetChar(ordinal); }
        public override long GetChars(int ordinal, long dataOffset, char[] buffer, int bufferOffset, int length) { return _inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length); }
        public override DateTime GetDateTime(int ordinal) { return _inner.GetDateTime(ordinal); }
        public override decimal GetDecimal(int ordinal) { return _inner.GetDecimal(ordinal); }
        public override double GetDouble(int ordinal) { return _inner.GetDouble(ordinal); }
        public override float GetFloat(int ordinal) { return _inner.GetFloat(ordinal); }
        public override Guid GetGuid(int ordinal) { return _inner.GetGuid(ordinal); }
        public override short GetInt16(int ordinal) { return _inner.GetInt16(ordinal); }
        public override int GetInt32(int ordinal) { return _inner.GetInt32(ordinal); }
        public override long GetInt64(int ordinal) { return _inner.GetInt64(ordinal); }
        public override string GetString(int ordinal) { return Convert.ToString(_inner.GetValue(ordinal)); }
        public override DataTable GetSchemaTable() { return _inner.GetSchemaTable(); }
        public override int Depth { get { return 0; } }
        public override bool HasRows { get { return _inner.HasRows; } }
        public override bool IsClosed { get { return _inner.IsClosed; } }
        public override int RecordsAffected { get { return _inner.RecordsAffected; } }
        public override IEnumerator GetEnumerator() { return new DbEnumerator(this); }

        public override void Close()
        {
            _inner.Close();
            if (_closeWith != null) _closeWith.Close();
        }
    }

    public class VistaDBDataAdapter : DbDataAdapter
    {
        public VistaDBDataAdapter() { }

        public VistaDBDataAdapter(string selectCommandText, VistaDBConnection connection)
        {
            SelectCommand = new VistaDBCommand(selectCommandText, connection);
        }

        public VistaDBDataAdapter(VistaDBCommand selectCommand) { SelectCommand = selectCommand; }
    }
}

// Stands in for VM.xPort.ExcelClient (ExcelConnection, ExcelCommand, ExcelDataReader): opens an
// xls or xlsx workbook named by a connection string, lists its sheets and reads one sheet row by
// row. The file is read through the ExcelDataReader package.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.IO;

namespace VM.xPort.ExcelClient
{
    /// <summary>
    /// Connection string keys: Data Source (the workbook), Format (XLS or XLSX, else taken from the
    /// file's extension) and HDR (True: the first row names the columns and is not returned).
    /// </summary>
    public class ExcelConnection : IDisposable
    {
        public enum ExcelClientSchemaType { Tables, Columns }

        internal List<string> SheetNames;
        internal List<List<object[]>> Sheets;

        public ExcelConnection(string connectionString) { ConnectionString = connectionString; }

        public string ConnectionString { get; set; }

        public ConnectionState State { get { return Sheets == null ? ConnectionState.Closed : ConnectionState.Open; } }

        internal bool HasHeaders
        {
            get
            {
                var b = new DbConnectionStringBuilder { ConnectionString = ConnectionString };
                object hdr;
                string text = b.TryGetValue("HDR", out hdr) ? Convert.ToString(hdr).Trim().ToLowerInvariant() : "";
                return text == "true" || text == "yes";
            }
        }

        public void Open()
        {
            var b = new DbConnectionStringBuilder { ConnectionString = ConnectionString };
            object value;
            if (!b.TryGetValue("Data Source", out value)) throw new ArgumentException("The connection string names no Data Source.");
            string file = Convert.ToString(value);
            string format = b.TryGetValue("Format", out value) ? Convert.ToString(value) : Path.GetExtension(file).TrimStart('.');
            SheetNames = new List<string>();
            Sheets = new List<List<object[]>>();
            using (var stream = File.Open(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            using (var reader = format.Trim().ToUpperInvariant() == "XLS"
                       ? global::ExcelDataReader.ExcelReaderFactory.CreateBinaryReader(stream)
                       : global::ExcelDataReader.ExcelReaderFactory.CreateOpenXmlReader(stream))
            {
                do
                {
                    var rows = new List<object[]>();
                    while (reader.Read())
                    {
                        var cells = new object[reader.FieldCount];
                        for (int i = 0; i < cells.Length; i++) cells[i] = reader.GetValue(i);
                        rows.Add(cells);
                    }
                    while (rows.Count > 0 && Array.TrueForAll(rows[rows.Count - 1], ExcelDataReader.IsBlank))
                        rows.RemoveAt(rows.Count - 1);
                    SheetNames.Add(reader.Name);
                    Sheets.Add(rows);
                } while (reader.NextResult());
            }
        }

        /// <summary>Tables gives one row per sheet, its name in TABLE_NAME.</summary>
        public DataTable GetExcelSchemaTable(ExcelClientSchemaType schemaType)
        {
            if (Sheets == null) throw new InvalidOperationException("The connection is not open.");
            var table = new DataTable("Tables");
            table.Columns.Add("TABLE_NAME", typeof(string));
            table.Columns.Add("TABLE_TYPE", typeof(string));
            foreach (var name in SheetNames) table.Rows.Add(name, "TABLE");
            return table;
        }

        public void Close() { SheetNames = null; Sheets = null; }

        public void Dispose() { Close(); }
    }

    /// <summary>The command text names a sheet (a trailing "$" is allowed).</summary>
    public class ExcelCommand : IDisposable
    {
        public ExcelCommand(string commandText, ExcelConnection connection)
        {
            CommandText = commandText;
            Connection = connection;
        }

        public string CommandText { get; set; }
        public ExcelConnection Connection { get; set; }
        public CommandType CommandType { get; set; } = CommandType.TableDirect;

        public ExcelDataReader ExecuteReader()
        {
            if (Connection == null || Connection.Sheets == null) throw new InvalidOperationException("The connection is not open.");
            string name = (CommandText ?? "").Trim().Trim('[', ']');
            int index = Connection.SheetNames.IndexOf(name);
            if (index < 0) index = Connection.SheetNames.FindIndex(s => string.Equals(s, name.TrimEnd('$'), StringComparison.OrdinalIgnoreCase));
            if (index < 0) throw new ArgumentException("The workbook has no sheet named '" + name + "'.");
            return new ExcelDataReader(Connection.Sheets[index], Connection.HasHeaders);
        }

        public void Dispose() { }
    }

    /// <summary>
    /// Reads one sheet. Every row has the width of the sheet; an empty cell reads as DBNull and,
    /// as GetFieldType gives the type of the current row's value, has no field type.
    /// </summary>
    public class ExcelDataReader : DbDataReader
    {
        private readonly List<object[]> _rows;
        private readonly string[] _names;
        private readonly int _width;
        private readonly int _firstRow;
        private int _row;
        private bool _closed;

        internal ExcelDataReader(List<object[]> rows, bool hasHeaders)
        {
            _rows = rows;
            foreach (var r in rows)
                for (int c = r.Length - 1; c >= _width; c--)
                    if (!IsBlank(r[c])) { _width = c + 1; break; }
            _names = new string[_width];
            for (int i = 0; i < _width; i++)
            {
                object cell = hasHeaders && rows.Count > 0 && i < rows[0].Length ? rows[0][i] : null;
                _names[i] = IsBlank(cell) ? "F" + (i + 1) : Convert.ToString(cell);
            }
            _firstRow = hasHeaders ? 1 : 0;
            _row = _firstRow - 1;
        }

        internal static bool IsBlank(object cell)
        {
            return cell == null || cell is DBNull || (cell is string && ((string)cell).Length == 0);
        }

        private object Cell(int ordinal)
        {
            if (_row < 0 || _row >= _rows.Count) throw new InvalidOperationException("No current row.");
            if (ordinal < 0 || ordinal >= _width) throw new IndexOutOfRangeException();
            var cells = _rows[_row];
            return ordinal < cells.Length && !IsBlank(cells[ordinal]) ? cells[ordinal] : DBNull.Value;
        }

        public override bool Read()
        {
            if (_row < _rows.Count) _row++;
            return _row < _rows.Count;
        }

        public override int FieldCount { get { return _width; } }
        public override object this[int ordinal] { get { return Cell(ordinal); } }
        public override object this[string name] { get { return Cell(GetOrdinal(name)); } }
        public override object GetValue(int ordinal) { return Cell(ordinal); }
        public override string GetName(int ordinal) { return _names[ordinal]; }

        public override Type GetFieldType(int ordinal)
        {
            var v = Cell(ordinal);
            return v is DBNull ? null : v.GetType();
        }

        public override int GetOrdinal(string name)
        {
            int i = Array.FindIndex(_names, n => string.Equals(n, name, StringComparison.OrdinalIgnoreCase));
            if (i < 0) throw new IndexOutOfRangeException(name);
            return i;
        }

        public override int GetValues(object[] values)
        {
            int n = Math.Min(values.Length, _width);
            for (int i = 0; i < n; i++) values[i] = Cell(i);
            return n;
        }

        public override bool IsDBNull(int ordinal) { return Cell(ordinal) is DBNull; }
        public override string GetDataTypeName(int ordinal) { var t = GetFieldType(ordinal); return t == null ? "" : t.Name; }
        public override bool GetBoolean(int ordinal) { return Convert.ToBoolean(Cell(ordinal)); }
        public override byte GetByte(int ordinal) { return Convert.ToByte(Cell(ordinal)); }
        public override char GetChar(int ordinal) { return Convert.ToChar(Cell(ordinal)); }
        public override DateTime GetDateTime(int ordinal) { return Convert.ToDateTime(Cell(ordinal)); }
        public override decimal GetDecimal(int ordinal) { return Convert.ToDecimal(Cell(ordinal)); }
        public override double GetDouble(int ordinal) { return Convert.ToDouble(Cell(ordinal)); }
        public override float GetFloat(int ordinal) { return Convert.ToSingle(Cell(ordinal)); }
        public override Guid GetGuid(int ordinal) { return new Guid(Convert.ToString(Cell(ordinal))); }
        public override short GetInt16(int ordinal) { return Convert.ToInt16(Cell(ordinal)); }
        public override int GetInt32(int ordinal) { return Convert.ToInt32(Cell(ordinal)); }
        public override long GetInt64(int ordinal) { return Convert.ToInt64(Cell(ordinal)); }
        public override string GetString(int ordinal) { return Convert.ToString(Cell(ordinal)); }
        public override long GetBytes(int ordinal, long dataOffset, byte[] buffer, int bufferOffset, int length) { throw new NotSupportedException(); }
        public override long GetChars(int ordinal, long dataOffset, char[] buffer, int bufferOffset, int length) { throw new NotSupportedException(); }

        public override int Depth { get { return 0; } }
        public override bool HasRows { get { return _rows.Count > _firstRow; } }
        public override bool IsClosed { get { return _closed; } }
        public override int RecordsAffected { get { return -1; } }
        public override bool NextResult() { return false; }
        public override void Close() { _closed = true; }
        public override IEnumerator GetEnumerator() { return new DbEnumerator(this); }
    }
}

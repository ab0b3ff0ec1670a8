// Stands in for the shared part of the DataStreams library's Excel readers (Xls.XlsReader and
// Xlsx.XlsxReader): the workbook is read once through ExcelDataReader, then one sheet at a time
// is offered as headers, records and a table of text.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;

namespace DataStreams.Common
{
    public class ExcelReaderSettings
    {
        public bool HasHeaders = true;
        public bool CaseSensitive = true;
    }

    public abstract class ExcelSheetReader : IDisposable
    {
        private readonly List<string> _sheetNames = new List<string>();
        private readonly List<List<object[]>> _sheets = new List<List<object[]>>();
        private int _currentSheet;
        private int _row = -1;
        private string[] _values;

        public ExcelReaderSettings Settings { get; } = new ExcelReaderSettings();

        protected ExcelSheetReader(string fileName, bool openXml)
        {
            using (var stream = File.Open(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            using (var reader = openXml ? ExcelDataReader.ExcelReaderFactory.CreateOpenXmlReader(stream)
                                        : ExcelDataReader.ExcelReaderFactory.CreateBinaryReader(stream))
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
                    // Blank rows at the end of a sheet are not records.
                    while (rows.Count > 0 && Array.TrueForAll(rows[rows.Count - 1], c => CellText(c).Length == 0))
                        rows.RemoveAt(rows.Count - 1);
                    _sheetNames.Add(reader.Name);
                    _sheets.Add(rows);
                } while (reader.NextResult());
            }
        }

        public string[] SheetNames { get { return _sheetNames.ToArray(); } }

        /// <summary>Index of the sheet read; setting it starts that sheet again from its first record.</summary>
        public int CurrentSheet
        {
            get { return _currentSheet; }
            set
            {
                if (value < 0 || value >= _sheets.Count) throw new ArgumentOutOfRangeException("value");
                _currentSheet = value;
                _row = -1;
                _values = null;
            }
        }

        private List<object[]> Rows { get { return _sheets.Count == 0 ? new List<object[]>() : _sheets[_currentSheet]; } }

        private int FirstDataRow { get { return Settings.HasHeaders && Rows.Count > 0 ? 1 : 0; } }

        /// <summary>Columns up to the last named header, or up to the last filled cell without headers.</summary>
        public int ColumnCount
        {
            get
            {
                int count = 0;
                var rows = Rows;
                for (int r = 0; r < rows.Count && (r == 0 || !Settings.HasHeaders); r++)
                    for (int c = rows[r].Length - 1; c >= count; c--)
                        if (CellText(rows[r][c]).Length > 0) { count = c + 1; break; }
                return count;
            }
        }

        public string[] Headers
        {
            get
            {
                var headers = new string[ColumnCount];
                for (int i = 0; i < headers.Length; i++)
                    headers[i] = Settings.HasHeaders ? CellText(Rows[0].Length > i ? Rows[0][i] : null) : "Column" + (i + 1);
                return headers;
            }
        }

        public int HeaderCount { get { return ColumnCount; } }

        public int RecordCount { get { return Math.Max(0, Rows.Count - FirstDataRow); } }

        public bool ReadRecord()
        {
            if (_row < 0) _row = FirstDataRow - 1;
            _row++;
            if (_row >= Rows.Count) { _values = null; _row = Rows.Count; return false; }
            _values = RowText(Rows[_row], ColumnCount);
            return true;
        }

        public string[] Values { get { return _values; } }

        public string this[int index]
        {
            get
            {
                if (_values == null) throw new InvalidOperationException("No current record.");
                return _values[index];
            }
        }

        public string this[string headerName]
        {
            get
            {
                var headers = Headers;
                var comparison = Settings.CaseSensitive ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
                for (int i = 0; i < headers.Length; i++)
                    if (string.Equals(headers[i], headerName, comparison)) return this[i];
                throw new ArgumentException("Column '" + headerName + "' is not among the headers.");
            }
        }

        /// <summary>
        /// The current sheet as a table of text. Repeated header names make every column
        /// Column1, Column2 and so on; a blank header is named after its position.
        /// </summary>
        public DataTable Table
        {
            get
            {
                var headers = Headers;
                var seen = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
                bool repeated = false;
                foreach (var h in headers) if (h.Length > 0 && !seen.Add(h)) repeated = true;
                var table = new DataTable(_sheetNames.Count > 0 ? _sheetNames[_currentSheet] : "");
                for (int i = 0; i < headers.Length; i++)
                    table.Columns.Add(repeated || headers[i].Length == 0 ? "Column" + (i + 1) : headers[i], typeof(string));
                for (int r = FirstDataRow; r < Rows.Count; r++)
                    table.Rows.Add(RowText(Rows[r], headers.Length));
                return table;
            }
        }

        public void Close()
        {
            _values = null;
        }

        public void Dispose() { Close(); }

        private static string[] RowText(object[] cells, int count)
        {
            var values = new string[count];
            for (int i = 0; i < count; i++) values[i] = CellText(i < cells.Length ? cells[i] : null);
            return values;
        }

        internal static string CellText(object cell)
        {
            if (cell == null || cell is DBNull) return "";
            if (cell is DateTime)
            {
                var d = (DateTime)cell;
                return d.TimeOfDay == TimeSpan.Zero ? d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
                                                    : d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
            }
            return Convert.ToString(cell, CultureInfo.InvariantCulture);
        }
    }
}

// Stands in for DataStreams.Csv.CsvReader of the DataStreams library: reads a delimited text file
// or stream record by record, with headers, through CsvHelper's parser.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Text;
using CsvHelper;
using CsvHelper.Configuration;

namespace DataStreams.Csv
{
    public class CsvReaderSettings
    {
        public bool CaseSensitive = true;
        public char Delimiter = ',';
        public char TextQualifier = '"';
    }

    public class CsvReader : IDisposable
    {
        private TextReader _text;
        private CsvParser _parser;
        private string[] _headers;
        private string[] _values;
        private Dictionary<string, int> _index;
        private bool _indexCaseSensitive;

        public CsvReaderSettings Settings { get; } = new CsvReaderSettings();

        public CsvReader(string fileName) : this(fileName, ',', null) { }

        public CsvReader(string fileName, char delimiter) : this(fileName, delimiter, null) { }

        public CsvReader(string fileName, char delimiter, Encoding encoding)
        {
            Settings.Delimiter = delimiter;
            _text = new StreamReader(fileName, encoding ?? Encoding.Default, true);
        }

        public CsvReader(Stream stream, Encoding encoding) : this(stream, ',', encoding) { }

        public CsvReader(Stream stream, char delimiter, Encoding encoding)
        {
            Settings.Delimiter = delimiter;
            _text = new StreamReader(stream, encoding ?? Encoding.Default, true);
        }

        private CsvParser Parser
        {
            get
            {
                if (_parser == null)
                {
                    // Settings may change after construction, so the parser is built on first use.
                    var config = new CsvConfiguration(CultureInfo.InvariantCulture)
                    {
                        Delimiter = Settings.Delimiter.ToString(),
                        Quote = Settings.TextQualifier,
                        Escape = Settings.TextQualifier,
                        BadDataFound = null,
                        MissingFieldFound = null,
                        IgnoreBlankLines = true,
                        DetectColumnCountChanges = false,
                    };
                    _parser = new CsvParser(_text, config);
                }
                return _parser;
            }
        }

        /// <summary>Reads the next record as the header row.</summary>
        public bool ReadHeaders()
        {
            if (!Parser.Read()) { _headers = new string[0]; return false; }
            _headers = Parser.Record;
            _index = null;
            return true;
        }

        public string[] Headers { get { return _headers; } }

        public int HeaderCount { get { return _headers == null ? 0 : _headers.Length; } }

        public bool ReadRecord()
        {
            if (Parser.Read()) { _values = Parser.Record; return true; }
            _values = null;
            return false;
        }

        public string[] Values { get { return _values; } }

        /// <summary>The text of the current record as it stood in the file.</summary>
        public string RawRecord { get { return _parser == null ? "" : _parser.RawRecord.TrimEnd('\r', '\n'); } }

        public string this[int index]
        {
            get
            {
                if (_values == null) throw new InvalidOperationException("No current record.");
                if (index < _values.Length) return _values[index];
                if (index < HeaderCount) return "";
                throw new IndexOutOfRangeException("Column " + index + " is beyond the record.");
            }
        }

        public string this[string headerName]
        {
            get
            {
                int i = IndexOf(headerName);
                if (i < 0) throw new ArgumentException("Column '" + headerName + "' is not among the headers.");
                return this[i];
            }
        }

        private int IndexOf(string name)
        {
            if (_headers == null) return -1;
            if (_index == null || _indexCaseSensitive != Settings.CaseSensitive)
            {
                _indexCaseSensitive = Settings.CaseSensitive;
                _index = new Dictionary<string, int>(Settings.CaseSensitive ? StringComparer.Ordinal : StringComparer.OrdinalIgnoreCase);
                for (int i = 0; i < _headers.Length; i++)
                    if (!_index.ContainsKey(_headers[i])) _index.Add(_headers[i], i);
            }
            int found;
            return _index.TryGetValue(name ?? "", out found) ? found : -1;
        }

        /// <summary>
        /// Reads the rest of the file into a table of text columns. The headers are read first if
        /// that has not been done; blank or repeated headers get a column name of their position.
        /// </summary>
        public DataTable ReadToEnd()
        {
            if (_headers == null) ReadHeaders();
            var table = new DataTable();
            for (int i = 0; i < _headers.Length; i++)
            {
                string name = _headers[i];
                if (name.Length == 0 || table.Columns.Contains(name)) name = "Column" + (i + 1);
                while (table.Columns.Contains(name)) name = name + "_";
                table.Columns.Add(name, typeof(string));
            }
            table.BeginLoadData();
            while (ReadRecord())
            {
                var row = new object[table.Columns.Count];
                for (int i = 0; i < row.Length; i++) row[i] = i < _values.Length ? _values[i] : "";
                table.LoadDataRow(row, true);
            }
            table.EndLoadData();
            return table;
        }

        public void Close()
        {
            if (_parser != null) { _parser.Dispose(); _parser = null; }
            if (_text != null) { _text.Dispose(); _text = null; }
        }

        public void Dispose() { Close(); }
    }
}

// Stands in for DataStreams.Csv.CsvWriter of the DataStreams library: writes delimited records to a
// file or stream through CsvHelper's writer, with the qualifier and quoting the caller sets.
using System;
using System.Globalization;
using System.IO;
using System.Text;
using CsvHelper.Configuration;

namespace DataStreams.Csv
{
    public class CsvWriterSettings
    {
        public char Delimiter = ',';
        public char TextQualifier = '"';
        /// <summary>Wrap every value in the qualifier, not only those that need it.</summary>
        public bool ForceQualifier = false;
    }

    public class CsvWriter : IDisposable
    {
        private StreamWriter _text;
        private CsvHelper.CsvWriter _writer;
        private readonly bool _onStream;

        public CsvWriterSettings Settings { get; } = new CsvWriterSettings();

        public CsvWriter(string fileName) : this(fileName, ',', new UTF8Encoding(false)) { }

        public CsvWriter(string fileName, char delimiter, Encoding encoding)
        {
            Settings.Delimiter = delimiter;
            _text = new StreamWriter(fileName, false, encoding ?? new UTF8Encoding(false));
        }

        /// <summary>On a caller's stream each record is flushed at once, so the stream's length
        /// follows the rows written; the stream stays open until Close.</summary>
        public CsvWriter(Stream stream, char delimiter, Encoding encoding)
        {
            Settings.Delimiter = delimiter;
            _text = new StreamWriter(stream, encoding ?? new UTF8Encoding(false));
            _onStream = true;
        }

        private CsvHelper.CsvWriter Writer
        {
            get
            {
                if (_writer == null)
                {
                    // Settings may change after construction, so the writer is built on first use.
                    var config = new CsvConfiguration(CultureInfo.InvariantCulture)
                    {
                        Delimiter = Settings.Delimiter.ToString(),
                        Quote = Settings.TextQualifier,
                        Escape = Settings.TextQualifier,
                        NewLine = "\r\n",
                    };
                    if (Settings.ForceQualifier) config.ShouldQuote = args => true;
                    _writer = new CsvHelper.CsvWriter(_text, config, true);
                }
                return _writer;
            }
        }

        public void Write(string value) { Writer.WriteField(value ?? ""); }

        public void EndRecord()
        {
            Writer.NextRecord();
            if (_onStream) Flush();
        }

        public void WriteRecord(string[] values)
        {
            if (values != null)
                foreach (var v in values) Writer.WriteField(v ?? "");
            EndRecord();
        }

        public void Flush()
        {
            if (_writer != null) _writer.Flush();
            if (_text != null) _text.Flush();
        }

        public void Close()
        {
            if (_text == null) return;
            Flush();
            if (_writer != null) { _writer.Dispose(); _writer = null; }
            _text.Dispose();
            _text = null;
        }

        public void Dispose() { Close(); }
    }
}

// Stands in for the exporter of the outside grid library Janus.Windows.GridEX (namespace Janus.Windows.GridEX.Export):
// writes the rows of a grid as an Excel XML spreadsheet (SpreadsheetML), with the row and cell colours of FormattingRow.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Text;
using System.Xml;

namespace Janus.Windows.GridEX.Export
{
    public class GridEXExporter : Component
    {
        public GridEXExporter() { }
        public GridEXExporter(IContainer container) { container?.Add(this); }
        public GridEX GridEX { get; set; }
        public bool IncludeHeaders { get; set; } = true;
        public bool IncludeChildTables { get; set; }
        public bool IncludeCollapsedRows { get; set; }
        public bool IncludeFormatStyle { get; set; } = true;
        public string SheetName { get; set; }

        private readonly Dictionary<string, string> _styles = new Dictionary<string, string>();

        /// <summary>Writes the grid to the stream (left open) as one worksheet.</summary>
        public void Export(Stream stream)
        {
            if (GridEX == null) throw new InvalidOperationException("GridEX is not set.");
            _styles.Clear();
            var rows = new StringBuilder();
            using (var sw = new StringWriter(rows))
            using (var xw = XmlWriter.Create(sw, new XmlWriterSettings { OmitXmlDeclaration = true, ConformanceLevel = ConformanceLevel.Fragment }))
            {
                var root = GridEX.RootTable;
                if (root != null)
                {
                    if (IncludeHeaders) Header(xw, root, 0);
                    foreach (var r in GridEX.GetRows()) WriteRow(xw, r);
                }
            }
            var ws = new XmlWriterSettings { Encoding = new UTF8Encoding(false), Indent = true, CloseOutput = false };
            using (var xw = XmlWriter.Create(stream, ws))
            {
                const string ss = "urn:schemas-microsoft-com:office:spreadsheet";
                xw.WriteStartDocument();
                xw.WriteProcessingInstruction("mso-application", "progid=\"Excel.Sheet\"");
                xw.WriteStartElement("Workbook", ss);
                xw.WriteAttributeString("xmlns", "ss", null, ss);
                xw.WriteStartElement("Styles", ss);
                xw.WriteStartElement("Style", ss); xw.WriteAttributeString("ss", "ID", ss, "hdr");
                xw.WriteStartElement("Font", ss); xw.WriteAttributeString("ss", "Bold", ss, "1"); xw.WriteEndElement();
                Interior(xw, ss, SystemColors.Control);
                xw.WriteEndElement();
                foreach (var kv in _styles)
                {
                    var parts = kv.Key.Split('|');
                    xw.WriteStartElement("Style", ss); xw.WriteAttributeString("ss", "ID", ss, kv.Value);
                    xw.WriteStartElement("Font", ss);
                    if (parts[2] == "1") xw.WriteAttributeString("ss", "Bold", ss, "1");
                    if (parts[3] == "1") xw.WriteAttributeString("ss", "Italic", ss, "1");
                    if (parts[1].Length > 0) xw.WriteAttributeString("ss", "Color", ss, parts[1]);
                    xw.WriteEndElement();
                    if (parts[0].Length > 0) { xw.WriteStartElement("Interior", ss); xw.WriteAttributeString("ss", "Color", ss, parts[0]); xw.WriteAttributeString("ss", "Pattern", ss, "Solid"); xw.WriteEndElement(); }
                    xw.WriteEndElement();
                }
                xw.WriteEndElement();
                xw.WriteStartElement("Worksheet", ss);
                xw.WriteAttributeString("ss", "Name", ss, Sheet(SheetName ?? GridEX.RootTable?.Key));
                xw.WriteStartElement("Table", ss);
                xw.WriteRaw(rows.ToString());
                xw.WriteEndElement();
                xw.WriteEndElement();
                xw.WriteEndElement();
                xw.WriteEndDocument();
            }
        }

        private static void Interior(XmlWriter xw, string ss, Color c)
        {
            xw.WriteStartElement("Interior", ss);
            xw.WriteAttributeString("ss", "Color", ss, Hex(c));
            xw.WriteAttributeString("ss", "Pattern", ss, "Solid");
            xw.WriteEndElement();
        }

        private static string Hex(Color c) => c.IsEmpty ? "" : "#" + c.R.ToString("X2") + c.G.ToString("X2") + c.B.ToString("X2");
        private static string Sheet(string name)
        {
            name = string.IsNullOrEmpty(name) ? "Sheet1" : name;
            foreach (var ch in new[] { ':', '\\', '/', '?', '*', '[', ']' }) name = name.Replace(ch, '_');
            return name.Length > 31 ? name.Substring(0, 31) : name;
        }

        private void Header(XmlWriter xw, GridEXTable t, int indent)
        {
            xw.WriteStartElement("Row");
            for (int i = 0; i < indent; i++) Cell(xw, "", null);
            foreach (var c in GridEX.VisibleColumns(t)) Cell(xw, c.Caption, "hdr");
            xw.WriteEndElement();
        }

        private void WriteRow(XmlWriter xw, GridEXRow r)
        {
            if (IncludeFormatStyle) GridEX.EnsureFormatted(r);
            if (r.RowType == RowType.GroupHeader)
            {
                xw.WriteStartElement("Row");
                for (int i = 0; i < r.Level; i++) Cell(xw, "", null);
                Cell(xw, (r.GroupColumn?.Caption ?? "") + ": " + r.GroupCaption, "hdr");
                xw.WriteEndElement();
                if (r.Expanded || IncludeCollapsedRows) foreach (var k in r.GetChildRows()) WriteRow(xw, k);
                return;
            }
            if (r.RowType != RowType.Record) return;
            int indent = r.Parent != null && r.Parent.RowType == RowType.Record ? r.Level : 0;
            xw.WriteStartElement("Row");
            for (int i = 0; i < indent; i++) Cell(xw, "", null);
            foreach (var c in GridEX.VisibleColumns(r.Table))
            {
                var cell = r.Cells[c];
                object v = cell.Value;
                string style = IncludeFormatStyle ? StyleOf(r, cell) : null;
                if (c.ValueList.Count == 0 && string.IsNullOrEmpty(c.FormatString) && IsNumber(v)) Cell(xw, Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture), style, "Number");
                else Cell(xw, cell.Text, style);
            }
            xw.WriteEndElement();
            if (IncludeChildTables && GridEX.Hierarchical && r.Table.ChildTables.Count > 0 && (r.Expanded || IncludeCollapsedRows))
            {
                GridEXTable last = null;
                foreach (var k in r.GetChildRows())
                {
                    if (IncludeHeaders && k.Table != last) { Header(xw, k.Table, k.Level); last = k.Table; }
                    WriteRow(xw, k);
                }
            }
        }

        private string StyleOf(GridEXRow r, GridEXCell cell)
        {
            var st = new GridEXFormatStyle();
            r.Table.RowFormatStyle?.ApplyTo(st);
            cell.Column.CellStyle?.ApplyTo(st);
            r.RowStyle?.ApplyTo(st);
            cell.FormatStyle?.ApplyTo(st);
            string key = Hex(st.BackColor) + "|" + Hex(st.ForeColor) + "|" + (st.FontBold == TriState.True ? "1" : "0") + "|" + (st.FontItalic == TriState.True ? "1" : "0");
            if (key == "||0|0") return null;
            if (!_styles.TryGetValue(key, out var id)) _styles[key] = id = "s" + (_styles.Count + 1);
            return id;
        }

        private static bool IsNumber(object v) => v is int || v is long || v is short || v is decimal || v is double || v is float || v is byte;

        private static void Cell(XmlWriter xw, string text, string style, string type = "String")
        {
            xw.WriteStartElement("Cell");
            if (style != null) xw.WriteAttributeString("ss", "StyleID", "urn:schemas-microsoft-com:office:spreadsheet", style);
            xw.WriteStartElement("Data");
            xw.WriteAttributeString("ss", "Type", "urn:schemas-microsoft-com:office:spreadsheet", type);
            xw.WriteString(text ?? "");
            xw.WriteEndElement();
            xw.WriteEndElement();
        }
    }
}

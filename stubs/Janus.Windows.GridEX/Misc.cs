// Stands in for the print document and field chooser of the outside grid library Janus.Windows.GridEX.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace Janus.Windows.GridEX
{
    /// <summary>Prints the shown rows of a grid as text lines, one cell after the other, page by page.</summary>
    [DesignerCategory("Code")]
    public class GridEXPrintDocument : PrintDocument
    {
        private int _next;
        public GridEX GridEX { get; set; }
        public string PageHeaderCenter { get; set; }

        protected override void OnBeginPrint(PrintEventArgs e) { _next = 0; base.OnBeginPrint(e); }

        protected override void OnPrintPage(PrintPageEventArgs e)
        {
            base.OnPrintPage(e);
            if (GridEX == null) { e.HasMorePages = false; return; }
            var font = GridEX.Font;
            float y = e.MarginBounds.Top, lh = font.GetHeight(e.Graphics) + 2;
            if (!string.IsNullOrEmpty(PageHeaderCenter)) { e.Graphics.DrawString(PageHeaderCenter, font, Brushes.Black, e.MarginBounds.Left, y); y += lh * 2; }
            int count = GridEX.RowCount;
            while (_next < count && y + lh <= e.MarginBounds.Bottom)
            {
                var r = GridEX.GetRow(_next++);
                string line;
                if (r.RowType == RowType.GroupHeader) line = (r.GroupColumn?.Caption ?? "") + ": " + r.GroupCaption;
                else
                {
                    var parts = new System.Collections.Generic.List<string>();
                    foreach (var c in GridEX.VisibleColumns(r.Table)) parts.Add(r.Cells[c].Text);
                    line = string.Join("    ", parts);
                }
                e.Graphics.DrawString(line, font, Brushes.Black, new RectangleF(e.MarginBounds.Left + r.Level * 12, y, e.MarginBounds.Width, lh));
                y += lh;
            }
            e.HasMorePages = _next < count;
        }
    }

    /// <summary>Lists the hidden columns of a grid's root table; a double click shows the column again.</summary>
    [DesignerCategory("Code")]
    public class GridEXFieldChooserControl : ListBox
    {
        private GridEX _grid;
        public GridEX GridEX { get => _grid; set { _grid = value; Fill(); } }

        public void Fill()
        {
            Items.Clear();
            if (_grid?.RootTable == null) return;
            foreach (var c in _grid.RootTable.Columns) if (!c.Visible) Items.Add(c);
        }

        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            if (SelectedItem is GridEXColumn c) { c.Visible = true; Fill(); }
        }
    }
}

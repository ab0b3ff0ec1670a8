// Stands in for LidorSystems.IntegralUI.Lists.TreeListView (tree with columns) from the outside IntegralUI library:
// the IntegralUI tree stand-in whose rows show each node's sub-items in the columns.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using LidorSystems.IntegralUI.Controls.Style;
using LidorSystems.IntegralUI.Lists.Style;

namespace LidorSystems.IntegralUI.Lists
{
    public enum ComparerObjectType { None, String, Numeric, DateTime, FileInfo }
    public enum ColumnContentType { Text, DC }

    public class TreeListViewColumn
    {
        public string HeaderText { get; set; } = "";
        public string FooterText { get; set; } = "";
        public int ImageIndex { get; set; } = -1;
        public object Tag { get; set; }
        public int Width { get; set; } = 100;
        public bool Selected { get; set; }
        public bool Visible { get; set; } = true;
        public ColumnContentType ContentType { get; set; }
    }

    public class TreeListViewSubItem
    {
        public TreeListViewSubItem(string text) { Text = text; }
        public string Text { get; set; }
        public object SortTag { get; set; }
    }

    public class TreeListViewNode : TreeNode
    {
        public TreeListViewNode() { }
        public TreeListViewNode(string text) : base(text) { }
        public List<TreeListViewSubItem> SubItems { get; } = new List<TreeListViewSubItem>();
    }

    public class TreeListView : TreeView
    {
        public TreeListView()
        {
            DrawMode = TreeViewDrawMode.OwnerDrawText;
            FullRowSelect = true;
        }

        /// <summary>
        /// Columns only give the cell widths and their order here. Header text, footer text, images
        /// and Visible are never drawn or applied, so a hidden column still takes its width. The
        /// IntegralUI control, by contrast, shows a header row for its columns.
        /// </summary>
        public List<TreeListViewColumn> Columns { get; } = new List<TreeListViewColumn>();
        public ImageList ColumnImageList { get; set; }
        public ColumnFormatStyle ColumnFormatStyle { get; set; } = new ColumnFormatStyle();
        public CommandButtonFormatStyle HeaderButtonFormatStyle { get; set; } = new CommandButtonFormatStyle();
        public ComparerObjectType ComparerObjectType { get; set; }
        public bool Footer { get; set; }

        public new TreeListViewNode SelectedNode
        {
            get { return base.SelectedNode as TreeListViewNode; }
            set { base.SelectedNode = value; }
        }

        /// <summary>Every node of every level, in tree order.</summary>
        public IEnumerable<TreeNode> FlatNodes => AllNodes();

        /// <summary>Draws the first sub-item beside the node's icon and each further sub-item at its column's left edge.</summary>
        protected override void OnDrawNode(DrawTreeNodeEventArgs e)
        {
            TreeListViewNode node = e.Node as TreeListViewNode;
            if (node == null || node.SubItems.Count == 0 || Columns.Count == 0) { e.DrawDefault = true; return; }
            bool sel = (e.State & TreeNodeStates.Selected) != 0;
            Color fore = sel ? SystemColors.HighlightText : (node.ForeColor.IsEmpty ? ForeColor : node.ForeColor);
            Rectangle row = new Rectangle(0, e.Bounds.Y, ClientSize.Width, e.Bounds.Height);
            Color back = sel ? SystemColors.Highlight : (node.BackColor.IsEmpty ? BackColor : node.BackColor);
            using (Brush b = new SolidBrush(back)) e.Graphics.FillRectangle(b, new Rectangle(e.Bounds.X, row.Y, row.Width - e.Bounds.X, row.Height));
            int left = 0;
            for (int i = 0; i < Columns.Count && i < node.SubItems.Count; i++)
            {
                int x = i == 0 ? e.Bounds.X : left;
                Rectangle cell = new Rectangle(x, row.Y, Math.Max(0, left + Columns[i].Width - x), row.Height);
                TextRenderer.DrawText(e.Graphics, node.SubItems[i].Text, node.NodeFont ?? Font, cell, fore,
                    TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix);
                left += Columns[i].Width;
            }
        }
    }
}

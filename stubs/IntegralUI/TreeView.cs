// Stands in for LidorSystems.IntegralUI.Lists.TreeView from the outside IntegralUI library: a System.Windows.Forms.TreeView
// whose nodes can be hidden, are kept sorted by their SortTag, are found by key or text, and whose check, expand,
// select and label-edit events carry the node as ObjectEventArgs.
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using LidorSystems.IntegralUI.Lists.Style;
using LidorSystems.IntegralUI.Style;
using WF = System.Windows.Forms;

namespace LidorSystems.IntegralUI.Lists
{
    public enum KeySearchMode { None, MatchFirstLetter, OnKeyPress, ByTextPartial, SearchAnyPosition, FindItem }
    public enum ScrollMode { Automatic, Always }
    public enum ListItemHighlightType { Rectangle, RoundedRectangle, ShowSubItemColor }

    public class TreeView : WF.TreeView, ISupportInitialize
    {
        internal int checkDepth;
        private SortOrder _sorting = SortOrder.None;
        private Collections.TreeNodeCollection _nodes;
        private string _typed = "";
        private DateTime _lastKey;

        public TreeView() { SetStyle(WF.ControlStyles.SupportsTransparentBackColor, true); _nodes = new Collections.TreeNodeCollection(this); }

        public new event ObjectEventHandler AfterCheck;
        public new event ObjectEventHandler AfterSelect;
        public new event ObjectCancelEventHandler BeforeExpand;
        public new event ObjectEditEventHandler AfterLabelEdit;
        public event ObjectEventHandler NodeAdded;
        public event EventHandler ScrollPosChanged;

        public new Collections.TreeNodeCollection Nodes => _nodes;

        public new TreeNode SelectedNode
        {
            get { return base.SelectedNode as TreeNode; }
            set { base.SelectedNode = value; }
        }

        /// <summary>Order of the nodes by SortTag (their text when it has none); setting it sorts every level.</summary>
        public SortOrder Sorting
        {
            get { return _sorting; }
            set
            {
                _sorting = value;
                BeginUpdate();
                _nodes.Sort(this);
                foreach (TreeNode n in AllNodes()) n.Nodes.Sort(this);
                EndUpdate();
            }
        }

        public KeySearchMode KeySearchMode { get; set; }
        public TreeViewFormatStyle FormatStyle { get; set; } = new TreeViewFormatStyle();
        public ListItemFormatStyle NodeFormatStyle { get; set; } = new ListItemFormatStyle();
        public Panel ContentPanel { get; } = new Panel();
        public bool AllowSelectionCheck { get; set; }
        public bool AllowDrag { get; set; } = true;
        public bool AllowThemeExtend { get; set; }
        public bool UseTheme { get; set; }
        public bool ScrollBarUseTheme { get; set; }
        public VisualStyle ScrollBarVisualStyle { get; set; }
        public bool ShowStateImages { get; set; } = true;
        public bool ShowDropMarker { get; set; }
        public bool ShowHorizontalScroll { get; set; } = true;
        public bool ShowVerticalScroll { get; set; } = true;
        public bool ShowToolTips { get { return ShowNodeToolTips; } set { ShowNodeToolTips = value; } }
        public ScrollMode ScrollMode { get; set; }
        public DragDropMode DragDropMode { get; set; }
        public ListItemHighlightType ItemHighlightType { get; set; }
        public Controls.WheelSpeed MouseWheelSpeed { get; set; }
        public int NodeSpacing { get; set; }
        public BackgroundProcessStyle BackgroundProcessStyle { get; set; } = new BackgroundProcessStyle();
        /// <summary>Kept as set; the tree keeps the Windows Forms indent of its levels.</summary>
        public new int Indent { get; set; }

        public void BeginInit() { }
        public void EndInit() { }

        public void SuspendUpdate() { BeginUpdate(); }
        public void ResumeUpdate() { EndUpdate(); }
        public void UpdateLayout() { Invalidate(); Update(); }

        public void EnsureVisible(TreeNode node) { node?.EnsureVisible(); }

        public new TreeNode GetNodeAt(Point pt) => base.GetNodeAt(pt) as TreeNode;
        public new TreeNode GetNodeAt(int x, int y) => base.GetNodeAt(x, y) as TreeNode;

        /// <summary>The scroll offset in pixels: the shown rows above the top row times the row height.</summary>
        public Point GetScrollPos()
        {
            int rows = 0;
            for (WF.TreeNode n = TopNode?.PrevVisibleNode; n != null; n = n.PrevVisibleNode) rows++;
            return new Point(0, rows * ItemHeight);
        }

        /// <summary>Finds a node at any level, hidden ones included: by key when no criteria is given. A text that
        /// starts with the path separator is a full path from the root, such as "\Account\Name".</summary>
        public TreeNode FindNode(string value) => FindNode(value, ListSearchCriteria.Key);

        public TreeNode FindNode(string value, ListSearchCriteria criteria)
        {
            foreach (TreeNode n in AllNodes())
            {
                string s = criteria == ListSearchCriteria.Key ? n.Key : criteria == ListSearchCriteria.Name ? n.Name
                    : value != null && value.StartsWith(PathSeparator) ? PathSeparator + n.FullPath : n.Text;
                if (string.Equals(s, value, StringComparison.OrdinalIgnoreCase)) return n;
            }
            return null;
        }

        /// <summary>Finds a node by its text; the flags choose whether child levels are searched and case matters.</summary>
        public TreeNode FindNode(string text, bool includeSubNodes, bool matchCase)
        {
            StringComparison cmp = matchCase ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            foreach (TreeNode n in includeSubNodes ? AllNodes() : _nodes.Cast<TreeNode>())
                if (string.Equals(n.Text, text, cmp)) return n;
            return null;
        }

        /// <summary>Every node, depth first, hidden ones included.</summary>
        public IEnumerable<TreeNode> AllNodes()
        {
            foreach (TreeNode root in _nodes)
                foreach (TreeNode n in root.SelfAndDescendants()) yield return n;
        }

        internal int Compare(TreeNode a, TreeNode b)
        {
            int c = string.Compare(Convert.ToString(a.SortTag ?? a.Text), Convert.ToString(b.SortTag ?? b.Text), StringComparison.OrdinalIgnoreCase);
            return _sorting == SortOrder.Descending ? -c : c;
        }

        internal void RaiseAfterCheck(TreeNode node) { AfterCheck?.Invoke(this, new ObjectEventArgs(node)); }
        internal void RaiseNodeAdded(TreeNode node) { NodeAdded?.Invoke(this, new ObjectEventArgs(node)); }

        protected override void OnAfterCheck(TreeViewEventArgs e)
        {
            base.OnAfterCheck(e);
            // Checks set through TreeNode.Checked raise AfterCheck there; this passes on clicks on a check box.
            if (checkDepth == 0 && e.Node is TreeNode node) RaiseAfterCheck(node);
        }

        protected override void OnAfterSelect(TreeViewEventArgs e)
        {
            base.OnAfterSelect(e);
            AfterSelect?.Invoke(this, new ObjectEventArgs(e.Node));
        }

        protected override void OnBeforeExpand(TreeViewCancelEventArgs e)
        {
            base.OnBeforeExpand(e);
            ObjectCancelEventArgs args = new ObjectCancelEventArgs(e.Node);
            BeforeExpand?.Invoke(this, args);
            e.Cancel = args.Cancel;
        }

        protected override void OnAfterLabelEdit(NodeLabelEditEventArgs e)
        {
            base.OnAfterLabelEdit(e);
            ObjectEditEventArgs args = new ObjectEditEventArgs(e.Node, e.Label);
            AfterLabelEdit?.Invoke(this, args);
            if (args.Cancel) e.CancelEdit = true;
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            ScrollPosChanged?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Type-ahead: selects the next shown node whose text matches the keys typed within a second.</summary>
        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (e.Handled || KeySearchMode == KeySearchMode.None || char.IsControl(e.KeyChar)) return;
            bool partial = KeySearchMode == KeySearchMode.ByTextPartial || KeySearchMode == KeySearchMode.SearchAnyPosition;
            _typed = partial && (DateTime.Now - _lastKey).TotalSeconds < 1 ? _typed + e.KeyChar : e.KeyChar.ToString();
            _lastKey = DateTime.Now;
            List<WF.TreeNode> shown = new List<WF.TreeNode>();
            for (WF.TreeNode n = base.Nodes.Count > 0 ? base.Nodes[0] : null; n != null; n = n.NextVisibleNode) shown.Add(n);
            int start = base.SelectedNode == null ? 0 : shown.IndexOf(base.SelectedNode) + (_typed.Length == 1 ? 1 : 0);
            for (int i = 0; i < shown.Count; i++)
            {
                WF.TreeNode n = shown[(Math.Max(start, 0) + i) % shown.Count];
                bool hit = KeySearchMode == KeySearchMode.SearchAnyPosition
                    ? n.Text.IndexOf(_typed, StringComparison.OrdinalIgnoreCase) >= 0
                    : n.Text.StartsWith(_typed, StringComparison.OrdinalIgnoreCase);
                if (hit) { base.SelectedNode = n; n.EnsureVisible(); e.Handled = true; break; }
            }
        }
    }
}

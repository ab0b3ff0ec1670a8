// Stands in for Crownwood.DotNetMagic.Controls.TreeControl and Node from the outside DotNetMagic library: a
// System.Windows.Forms.TreeView whose nodes carry a key and may show a radio button (one checked node per level).
using System;
using System.Drawing;
using System.Windows.Forms;
using WF = System.Windows.Forms;

namespace Crownwood.DotNetMagic.Controls
{
    public enum NodeCheckStates { None, Check, ThreeStateCheck, Radio }
    public enum ClickExpandAction { None, Expand, Toggle }

    public class Node : WF.TreeNode
    {
        private NodeCheckStates _checkStates;
        private bool _checked;

        public Node() { }
        public Node(string text) : base(text) { }

        public string Key { get; set; }
        public new NodeCollection Nodes => new NodeCollection(base.Nodes);

        public NodeCheckStates CheckStates
        {
            get { return _checkStates; }
            set { _checkStates = value; ShowState(); }
        }

        /// <summary>The radio state; checking a radio node unchecks the other radio nodes beside it.</summary>
        public new bool Checked
        {
            get { return _checked; }
            set
            {
                _checked = value;
                if (value && _checkStates == NodeCheckStates.Radio)
                {
                    WF.TreeNodeCollection siblings = base.Parent != null ? base.Parent.Nodes : base.TreeView?.Nodes;
                    if (siblings != null)
                        foreach (WF.TreeNode n in siblings)
                            if (n != this && n is Node other && other._checked) { other._checked = false; other.ShowState(); }
                }
                ShowState();
            }
        }

        public void Select() { if (TreeView != null) TreeView.SelectedNode = this; }

        private void ShowState()
        {
            // Every state other than None shows the radio button images here, so Check and
            // ThreeStateCheck nodes look like radio buttons and have no third state, while
            // DotNetMagic draws check boxes for those states.
            StateImageIndex = _checkStates == NodeCheckStates.None ? -1 : (_checked ? 1 : 0);
        }
    }

    /// <summary>The child nodes of a node or of the tree.</summary>
    public class NodeCollection : System.Collections.IEnumerable
    {
        private readonly WF.TreeNodeCollection _nodes;
        internal NodeCollection(WF.TreeNodeCollection nodes) { _nodes = nodes; }

        public int Count => _nodes.Count;
        public Node this[int index] => (Node)_nodes[index];
        public int Add(Node node) => _nodes.Add(node);
        public void Clear() => _nodes.Clear();
        public System.Collections.IEnumerator GetEnumerator() => _nodes.GetEnumerator();
    }

    public class TreeControl : WF.TreeView
    {
        public TreeControl()
        {
            ShowLines = true;
            // State images 0 and 1 are the radio button off and on.
            StateImageList = new ImageList { ImageSize = new Size(16, 16), ColorDepth = ColorDepth.Depth32Bit };
            StateImageList.Images.Add(RadioImage(false));
            StateImageList.Images.Add(RadioImage(true));
        }

        public bool AutoEdit { get { return LabelEdit; } set { LabelEdit = value; } }
        public ClickExpandAction DoubleClickExpand { get; set; } = ClickExpandAction.Toggle;
        public Node FocusNode { get { return SelectedNode; } set { SelectedNode = value; } }
        public Color HotBackColor { get; set; }
        public Color HotForeColor { get; set; }
        public Color SelectedNoFocusBackColor { get; set; }

        public new NodeCollection Nodes => new NodeCollection(base.Nodes);

        public new Node SelectedNode
        {
            get { return base.SelectedNode as Node; }
            set { base.SelectedNode = value; }
        }

        /// <summary>The node of the given key at any level, or Nothing.</summary>
        public Node GetNodeFromKey(object key) => Find(base.Nodes, Convert.ToString(key));

        private static Node Find(WF.TreeNodeCollection nodes, string key)
        {
            foreach (WF.TreeNode n in nodes)
            {
                if (n is Node node && node.Key == key) return node;
                Node found = Find(n.Nodes, key);
                if (found != null) return found;
            }
            return null;
        }

        private static Bitmap RadioImage(bool on)
        {
            Bitmap bmp = new Bitmap(16, 16);
            using (Graphics g = Graphics.FromImage(bmp))
            {
                g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                g.FillEllipse(Brushes.White, 2, 2, 12, 12);
                g.DrawEllipse(Pens.DimGray, 2, 2, 12, 12);
                if (on) g.FillEllipse(Brushes.Black, 5, 5, 6, 6);
            }
            return bmp;
        }

        private bool _doubleClicking;

        /// <summary>A click left of a radio node's icon and text sets its radio button.</summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            Node node = base.GetNodeAt(e.Location) as Node;
            if (node == null || node.CheckStates == NodeCheckStates.None) return;
            int iconLeft = node.Bounds.Left - (ImageList != null ? ImageList.ImageSize.Width + 3 : 0);
            if (e.X < iconLeft && e.X >= iconLeft - 20) node.Checked = true;
        }

        protected override void WndProc(ref Message m)
        {
            // A double click (WM_LBUTTONDBLCLK) toggles the node only when DoubleClickExpand asks for it.
            _doubleClicking = m.Msg == 0x203 && DoubleClickExpand == ClickExpandAction.None;
            try { base.WndProc(ref m); } finally { _doubleClicking = false; }
        }

        protected override void OnBeforeExpand(TreeViewCancelEventArgs e)
        {
            base.OnBeforeExpand(e);
            if (_doubleClicking) e.Cancel = true;
        }

        protected override void OnBeforeCollapse(TreeViewCancelEventArgs e)
        {
            base.OnBeforeCollapse(e);
            if (_doubleClicking) e.Cancel = true;
        }
    }
}

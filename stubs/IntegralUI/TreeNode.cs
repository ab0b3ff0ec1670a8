// Stands in for LidorSystems.IntegralUI.Lists.TreeNode and its node collection, from the outside IntegralUI library.
// A node is a System.Windows.Forms.TreeNode; its collection keeps every child (hidden ones too) in sort order and
// shows the visible ones in the Windows Forms tree.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;
using LidorSystems.IntegralUI.Lists.Style;
using WF = System.Windows.Forms;

namespace LidorSystems.IntegralUI.Lists
{
    public enum ListSearchCriteria { Key, Text, Name }

    public class TreeNode : WF.TreeNode
    {
        internal Collections.TreeNodeCollection owner;
        private Collections.TreeNodeCollection _nodes;
        private bool _visible = true;
        private ListItemColorStyle _normalStyle;

        public TreeNode() { }
        public TreeNode(string text) : base(text) { }

        public string Key { get; set; } = "";
        public object SortTag { get; set; }
        public bool StyleFromParent { get; set; } = true;
        /// <summary>
        /// CheckBoxVisible and the selected, focused and hover styles are only stored in this stub:
        /// every node still shows a check box when the tree has them, and these styles change no
        /// drawing, unlike IntegralUI, which hides the check box of a single node and paints a node
        /// with these styles.
        /// </summary>
        public bool CheckBoxVisible { get; set; } = true;
        public ListItemColorStyle SelectedStyle { get; set; }
        public ListItemColorStyle FocusedStyle { get; set; }
        public ListItemColorStyle HoverStyle { get; set; }
        public string ToolTip { get { return ToolTipText; } set { ToolTipText = value; } }

        public new Collections.TreeNodeCollection Nodes => _nodes ?? (_nodes = new Collections.TreeNodeCollection(this));
        public new TreeNode Parent => owner?.OwnerNode;
        public new TreeView TreeView => owner?.Tree;
        public new int Level => Parent == null ? 0 : Parent.Level + 1;
        public new TreeNode FirstNode => Nodes.Count > 0 ? Nodes[0] : null;
        public bool HasChildren => Nodes.Count > 0;
        /// <summary>The texts from the root down to this node, joined by the tree's path separator.</summary>
        public new string FullPath => Parent == null ? Text : Parent.FullPath + (TreeView?.PathSeparator ?? "\\") + Text;

        public new int GetNodeCount(bool includeSubTrees)
        {
            int n = Nodes.Count;
            if (includeSubTrees) foreach (TreeNode c in Nodes) n += c.GetNodeCount(true);
            return n;
        }

        /// <summary>The check; every change raises the tree's AfterCheck, also for a hidden node.</summary>
        public new bool Checked
        {
            get { return base.Checked; }
            set
            {
                if (base.Checked == value) return;
                TreeView tv = TreeView;
                if (tv != null) tv.checkDepth++;
                try { base.Checked = value; } finally { if (tv != null) tv.checkDepth--; }
                tv?.RaiseAfterCheck(this);
            }
        }

        public bool Selected
        {
            get { return IsSelected; }
            set { TreeView tv = TreeView; if (tv != null && value) tv.SelectedNode = this; }
        }

        /// <summary>A hidden node stays in its parent's Nodes but is taken out of the shown tree.</summary>
        public bool Visible
        {
            get { return _visible; }
            set { if (_visible == value) return; _visible = value; owner?.ShowOrHide(this); }
        }

        public ListItemColorStyle NormalStyle
        {
            get
            {
                if (_normalStyle == null) NormalStyle = new ListItemColorStyle();
                return _normalStyle;
            }
            set
            {
                if (_normalStyle != null) _normalStyle.Changed -= StyleChanged;
                _normalStyle = value;
                if (_normalStyle != null) _normalStyle.Changed += StyleChanged;
                StyleChanged(this, EventArgs.Empty);
            }
        }

        /// <summary>
        /// Only the back and text colors of the normal style reach the node in this stub, as the
        /// Windows Forms node's BackColor and ForeColor; IntegralUI draws the node with the whole
        /// style.
        /// </summary>
        private void StyleChanged(object sender, EventArgs e)
        {
            BackColor = _normalStyle?.BackColor ?? System.Drawing.Color.Empty;
            ForeColor = _normalStyle?.TextColor ?? System.Drawing.Color.Empty;
        }

        /// <summary>Edits go straight to the node; these only mark the start and end of a change.</summary>
        public new void BeginEdit() { TreeView?.BeginUpdate(); }
        public void EndEdit() { TreeView?.EndUpdate(); }

        public new void Remove() { owner?.Remove(this); }

        public override object Clone()
        {
            TreeNode copy = (TreeNode)Activator.CreateInstance(GetType());
            copy.Text = Text; copy.Name = Name; copy.Tag = Tag; copy.Key = Key; copy.SortTag = SortTag;
            copy.ImageIndex = ImageIndex; copy.SelectedImageIndex = SelectedImageIndex; copy.StateImageIndex = StateImageIndex;
            copy.ToolTipText = ToolTipText; ((WF.TreeNode)copy).Checked = base.Checked; copy._visible = _visible;
            copy.StyleFromParent = StyleFromParent;
            if (_normalStyle != null) copy.NormalStyle = _normalStyle;
            foreach (TreeNode c in Nodes) copy.Nodes.Add((TreeNode)c.Clone());
            return copy;
        }

        internal IEnumerable<TreeNode> SelfAndDescendants()
        {
            yield return this;
            foreach (TreeNode c in Nodes)
                foreach (TreeNode d in c.SelfAndDescendants()) yield return d;
        }
    }
}

namespace LidorSystems.IntegralUI.Lists.Collections
{
    public class TreeNodeCollection : IEnumerable
    {
        private readonly List<TreeNode> _items = new List<TreeNode>();
        private readonly TreeView _tree;
        internal TreeNode OwnerNode { get; }

        internal TreeNodeCollection(TreeView tree) { _tree = tree; }
        internal TreeNodeCollection(TreeNode node) { OwnerNode = node; }

        internal TreeView Tree => _tree ?? OwnerNode?.TreeView;
        private WF.TreeNodeCollection View => _tree != null ? ((WF.TreeView)_tree).Nodes : ((WF.TreeNode)OwnerNode).Nodes;

        public int Count => _items.Count;
        public TreeNode this[int index] => _items[index];
        public TreeNode this[string key] => _items.Find(n => string.Equals(n.Key, key, StringComparison.OrdinalIgnoreCase));

        public int Add(TreeNode node) { Insert(_items.Count, node); return _items.IndexOf(node); }

        public TreeNode Add(string text)
        {
            TreeNode node = new TreeNode(text);
            Add(node);
            return node;
        }

        public void AddRange(object[] nodes) { foreach (object o in nodes) Add((TreeNode)o); }

        /// <summary>A node taken from another collection leaves that collection's shown tree but stays in its list,
        /// as a caller expects that walks a collection by index while adding its nodes elsewhere.</summary>
        public void Insert(int index, TreeNode node)
        {
            if (node.owner == this) Remove(node); else node.owner?.Detach(node);
            TreeView tv = Tree;
            if (tv != null && tv.Sorting != SortOrder.None)
            {
                index = _items.Count;
                while (index > 0 && tv.Compare(_items[index - 1], node) > 0) index--;
                foreach (TreeNode n in node.SelfAndDescendants()) n.Nodes.Sort(tv);
            }
            _items.Insert(index, node);
            node.owner = this;
            if (node.Visible) View.Insert(ViewIndex(node), node);
            if (tv != null) foreach (TreeNode n in node.SelfAndDescendants()) tv.RaiseNodeAdded(n);
        }

        public void Remove(TreeNode node)
        {
            if (!_items.Remove(node)) return;
            if (View.Contains(node)) View.Remove(node);
            if (node.owner == this) node.owner = null;
        }

        internal void Detach(TreeNode node) { if (View.Contains(node)) View.Remove(node); }

        public void RemoveAt(int index) { Remove(_items[index]); }

        public void Clear()
        {
            foreach (TreeNode n in _items) if (n.owner == this) n.owner = null;
            _items.Clear();
            View.Clear();
        }

        public bool Contains(TreeNode node) => _items.Contains(node);
        public int IndexOf(TreeNode node) => _items.IndexOf(node);

        public IEnumerator GetEnumerator() => _items.ToArray().GetEnumerator();

        private int ViewIndex(TreeNode node)
        {
            int i = 0;
            foreach (TreeNode n in _items)
            {
                if (n == node) break;
                if (n.Visible && n.owner == this) i++;
            }
            return i;
        }

        internal void ShowOrHide(TreeNode node)
        {
            if (!node.Visible) { if (View.Contains(node)) View.Remove(node); }
            else if (!View.Contains(node)) View.Insert(ViewIndex(node), node);
        }

        /// <summary>Puts the nodes in the tree's sort order and shows them again in that order.</summary>
        internal void Sort(TreeView tv)
        {
            if (_items.Count < 2 || tv.Sorting == SortOrder.None) return;
            TreeNode[] sorted = _items.ToArray();
            // A stable insertion sort keeps nodes with equal sort keys in the order they were added.
            for (int i = 1; i < sorted.Length; i++)
            {
                TreeNode n = sorted[i];
                int j = i - 1;
                while (j >= 0 && tv.Compare(sorted[j], n) > 0) { sorted[j + 1] = sorted[j]; j--; }
                sorted[j + 1] = n;
            }
            bool same = true;
            for (int i = 0; i < sorted.Length; i++) same &= sorted[i] == _items[i];
            if (same) return;
            _items.Clear();
            _items.AddRange(sorted);
            View.Clear();
            foreach (TreeNode n in _items) if (n.Visible && n.owner == this) View.Add(n);
        }
    }
}

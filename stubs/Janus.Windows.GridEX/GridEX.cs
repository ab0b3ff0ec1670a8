// Stands in for the GridEX control of the outside grid library Janus.Windows.GridEX.
// Built on a virtual-mode DataGridView: the grid keeps its own list of shown rows (group rows, records,
// child records of expanded records), paints every cell itself, and edits with its own editor controls.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using JSortOrder = Janus.Windows.GridEX.SortOrder;
using Janus.Windows.GridEX.Internal;

namespace Janus.Windows.GridEX
{
    public class GridEXVisualStyleAreas
    {
        public VisualStyle ScrollBarsStyle { get; set; }
        public VisualStyle TreeGliphsStyle { get; set; }
        public VisualStyle HeadersStyle { get; set; }
        public VisualStyle GroupRowsStyle { get; set; }
        public VisualStyle ControlBorderStyle { get; set; }
    }

    [DesignerCategory("Code")]
    public partial class GridEX : DataGridView
    {
        private const int Indent = 16;
        private const int BoxHeight = 28;

        private GridEXTable _root;
        private GridEXLayout _currentLayout;
        private object _dataSource;
        private string _dataMember = "";
        private IList _list;
        private IBindingList _watched;
        private readonly List<GridEXRow> _display = new List<GridEXRow>();
        private List<GridEXRow> _top = new List<GridEXRow>();
        private Dictionary<(GridEXTable, object), GridEXRow> _rowCache = new Dictionary<(GridEXTable, object), GridEXRow>();
        private readonly Dictionary<string, bool> _groupState = new Dictionary<string, bool>();
        private readonly Dictionary<GridEXTable, List<GridEXColumn>> _visible = new Dictionary<GridEXTable, List<GridEXColumn>>();
        private readonly List<int> _tallRows = new List<int>();
        private readonly List<KeyValuePair<Rectangle, GridEXGroup>> _chips = new List<KeyValuePair<Rectangle, GridEXGroup>>();
        private readonly Dictionary<GridEXRow, Rectangle> _captionRects = new Dictionary<GridEXRow, Rectangle>();
        private GridEXRow _newRow;
        private bool _dirty, _colsDirty = true, _building, _syncing, _resetRows, _selecting;
        private int _suspendBinding, _formatGen;
        private bool _painting;
        private GridEXColumn _dragColumn;

        public GridEX()
        {
            Tables = new GridEXTableList(this);
            Layouts = new GridEXLayoutCollection(this);
            SelectedItems = new GridEXSelectedItemCollection(this);
            VirtualMode = true;
            AllowUserToAddRows = false;
            AllowUserToDeleteRows = false;
            AllowUserToResizeRows = false;
            AllowUserToOrderColumns = false;
            base.ReadOnly = true;
            base.MultiSelect = false;
            base.SelectionMode = DataGridViewSelectionMode.CellSelect;
            base.EditMode = DataGridViewEditMode.EditProgrammatically;
            RowHeadersVisible = false;
            BackgroundColor = SystemColors.Window;
            BorderStyle = BorderStyle.Fixed3D;
            ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            RowTemplate.Height = Font.Height + 7;
            SetHeaderHeight();
        }

        #region Properties the callers set (most only change how the grid looks)
        public VisualStyle VisualStyle { get; set; } = VisualStyle.Office2007;
        public GridEXVisualStyleAreas VisualStyleAreas { get; } = new GridEXVisualStyleAreas();
        public Janus.Windows.Common.VisualStyleManager VisualStyleManager { get; set; }
        public Color OfficeCustomColor { get; set; }
        public bool UseCompatibleTextRendering { get; set; }
        public ImageList ImageList { get; set; }
        public InheritableBoolean AllowEdit { get; set; } = InheritableBoolean.True;
        public InheritableBoolean AllowAddNew { get => _allowAddNew; set { _allowAddNew = value; MarkDirty(); } }
        private InheritableBoolean _allowAddNew = InheritableBoolean.False;
        public InheritableBoolean AllowDelete { get; set; } = InheritableBoolean.False;
        public InheritableBoolean AllowRemoveColumns { get; set; }
        public bool AllowColumnDrag { get; set; } = true;
        public bool AutoEdit { get; set; }
        public bool AutomaticSort { get; set; } = true;
        public bool AlternatingColors { get; set; }
        public InheritableBoolean RepeatHeaders { get; set; }
        public GridLines GridLines { get; set; } = GridLines.Both;
        public HideSelection HideSelection { get; set; }
        public NewRowPosition NewRowPosition { get; set; }
        public CellSelectionMode CellSelectionMode { get; set; }
        public new SelectionMode SelectionMode { get; set; }
        public GroupMode GroupMode { get; set; }
        public bool Hierarchical { get; set; }
        public RowHeaderContent RowHeaderContent { get; set; }
        public InheritableBoolean RowHeaders
        {
            get => _rowHeaders;
            set { _rowHeaders = value; RowHeadersVisible = value == InheritableBoolean.True; }
        }
        private InheritableBoolean _rowHeaders;
        public InheritableBoolean ColumnHeaders
        {
            get => _columnHeaders;
            set { _columnHeaders = value; _colsDirty = true; Invalidate(); }
        }
        private InheritableBoolean _columnHeaders;
        public bool GroupByBoxVisible
        {
            get => _groupByBoxVisible;
            set { _groupByBoxVisible = value; SetHeaderHeight(); Invalidate(); }
        }
        private bool _groupByBoxVisible = true;
        public bool ColumnAutoResize
        {
            get => _autoResize;
            set { _autoResize = value; _colsDirty = true; Invalidate(); }
        }
        private bool _autoResize;
        public int FrozenColumns
        {
            get => _frozen;
            set { _frozen = value; _colsDirty = true; Invalidate(); }
        }
        private int _frozen;
        public int ScrollBarWidth => SystemInformation.VerticalScrollBarWidth;
        public int HorizontalScrollPosition
        {
            get => HorizontalScrollingOffset;
            set { EnsureRows(); try { HorizontalScrollingOffset = Math.Max(0, value); } catch (ArgumentException) { } }
        }
        #endregion

        #region Structure, layouts and binding
        public GridEXTableList Tables { get; }
        public GridEXLayoutCollection Layouts { get; }

        public GridEXTable RootTable
        {
            get => _root;
            set
            {
                CommitEdit();
                _root = value;
                if (value != null) value._grid = this;
                _groupState.Clear();
                OnStructureChanged();
            }
        }

        public GridEXTable CurrentTable => CurrentRow?.Table ?? _root;

        public GridEXLayout CurrentLayout
        {
            get => _currentLayout;
            set
            {
                _currentLayout = value;
                if (value == null) return;
                value._grid = this;
                if (value.RootTable != null && value.RootTable != _root) RootTable = value.RootTable;
                if (value.DataSource != null) SetDataBinding(value.DataSource, value.DataMember ?? "");
            }
        }

        /// <summary>A layout holding the grid's present structure (its root table); DataSource and DataMember are set by the caller.</summary>
        public GridEXLayout GetLayout()
        {
            var l = new GridEXLayout { RootTable = _root };
            l._grid = this;
            return l;
        }

        public new object DataSource { get => _dataSource; set => SetDataBinding(value, _dataMember); }
        public new string DataMember { get => _dataMember; set => SetDataBinding(_dataSource, value); }

        public void SetDataBinding(object dataSource, string dataMember)
        {
            CommitEdit();
            _dataSource = dataSource;
            _dataMember = dataMember ?? "";
            Unwatch();
            var list = ResolveList();
            if (!ReferenceEquals(list, _list)) { _rowCache.Clear(); ClearSelectionSilently(); }
            _list = list;
            if (_list != null && (_root == null || _root.Columns.Count == 0)) RetrieveStructure();
            _watched = _list as IBindingList;
            if (_watched != null) _watched.ListChanged += OnListChanged;
            MarkDirty();
        }

        private void Unwatch()
        {
            if (_watched != null) _watched.ListChanged -= OnListChanged;
            _watched = null;
        }

        /// <summary>The list of records the root table shows: a DataView for DataSet/DataTable sources.</summary>
        private IList ResolveList()
        {
            object ds = _dataSource;
            if (ds == null) return null;
            string member = _dataMember.Length > 0 ? _dataMember : _root?.DataMember;
            if (ds is DataSet set)
            {
                DataTable t = null;
                if (!string.IsNullOrEmpty(member))
                {
                    string tableName = member.Split('.')[0];
                    if (set.Tables.Contains(tableName)) t = set.Tables[tableName];
                }
                else if (set.Tables.Count > 0) t = set.Tables[0];
                return t?.DefaultView;
            }
            if (ds is DataTable dt) return dt.DefaultView;
            if (ds is IList l) return l;
            if (ds is IListSource ls)
            {
                var inner = ls.GetList();
                if (ls.ContainsListCollection && inner is ITypedList tl && !string.IsNullOrEmpty(member))
                {
                    var pd = tl.GetItemProperties(null).Find(member, true);
                    if (pd != null && inner.Count > 0) return pd.GetValue(inner[0]) as IList;
                }
                return inner;
            }
            return null;
        }

        /// <summary>Builds the root table (and child tables of the DataTable's relations) from the bound data.</summary>
        public void RetrieveStructure()
        {
            var list = _list ?? ResolveList();
            if (list == null) return;
            var t = new GridEXTable();
            if (list is DataView dv)
            {
                t.Key = t.DataMember = dv.Table.TableName;
                FillColumns(t, dv.Table, Hierarchical);
            }
            else
            {
                t.Key = "Table";
                PropertyDescriptorCollection props = list is ITypedList tl ? tl.GetItemProperties(null) : list.Count > 0 ? TypeDescriptor.GetProperties(list[0]) : null;
                if (props != null)
                    foreach (PropertyDescriptor p in props) AddColumn(t, p.Name, p.PropertyType);
                if (t.Columns.Count == 0) return;
            }
            RootTable = t;
        }

        private static void FillColumns(GridEXTable t, DataTable dt, bool children)
        {
            foreach (DataColumn c in dt.Columns)
            {
                var col = AddColumn(t, c.ColumnName, c.DataType);
                if (!string.IsNullOrEmpty(c.Caption)) col.Caption = c.Caption;
            }
            if (children) foreach (DataRelation r in dt.ChildRelations)
            {
                if (r.ChildTable == dt) continue;
                var ct = new GridEXTable { Key = r.RelationName, DataMember = r.RelationName };
                FillColumns(ct, r.ChildTable, true);
                t.ChildTables.Items.Add(ct);
                ct._parent = t;
            }
        }

        private static GridEXColumn AddColumn(GridEXTable t, string name, Type type)
        {
            var col = new GridEXColumn(name) { DataMember = name };
            if (type == typeof(bool)) { col.ColumnType = ColumnType.CheckBox; col.EditType = EditType.CheckBox; }
            col._table = t;
            col._position = t.Columns.Count;
            t.Columns.Items.Add(col);
            return col;
        }

        /// <summary>Drops tables, layouts and binding: the grid is empty afterwards.</summary>
        public void Reset()
        {
            CommitEdit();
            Layouts.Clear();
            _currentLayout = null;
            Unwatch();
            _dataSource = null; _dataMember = ""; _list = null;
            _rowCache.Clear();
            RootTable = null;
        }

        public void ClearStructure() { RootTable = null; }

        internal void OnStructureChanged() { _visible.Clear(); _colsDirty = true; MarkDirty(); }
        internal void OnStructureLayoutChanged() { _visible.Clear(); _colsDirty = true; if (IsHandleCreated) Invalidate(); }
        internal void OnDataShapeChanged() => MarkDirty();
        internal void OnGroupsChanged() { _groupState.Clear(); MarkDirty(); }

        internal List<GridEXColumn> VisibleColumns(GridEXTable t)
        {
            if (t == null) return new List<GridEXColumn>();
            if (!_visible.TryGetValue(t, out var l)) _visible[t] = l = t.VisibleColumns();
            return l;
        }
        #endregion

        #region Building the shown rows
        private void OnListChanged(object sender, ListChangedEventArgs e)
        {
            if (_building) return;
            if (e.ListChangedType == ListChangedType.ItemChanged && _root != null && _root.FilterCondition == null && _root.Groups.Count == 0)
            {
                _formatGen++;
                Repaint();
                return;
            }
            MarkDirty();
        }

        internal void MarkDirty()
        {
            _dirty = true;
            _formatGen++;
            Repaint();
        }

        /// <summary>Asks for a repaint; a change of the data made on another thread is handed to the grid's thread.</summary>
        private void Repaint()
        {
            if (!IsHandleCreated || IsDisposed) return;
            if (!InvokeRequired) { Invalidate(); return; }
            if (_repaintPosted) return;
            _repaintPosted = true;
            BeginInvoke((Action)(() => { _repaintPosted = false; Invalidate(); }));
        }
        private volatile bool _repaintPosted;

        protected override void Dispose(bool disposing)
        {
            if (disposing) Unwatch();
            base.Dispose(disposing);
        }

        /// <summary>Rebuilds the shown rows and columns if data or structure changed since the last build.</summary>
        internal void EnsureRows()
        {
            if (_building || _suspendBinding > 0) return;
            if (_dirty) BuildRows();
            else if (_colsDirty) SyncColumns();
            if (!_syncing && base.RowCount != _display.Count) { _resetRows = true; SyncGridRows(); }
        }

        private void BuildRows()
        {
            CommitEdit();
            _building = true;
            try
            {
                GridEXRow oldCurrent = RowAt(CurrentCellAddress.Y);
                int oldSlot = Math.Max(0, CurrentCellAddress.X);
                int oldFirst = FirstRowSafe();
                _dirty = false;
                CancelEditSilently();
                foreach (var r in _display) r._position = -1;
                var oldCache = _rowCache;
                _rowCache = new Dictionary<(GridEXTable, object), GridEXRow>();
                _top = new List<GridEXRow>();
                if (_root != null && _list != null)
                {
                    var items = new object[_list.Count];
                    _list.CopyTo(items, 0);
                    var recs = new List<GridEXRow>(items.Length);
                    foreach (var item in items)
                    {
                        var r = RecordFor(oldCache, _root, item, null, _root.Groups.Count);
                        if (_root.FilterCondition == null || _root.FilterCondition.Matches(r)) recs.Add(r);
                    }
                    SortRows(recs, _root);
                    _top = _root.Groups.Count > 0 ? GroupRows(recs, _root, 0, null, "") : recs;
                    for (int i = 0; i < _top.Count; i++) _top[i]._rowIndex = i;
                    foreach (var r in recs) OnLoadingRow(new RowLoadEventArgs(r));
                }
                Flatten();
                SyncColumns();
                SyncGridRows();
                _selRows.RemoveWhere(r => r._position < 0);
                _ranges.Clear();
                _selVer++;
                int pos = oldCurrent == null ? -1 : oldCurrent._position;
                if (pos < 0 && oldCurrent != null && oldCurrent._type == RowType.GroupHeader)
                    pos = _display.FindIndex(r => r._groupKey == oldCurrent._groupKey);
                if (pos < 0 && _display.Count > 0 && oldCurrent != null) pos = Math.Min(oldCurrent._rowIndex, _display.Count - 1);
                if (pos >= 0) MoveCurrent(pos, oldSlot, false);
                else if (oldCurrent == null && _display.Count > 0 && _display[0]._type != RowType.NewRecord) MoveCurrent(0, 0, true);
                if (oldFirst > 0 && oldFirst < _display.Count) SetFirstRow(oldFirst);
            }
            finally { _building = false; }
        }

        private GridEXRow RecordFor(Dictionary<(GridEXTable, object), GridEXRow> old, GridEXTable table, object item, GridEXRow parent, int level)
        {
            var key = (table, DataAccess.KeyOf(item));
            if (!_rowCache.TryGetValue(key, out var r) && !old.TryGetValue(key, out r))
                r = new GridEXRow(this, table, RowType.Record, item);
            r._data = item; r._parent = parent; r._level = level; r._children = null; r._formatGen = -1; r._table = table;
            _rowCache[key] = r;
            return r;
        }

        /// <summary>The child records of a record: for each child table the rows of its DataRelation.</summary>
        internal List<GridEXRow> LoadChildRecords(GridEXRow parent)
        {
            var l = new List<GridEXRow>();
            foreach (var ct in parent._table.ChildTables)
            {
                IList items = ChildList(parent._data, ct.DataMember);
                if (items == null) continue;
                var recs = new List<GridEXRow>();
                foreach (var it in items)
                {
                    var r = RecordFor(_rowCache, ct, it, parent, parent._level + 1);
                    if (ct.FilterCondition == null || ct.FilterCondition.Matches(r)) recs.Add(r);
                }
                SortRows(recs, ct);
                for (int i = 0; i < recs.Count; i++) { recs[i]._rowIndex = i; OnLoadingRow(new RowLoadEventArgs(recs[i])); }
                l.AddRange(recs);
            }
            return l;
        }

        private static IList ChildList(object data, string member)
        {
            if (string.IsNullOrEmpty(member)) return null;
            if (data is DataRowView v)
            {
                DataRelation rel = null;
                foreach (DataRelation r in v.Row.Table.ChildRelations)
                    if (string.Equals(r.RelationName, member, StringComparison.OrdinalIgnoreCase) || string.Equals(r.ChildTable.TableName, member, StringComparison.OrdinalIgnoreCase)) { rel = r; break; }
                return rel == null ? null : v.CreateChildView(rel);
            }
            return DataAccess.Has(data, member) ? DataAccess.GetValue(data, member) as IList : null;
        }

        private static void SortRows(List<GridEXRow> rows, GridEXTable t)
        {
            var keys = new List<(GridEXColumn col, bool desc)>();
            foreach (var g in t.Groups) if (g.Column != null) keys.Add((g.Column, g.SortOrder == JSortOrder.Descending));
            foreach (var k in t.SortKeys) if (k.Column != null) keys.Add((k.Column, k.SortOrder == JSortOrder.Descending));
            if (keys.Count == 0 || rows.Count < 2) return;
            var vals = new object[rows.Count][];
            var idx = new int[rows.Count];
            for (int i = 0; i < rows.Count; i++)
            {
                idx[i] = i;
                vals[i] = new object[keys.Count];
                for (int k = 0; k < keys.Count; k++) vals[i][k] = rows[i].Cells[keys[k].col].Value;
            }
            Array.Sort(idx, (a, b) =>
            {
                for (int k = 0; k < keys.Count; k++)
                {
                    int c = ValueComparer.Compare(vals[a][k], vals[b][k]);
                    if (c != 0) return keys[k].desc ? -c : c;
                }
                return a.CompareTo(b);
            });
            var sorted = new List<GridEXRow>(rows.Count);
            foreach (var i in idx) sorted.Add(rows[i]);
            rows.Clear();
            rows.AddRange(sorted);
        }

        private List<GridEXRow> GroupRows(List<GridEXRow> recs, GridEXTable t, int level, GridEXRow parent, string path)
        {
            if (level >= t.Groups.Count)
            {
                foreach (var r in recs) r._parent = parent;
                return recs;
            }
            var col = t.Groups[level].Column;
            var result = new List<GridEXRow>();
            GridEXRow g = null;
            foreach (var r in recs)
            {
                var v = r.Cells[col].Value;
                if (g == null || ValueComparer.Compare(v, g._groupValue) != 0)
                {
                    g = new GridEXRow(this, t, RowType.GroupHeader, null) { _groupColumn = col, _groupValue = v, _level = level, _parent = parent };
                    g._groupKey = path + "\u0001" + Convert.ToString(v);
                    g._expanded = _groupState.TryGetValue(g._groupKey, out var ex) ? ex : GroupMode != GroupMode.Collapsed;
                    g._children = new List<GridEXRow>();
                    result.Add(g);
                }
                g._children.Add(r);
            }
            foreach (var gr in result)
            {
                gr._children = GroupRows(gr._children, t, level + 1, gr, gr._groupKey);
                for (int i = 0; i < gr._children.Count; i++) gr._children[i]._rowIndex = i;
            }
            return result;
        }

        private void Flatten()
        {
            _display.Clear();
            foreach (var r in _top) AddShown(r);
            _newRow = null;
            if (_allowAddNew == InheritableBoolean.True && _root != null && _list != null)
            {
                _newRow = new GridEXRow(this, _root, RowType.NewRecord, null) { _position = _display.Count };
                _display.Add(_newRow);
            }
        }

        private void AddShown(GridEXRow r)
        {
            r._position = _display.Count;
            r._firstOfChildBlock = false;
            _display.Add(r);
            if (!r._expanded) return;
            if (r._type == RowType.GroupHeader)
                foreach (var c in r._children) AddShown(c);
            else if (Hierarchical && r._table.ChildTables.Count > 0)
            {
                GridEXTable last = null;
                foreach (var c in r.Kids())
                {
                    AddShown(c);
                    if (c._table != last) { c._firstOfChildBlock = true; last = c._table; }
                }
            }
        }

        private void SyncColumns()
        {
            _colsDirty = false;
            _syncing = true;
            try
            {
                var rootCols = VisibleColumns(_root);
                int slots = rootCols.Count;
                if (_root != null) foreach (var t in _root.SelfAndDescendants()) slots = Math.Max(slots, VisibleColumns(t).Count);
                while (base.Columns.Count > slots) base.Columns.RemoveAt(base.Columns.Count - 1);
                while (base.Columns.Count < slots) base.Columns.Add(new DataGridViewTextBoxColumn { SortMode = DataGridViewColumnSortMode.Programmatic });
                for (int i = 0; i < slots; i++)
                {
                    var dc = base.Columns[i];
                    var gc = i < rootCols.Count ? rootCols[i] : null;
                    dc.HeaderText = gc?.Caption ?? "";
                    dc.Tag = gc;
                    dc.Resizable = gc == null || gc.AllowSize ? DataGridViewTriState.True : DataGridViewTriState.False;
                    dc.MinimumWidth = 2;
                    if (!_autoResize) dc.Width = Math.Max(2, gc?.Width ?? 100);
                    dc.Frozen = i < _frozen;
                }
                FitColumns();
                bool headers = _columnHeaders != InheritableBoolean.False && (_root == null || _root.ColumnHeaders != InheritableBoolean.False);
                ColumnHeadersVisible = headers || _groupByBoxVisible;
                if (_root != null && _root.RowHeaderWidth > 0) RowHeadersWidth = Math.Max(4, _root.RowHeaderWidth);
                SetHeaderHeight();
            }
            finally { _syncing = false; }
        }

        private void FitColumns()
        {
            if (!_autoResize || base.Columns.Count == 0) return;
            var rootCols = VisibleColumns(_root);
            int avail = ClientSize.Width - (RowHeadersVisible ? RowHeadersWidth : 0) - 4;
            if (base.RowCount * RowTemplate.Height > ClientSize.Height - ColumnHeadersHeight) avail -= SystemInformation.VerticalScrollBarWidth;
            double total = 0;
            for (int i = 0; i < base.Columns.Count; i++) total += i < rootCols.Count ? Math.Max(1, rootCols[i].Width) : 100;
            if (avail <= 0 || total <= 0) return;
            bool was = _syncing;
            _syncing = true;
            for (int i = 0; i < base.Columns.Count; i++)
                base.Columns[i].Width = Math.Max(2, (int)((i < rootCols.Count ? Math.Max(1, rootCols[i].Width) : 100) * avail / total));
            _syncing = was;
        }

        private void SetHeaderHeight()
        {
            int lines = Math.Max(1, _root?.HeaderLines ?? 1);
            bool headers = _columnHeaders != InheritableBoolean.False && (_root == null || _root.ColumnHeaders != InheritableBoolean.False);
            int h = (headers ? lines * (Font.Height + 2) + 8 : 0) + (_groupByBoxVisible ? BoxHeight : 0);
            if (h > 0 && ColumnHeadersHeight != h) ColumnHeadersHeight = h;
        }

        private int ChildHeaderHeight => Font.Height + 8;

        private void SyncGridRows()
        {
            bool was = _syncing;
            _syncing = true;
            try
            {
                int n = _display.Count;
                if (_resetRows || base.RowCount - n > 500) { base.Rows.Clear(); _tallRows.Clear(); _resetRows = false; }
                if (base.RowCount != n) base.RowCount = n;
                foreach (int i in _tallRows) if (i < n) base.Rows[i].Height = RowTemplate.Height;
                _tallRows.Clear();
                for (int i = 0; i < n; i++)
                    if (_display[i]._firstOfChildBlock) { base.Rows[i].Height = RowTemplate.Height + ChildHeaderHeight; _tallRows.Add(i); }
                FitColumns();
            }
            finally { _syncing = was; }
            Invalidate();
        }

        internal void OnRowExpandedChanged(GridEXRow row)
        {
            if (row._type == RowType.GroupHeader && row._groupKey != null) _groupState[row._groupKey] = row._expanded;
            if (row._type == RowType.Record && row._expanded)
            {
                row._children = null;
                RowExpanded?.Invoke(this, new RowActionEventArgs(row));
                row._children = null;
            }
            else if (row._type == RowType.Record) RowCollapsed?.Invoke(this, new RowActionEventArgs(row));
            Reflatten();
        }

        /// <summary>Re-lists the shown rows after expanding or collapsing, keeping records, groups and the current row.</summary>
        private void Reflatten()
        {
            if (_dirty) { EnsureRows(); return; }
            var cur = RowAt(CurrentCellAddress.Y);
            int slot = Math.Max(0, CurrentCellAddress.X), first = FirstRowSafe();
            CommitEdit();
            foreach (var r in _display) r._position = -1;
            Flatten();
            SyncColumns();
            SyncGridRows();
            _ranges.Clear();
            _selRows.RemoveWhere(r => r._position < 0);
            _selVer++;
            if (cur != null && cur._position >= 0) MoveCurrent(cur._position, slot, false);
            if (first >= 0 && first < _display.Count) SetFirstRow(first);
        }

        internal GridEXRow RowAt(int index) => index >= 0 && index < _display.Count ? _display[index] : null;

        internal void InvalidateRow(GridEXRow row)
        {
            if (row != null) row._formatGen = -1;
            if (IsHandleCreated && !InvokeRequired && row != null && row._position >= 0 && row._position < base.RowCount) InvalidateRow(row._position);
        }

        internal void RemoveListItem(object item)
        {
            if (_list != null && !_list.IsReadOnly && !_list.IsFixedSize) _list.Remove(item);
        }
        #endregion

        #region Rows and positions
        public new int RowCount { get { EnsureRows(); return _newRow == null ? _display.Count : _display.Count - 1; } }

        /// <summary>Position of the current row; setting it makes that row current and the only selected one.</summary>
        public int Row
        {
            get { EnsureRows(); return CurrentCellAddress.Y; }
            set
            {
                EnsureRows();
                if (value < 0 || value >= _display.Count) return;
                MoveCurrent(value, Math.Max(0, CurrentCellAddress.X), true);
            }
        }

        /// <summary>Position (among all columns) of the current column.</summary>
        public int Col
        {
            get { var c = CurrentColumn; return c == null ? -1 : c.Position; }
            set
            {
                var r = CurrentRow;
                var c = (r?.Table ?? _root)?.Columns.GetColumnInPosition(value);
                if (c != null) CurrentColumn = c;
            }
        }

        public GridEXColumn CurrentColumn
        {
            get { EnsureRows(); return ColumnAtSlot(CurrentRow?.Table ?? _root, CurrentCellAddress.X); }
            set
            {
                EnsureRows();
                if (value == null) return;
                int slot = VisibleColumns(value.Table).IndexOf(value);
                int row = CurrentCellAddress.Y;
                if (slot >= 0 && row >= 0 && slot < base.Columns.Count) MoveCurrent(row, slot, false);
            }
        }

        public new GridEXRow CurrentRow { get { EnsureRows(); return RowAt(CurrentCellAddress.Y); } }

        public GridEXRow GetRow() => CurrentRow;
        public GridEXRow GetRow(int position) { EnsureRows(); return RowAt(position); }
        /// <summary>The row showing a data row (DataRow or DataRowView), or null.</summary>
        public GridEXRow GetRow(object dataRow)
        {
            if (dataRow is int i) return GetRow(i);
            EnsureRows();
            object key = DataAccess.KeyOf(dataRow);
            foreach (var r in _display) if (r._type == RowType.Record && Equals(DataAccess.KeyOf(r._data), key)) return r;
            foreach (var r in _rowCache.Values) if (Equals(DataAccess.KeyOf(r._data), key)) return r;
            return null;
        }
        /// <summary>The top-level rows: group rows when the root table is grouped, else the records.</summary>
        public GridEXRow[] GetRows() { EnsureRows(); return _top.ToArray(); }
        /// <summary>All records of the root table (in every group, shown or not).</summary>
        public GridEXRow[] GetDataRows()
        {
            EnsureRows();
            var l = new List<GridEXRow>();
            foreach (var r in _top) Collect(r, l);
            return l.ToArray();
        }
        private static void Collect(GridEXRow r, List<GridEXRow> l)
        {
            if (r._type == RowType.Record) l.Add(r);
            else if (r._children != null) foreach (var c in r._children) Collect(c, l);
        }
        public GridEXRow[] GetCheckedRows() => Array.FindAll(GetDataRows(), r => r.IsChecked);

        public int FirstRow
        {
            get { EnsureRows(); return FirstRowSafe(); }
            set { EnsureRows(); SetFirstRow(value); }
        }
        private int FirstRowSafe()
        {
            try { return base.RowCount == 0 ? -1 : Math.Max(0, FirstDisplayedScrollingRowIndex); } catch (Exception) { return 0; }
        }
        private void SetFirstRow(int value)
        {
            if (value < 0 || value >= base.RowCount) return;
            try { FirstDisplayedScrollingRowIndex = value; } catch (InvalidOperationException) { } catch (ArgumentException) { }
        }

        public void MoveTo(GridEXRow row) { if (row != null && row._position >= 0) Row = row._position; }
        public void MoveTo(int position) => Row = position;
        public void MoveFirst() => Row = 0;
        public void MoveLast() => Row = RowCount - 1;
        public void MoveNext() => Row = Row + 1;
        public void MovePrevious() => Row = Row - 1;

        private void MoveCurrent(int row, int slot, bool select)
        {
            if (row < 0 || row >= base.RowCount || base.Columns.Count == 0) return;
            slot = Math.Min(Math.Max(0, slot), base.Columns.Count - 1);
            // Setting the current cell to itself (e.g. Col from a DropDown handler) keeps its editor open.
            if (CurrentCellAddress.Y != row || CurrentCellAddress.X != slot) CommitEdit();
            _selecting = true;
            try
            {
                if (CurrentCellAddress.Y != row || CurrentCellAddress.X != slot)
                    CurrentCell = base.Rows[row].Cells[slot];
            }
            catch (InvalidOperationException) { }
            finally { _selecting = false; }
            if (select) SelectOnly(_display[row]);
        }

        public void ExpandRecords() { EnsureRows(); SetAll(_top, RowType.Record, true); }
        public void CollapseRecords() { EnsureRows(); SetAll(_top, RowType.Record, false); }
        public void ExpandGroups() { EnsureRows(); SetAll(_top, RowType.GroupHeader, true); }
        public void CollapseGroups() { EnsureRows(); SetAll(_top, RowType.GroupHeader, false); }
        private void SetAll(List<GridEXRow> rows, RowType type, bool expanded)
        {
            void Walk(IEnumerable<GridEXRow> list)
            {
                foreach (var r in list)
                {
                    if (r._type == RowType.GroupHeader) { if (type == RowType.GroupHeader) { r._expanded = expanded; _groupState[r._groupKey] = expanded; } Walk(r._children); }
                    else if (type == RowType.Record && Hierarchical && r._table.ChildTables.Count > 0) { r._expanded = expanded; if (expanded) Walk(r.Kids()); }
                }
            }
            Walk(rows);
            Reflatten();
        }

        /// <summary>Searches records from <paramref name="startRow"/> on (direction 1) or back (-1) for a value; the found row becomes current.</summary>
        public bool Find(GridEXColumn column, ConditionOperator conditionOperator, object value1, int startRow, int searchDirection)
            => Find(column, conditionOperator, value1, null, startRow, searchDirection);
        public bool Find(GridEXColumn column, ConditionOperator conditionOperator, object value1, object value2, int startRow, int searchDirection)
        {
            EnsureRows();
            if (column == null) return false;
            var cond = new GridEXFilterCondition(column, conditionOperator, value1, value2);
            int step = searchDirection < 0 ? -1 : 1;
            for (int i = Math.Max(0, Math.Min(startRow, _display.Count - 1)); i >= 0 && i < _display.Count; i += step)
            {
                var r = _display[i];
                if (r._type == RowType.Record && r._table == column.Table && cond.Matches(r)) { Row = i; return true; }
            }
            return false;
        }

        public void Refetch()
        {
            CommitEdit();
            Unwatch();
            var list = ResolveList();
            if (!ReferenceEquals(list, _list)) _rowCache.Clear();
            _list = list;
            _watched = _list as IBindingList;
            if (_watched != null) _watched.ListChanged += OnListChanged;
            MarkDirty();
            EnsureRows();
        }

        /// <summary>Shows the data again: rebuilds if needed, and raises LoadingRow and FormattingRow anew for the shown rows.</summary>
        public override void Refresh()
        {
            EnsureRows();
            _formatGen++;
            if (LoadingRow != null)
                foreach (var r in _display.ToArray()) if (r._type == RowType.Record) OnLoadingRow(new RowLoadEventArgs(r));
            base.Refresh();
        }

        public void SuspendBinding() { _suspendBinding++; }
        public void ResumeBinding()
        {
            if (_suspendBinding > 0) _suspendBinding--;
            if (_suspendBinding == 0) { MarkDirty(); EnsureRows(); }
        }
        #endregion

        #region Values of the current row
        /// <summary>Value of a column in the current row, including a value being edited.</summary>
        public object GetValue(string columnKey)
        {
            var r = CurrentRow;
            if (r == null) return null;
            var col = r.Table.Columns[columnKey];
            if (col == null) return null;
            if (_edit != null && _edit.Row == r && _edit.Column == col) return EditorValue(_edit);
            return r.Cells[col].Value;
        }
        public object GetValue(GridEXColumn column) => GetValue(column?.Key);
        public object GetValue(int columnIndex) { var r = CurrentRow; return r == null ? null : GetValue(r.Table.Columns[columnIndex]); }

        public void SetValue(string columnKey, object value)
        {
            var r = CurrentRow;
            if (r == null) return;
            var col = r.Table.Columns[columnKey];
            if (col == null) return;
            if (_edit != null && _edit.Row == r && _edit.Column == col) { SetEditorValue(_edit, value); return; }
            r.Cells[col].Value = value;
        }
        public void SetValue(GridEXColumn column, object value) => SetValue(column?.Key, value);
        public void SetValue(int columnIndex, object value) { var r = CurrentRow; if (r != null) SetValue(r.Table.Columns[columnIndex]?.Key, value); }

        /// <summary>Stores the value being edited and ends the edit of the current record.</summary>
        public bool UpdateData()
        {
            bool ok = CommitEdit();
            var r = CurrentRow;
            if (r != null && r._type == RowType.Record && r._data is IEditableObject eo) eo.EndEdit();
            return ok;
        }

        /// <summary>Deletes the selected records (or the current one).</summary>
        public void Delete()
        {
            CommitEdit();
            var rows = new List<GridEXRow>();
            foreach (var it in BuildSelectedItems()) if (it.RowType == RowType.Record) rows.Add(it.GetRow());
            if (rows.Count == 0 && CurrentRow?.RowType == RowType.Record) rows.Add(CurrentRow);
            if (rows.Count == 0) return;
            foreach (var r in rows) r.Delete();
            ClearSelectionSilently();
            MarkDirty();
            EnsureRows();
            RecordsDeleted?.Invoke(this, EventArgs.Empty);
        }
        #endregion

        #region Hit testing
        /// <summary>The part of the grid at a point in client coordinates.</summary>
        public new GridArea HitTest(int x, int y)
        {
            EnsureRows();
            if (_groupByBoxVisible && y >= 0 && y < BoxHeight && x >= 0 && x < ClientSize.Width) return GridArea.GroupByBoxArea;
            var h = base.HitTest(x, y);
            switch (h.Type)
            {
                case DataGridViewHitTestType.ColumnHeader:
                case DataGridViewHitTestType.TopLeftHeader:
                    return GridArea.ColumnHeader;
                case DataGridViewHitTestType.RowHeader:
                    return GridArea.Row;
                case DataGridViewHitTestType.Cell:
                    var r = RowAt(h.RowIndex);
                    if (r == null) return GridArea.NoWhere;
                    if (r._type == RowType.NewRecord) return GridArea.NewRow;
                    if (r._type == RowType.GroupHeader)
                        return _captionRects.TryGetValue(r, out var cr) && cr.Contains(x, y) ? GridArea.GroupCaption : GridArea.GroupRow;
                    if (r._firstOfChildBlock && y < GetRowDisplayRectangle(h.RowIndex, false).Y + ChildHeaderHeight) return GridArea.ChildTableHeader;
                    return GridArea.Cell;
                default:
                    return GridArea.NoWhere;
            }
        }
        public GridArea HitTest(Point p) => HitTest(p.X, p.Y);

        public int RowPositionFromPoint(int x, int y)
        {
            EnsureRows();
            var h = base.HitTest(x, y);
            return h.Type == DataGridViewHitTestType.Cell || h.Type == DataGridViewHitTestType.RowHeader ? h.RowIndex : -1;
        }
        public int RowPositionFromPoint(Point p) => RowPositionFromPoint(p.X, p.Y);
        public int RowPositionFromPoint() { var p = PointToClient(MousePosition); return RowPositionFromPoint(p.X, p.Y); }

        /// <summary>The column under a point: of the row's table for cells, of the root table for headers.</summary>
        public GridEXColumn ColumnFromPoint(int x, int y)
        {
            EnsureRows();
            var h = base.HitTest(x, y);
            if (h.ColumnIndex < 0) return null;
            if (h.Type == DataGridViewHitTestType.ColumnHeader) return ColumnAtSlot(_root, h.ColumnIndex);
            if (h.Type != DataGridViewHitTestType.Cell) return null;
            var r = RowAt(h.RowIndex);
            return ColumnAtSlot(r?.Table ?? _root, h.ColumnIndex);
        }
        public GridEXColumn ColumnFromPoint(Point p) => ColumnFromPoint(p.X, p.Y);
        public GridEXColumn ColumnFromPoint() { var p = PointToClient(MousePosition); return ColumnFromPoint(p.X, p.Y); }

        internal void AutoSizeColumn(GridEXColumn col)
        {
            EnsureRows();
            int w = TextRenderer.MeasureText(col.Caption ?? "", Font).Width + 16;
            int first = Math.Max(0, FirstRowSafe());
            for (int i = first; i < Math.Min(_display.Count, first + 200); i++)
                if (_display[i]._table == col.Table && _display[i]._type == RowType.Record)
                    w = Math.Max(w, TextRenderer.MeasureText(_display[i].Cells[col].Text, Font).Width + 8);
            col.Width = w;
        }

        internal GridEXColumn ColumnAtSlot(GridEXTable t, int slot)
        {
            var cols = VisibleColumns(t);
            return slot >= 0 && slot < cols.Count ? cols[slot] : null;
        }

        /// <summary>Bounds (client coordinates) of the cell of a row position and a column position.</summary>
        public Rectangle GetCellBounds(int rowPosition, int columnPosition)
        {
            EnsureRows();
            var r = RowAt(rowPosition);
            var col = (r?.Table ?? _root)?.Columns.GetColumnInPosition(columnPosition);
            return GetCellBounds(r, col);
        }
        public Rectangle GetCellBounds(int rowPosition, GridEXColumn column) { EnsureRows(); return GetCellBounds(RowAt(rowPosition), column); }
        public Rectangle GetCellBounds(GridEXRow row, GridEXColumn column)
        {
            if (row == null || column == null || row._position < 0) return Rectangle.Empty;
            int slot = VisibleColumns(row.Table).IndexOf(column);
            if (slot < 0 || slot >= base.Columns.Count) return Rectangle.Empty;
            var rc = GetCellDisplayRectangle(slot, row._position, false);
            if (row._firstOfChildBlock) { rc.Y += ChildHeaderHeight; rc.Height -= ChildHeaderHeight; }
            return rc;
        }
        #endregion

        #region Events
        public event RowLoadEventHandler FormattingRow;
        public event RowLoadEventHandler LoadingRow;
        public event RowActionEventHandler RowExpanded;
        public event RowActionEventHandler RowCollapsed;
        public event RowActionEventHandler RowDoubleClick;
        public new event ColumnActionEventHandler CellValueChanged;
        public event ColumnActionEventHandler CellUpdated;
        public event ColumnActionEventHandler CellEdited;
        public event ColumnActionEventHandler CellEditCanceled;
        public event ColumnActionCancelEventHandler CancelingCellEdit;
        public event ColumnActionEventHandler ColumnButtonClick;
        public event ColumnActionEventHandler LinkClicked;
        public event ColumnActionEventHandler DropDown;
        public event ColumnActionEventHandler ColumnAutoSize;
        public event ColumnActionEventHandler ColumnHeaderClick;
        public event DropDownHideEventHandler DropDownHide;
        public event EditingCellEventHandler EditingCell;
        public event UpdatingCellEventHandler UpdatingCell;
        public event EndCustomEditEventHandler EndCustomEdit;
        public event ErrorEventHandler Error;
        public event FetchCellToolTipTextEventHandler FetchCellToolTipText;
        public event GroupsChangedEventHandler GroupsChanged;
        public event SizingColumnEventHandler SizingColumn;
        public event EventHandler RecordUpdated;
        public event EventHandler RecordAdded;
        public event EventHandler RecordsDeleted;
        public event CancelEventHandler AddingRecord;
        public new event EventHandler SelectionChanged;

        protected virtual void OnLoadingRow(RowLoadEventArgs e) => LoadingRow?.Invoke(this, e);
        protected virtual void OnFormattingRow(RowLoadEventArgs e) => FormattingRow?.Invoke(this, e);
        protected virtual void OnSelectionChangedGrid()
        {
            _selVer++;
            SelectionChanged?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Raises FormattingRow once per row for the present data (again after a change or Refresh).</summary>
        internal void EnsureFormatted(GridEXRow r)
        {
            if (r._formatGen == _formatGen) return;
            r._formatGen = _formatGen;
            r.ResetFormat();
            if (r._type != RowType.Record && r._type != RowType.GroupHeader) return;
            if (!_painting) { OnFormattingRow(new RowLoadEventArgs(r)); return; }
            // A handler's exception must not unwind the base control's painting half-way: it goes to the thread-exception handler.
            try { OnFormattingRow(new RowLoadEventArgs(r)); }
            catch (Exception ex) { Application.OnThreadException(ex); }
        }
        #endregion
    }
}

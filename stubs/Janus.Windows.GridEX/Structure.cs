// Stands in for the structure classes of the outside grid library Janus.Windows.GridEX:
// GridEXTable, GridEXColumn, their collections, sort keys, groups, value lists, filter conditions and format styles.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using Janus.Windows.GridEX.Internal;

namespace Janus.Windows.GridEX
{
    /// <summary>A keyed list whose string lookups ignore case (callers mix "ChildTable" and "Childtable").</summary>
    public abstract class GridEXKeyedList<T> : IEnumerable<T> where T : class
    {
        internal readonly List<T> Items = new List<T>();
        protected abstract string KeyOf(T item);
        public int Count => Items.Count;
        public T this[int index] => Items[index];
        public T this[string key] => Find(key);
        internal T Find(string key) => key == null ? null : Items.Find(i => string.Equals(KeyOf(i), key, StringComparison.OrdinalIgnoreCase));
        public bool Contains(string key) => Find(key) != null;
        public bool Contains(T item) => Items.Contains(item);
        /// <summary>For late-bound callers: a key (any value, as text) or an item.</summary>
        public bool Contains(object keyOrItem) => keyOrItem is T t ? Items.Contains(t) : keyOrItem != null && Contains(Convert.ToString(keyOrItem));
        public int IndexOf(T item) => Items.IndexOf(item);
        public IEnumerator<T> GetEnumerator() => Items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => Items.GetEnumerator();
    }

    public class GridEXFormatStyle
    {
        public GridEXFormatStyle() { }
        public GridEXFormatStyle(GridEXFormatStyle copy)
        {
            if (copy == null) return;
            BackColor = copy.BackColor; ForeColor = copy.ForeColor; FontBold = copy.FontBold; FontItalic = copy.FontItalic;
            FontSize = copy.FontSize; Appearance = copy.Appearance; BackColorGradient = copy.BackColorGradient;
            BackgroundGradientMode = copy.BackgroundGradientMode; ImageHorizontalAlignment = copy.ImageHorizontalAlignment; TextAlignment = copy.TextAlignment;
        }
        public string Key { get; set; }
        public Color BackColor { get; set; } = Color.Empty;
        public Color ForeColor { get; set; } = Color.Empty;
        public Color BackColorGradient { get; set; } = Color.Empty;
        public TriState FontBold { get; set; }
        public TriState FontItalic { get; set; }
        public float FontSize { get; set; }
        public Appearance Appearance { get; set; }
        public BackgroundGradientMode BackgroundGradientMode { get; set; }
        public ImageHorizontalAlignment ImageHorizontalAlignment { get; set; }
        public TextAlignment TextAlignment { get; set; }

        /// <summary>Lays this style over <paramref name="target"/>: the values set in this one win.</summary>
        internal void ApplyTo(GridEXFormatStyle target)
        {
            if (!BackColor.IsEmpty) target.BackColor = BackColor;
            if (!ForeColor.IsEmpty) target.ForeColor = ForeColor;
            if (!BackColorGradient.IsEmpty) target.BackColorGradient = BackColorGradient;
            if (FontBold != TriState.Empty) target.FontBold = FontBold;
            if (FontItalic != TriState.Empty) target.FontItalic = FontItalic;
            if (FontSize > 0) target.FontSize = FontSize;
            if (TextAlignment != TextAlignment.Empty) target.TextAlignment = TextAlignment;
            if (ImageHorizontalAlignment != ImageHorizontalAlignment.Empty) target.ImageHorizontalAlignment = ImageHorizontalAlignment;
        }
    }

    public class GridEXValueListItem
    {
        public GridEXValueListItem() { }
        public GridEXValueListItem(object value, string text) { Value = value; Text = text; }
        public object Value { get; set; }
        public string Text { get; set; }
        public int ImageIndex { get; set; } = -1;
        public override string ToString() => Text;
    }

    public class GridEXValueListItemCollection : IEnumerable<GridEXValueListItem>
    {
        private readonly List<GridEXValueListItem> _items = new List<GridEXValueListItem>();
        public int Count => _items.Count;
        public GridEXValueListItem this[int index] => _items[index];
        public GridEXValueListItem Add(GridEXValueListItem item) { _items.Add(item); return item; }
        public GridEXValueListItem Add(object value, string text) => Add(new GridEXValueListItem(value, text));
        public void AddRange(GridEXValueListItem[] items) => _items.AddRange(items);
        public void Remove(GridEXValueListItem item) => _items.Remove(item);
        public void RemoveAt(int index) => _items.RemoveAt(index);
        public void Clear() => _items.Clear();
        /// <summary>Orders the items by their text.</summary>
        public void Sort() => _items.Sort((a, b) => string.Compare(a.Text, b.Text, StringComparison.CurrentCultureIgnoreCase));
        /// <summary>Fills the list from a bound list: one item per record with the value and text members.</summary>
        public void PopulateValueList(IEnumerable list, string valueMember, string displayMember)
        {
            _items.Clear();
            foreach (var o in list)
                _items.Add(new GridEXValueListItem(DataAccess.GetValue(o, valueMember), Convert.ToString(DataAccess.GetValue(o, displayMember))));
        }
        /// <summary>The item whose value equals <paramref name="value"/> (compared as text when types differ).</summary>
        public GridEXValueListItem GetItem(object value)
        {
            if (value == null || value is DBNull) return null;
            foreach (var i in _items)
                if (Equals(i.Value, value) || string.Equals(Convert.ToString(i.Value), Convert.ToString(value), StringComparison.OrdinalIgnoreCase)) return i;
            return null;
        }
        public IEnumerator<GridEXValueListItem> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => _items.GetEnumerator();
    }

    public class GridEXColumn
    {
        internal GridEXTable _table;
        internal int _position = -1;
        private string _caption;
        private int _width = 100;

        public GridEXColumn() { }
        public GridEXColumn(string key) { Key = key; }
        public GridEXColumn(string key, ColumnType type) { Key = key; ColumnType = type; }

        public string Key { get; set; }
        public string Caption { get => _caption ?? Key; set => _caption = value; }
        public string DataMember { get; set; } = "";
        public GridEXTable Table => _table;
        public int Index => _table == null ? -1 : _table.Columns.IndexOf(this);
        public bool Visible { get => _visible; set { _visible = value; Changed(); } }
        private bool _visible = true;
        public int Width { get => _width; set { _width = Math.Max(0, value); Changed(); } }
        /// <summary>Order of the column among all columns of its table (hidden ones included).</summary>
        public int Position
        {
            get => _position;
            set { if (_table != null) _table.Columns.Move(this, value); else _position = value; Changed(); }
        }
        public ColumnType ColumnType { get; set; }
        public EditType EditType { get; set; } = EditType.TextBox;
        public ColumnBoundMode BoundMode { get; set; }
        public GridEXValueListItemCollection ValueList { get; } = new GridEXValueListItemCollection();
        public bool HasValueList { get; set; }
        public string FormatString { get; set; }
        public FormatMode FormatMode { get; set; }
        public TextAlignment TextAlignment { get; set; }
        public TextAlignment HeaderAlignment { get; set; }
        public GridEXFormatStyle CellStyle { get; set; } = new GridEXFormatStyle();
        public GridEXFormatStyle HeaderStyle { get; set; } = new GridEXFormatStyle();
        public bool AllowSort { get; set; } = true;
        public bool AllowSize { get; set; } = true;
        public bool AllowDrag { get; set; } = true;
        public bool AllowGroup { get; set; } = true;
        public bool Selectable { get; set; } = true;
        public ButtonStyle ButtonStyle { get; set; }
        public CellButtonDisplayMode ButtonDisplayMode { get; set; }
        public CellButtonDisplayMode EditButtonDisplayMode { get; set; }
        public Image ButtonImage { get; set; }
        public string ButtonText { get; set; }
        public bool ActAsSelector { get; set; }
        public bool UseHeaderSelector { get; set; }
        public bool CheckBoxTriState { get; set; }
        public object EmptyStringValue { get; set; }
        public object DefaultValue { get; set; }
        public int HeaderImageIndex { get; set; } = -1;
        public int ImageIndex { get; set; } = -1;
        public int MaxLines { get; set; } = 1;
        public bool WordWrap { get; set; }
        public decimal UpDownIncrement { get; set; } = 1;
        public decimal UpDownMaximum { get; set; } = 100;
        public decimal UpDownMinimum { get; set; }
        public bool CompareIgnoreCase { get; set; } = true;
        public CellToolTip CellToolTip { get; set; }
        public string CellToolTipText { get; set; }
        public FilterEditType FilterEditType { get; set; }
        public EditTarget EditTarget { get; set; }
        /// <summary>Drop-down cells of such a column hold several values: the edit value is an object array.</summary>
        public bool MultipleValues { get; set; }
        public SortOrder SortIndicator
        {
            get
            {
                if (_table == null) return SortOrder.None;
                foreach (GridEXSortKey k in _table.SortKeys) if (k.Column == this) return k.SortOrder;
                return SortOrder.None;
            }
        }
        public object Tag { get; set; }

        /// <summary>Sets the width to fit the header and the texts of the shown rows.</summary>
        public void AutoSize() => _table?.GridEX?.AutoSizeColumn(this);
        internal GridEXColumn Copy() => (GridEXColumn)MemberwiseClone();
        internal bool IsCheck => ColumnType == ColumnType.CheckBox || EditType == EditType.CheckBox;

        private void Changed() => _table?.GridEX?.OnStructureLayoutChanged();
        public override string ToString() => Key;
    }

    public class GridEXColumnCollection : GridEXKeyedList<GridEXColumn>
    {
        private readonly GridEXTable _table;
        internal GridEXColumnCollection(GridEXTable table) { _table = table; }
        protected override string KeyOf(GridEXColumn item) => item.Key;

        public GridEXColumn Add(string key) => Add(new GridEXColumn(key));
        public GridEXColumn Add(string key, ColumnType type) => Add(new GridEXColumn(key, type));
        public GridEXColumn Add(string key, ColumnType type, EditType editType) { var c = Add(new GridEXColumn(key, type)); c.EditType = editType; return c; }
        public GridEXColumn Add(GridEXColumn column)
        {
            column._table = _table;
            column._position = Items.Count;
            Items.Add(column);
            _table.GridEX?.OnStructureChanged();
            return column;
        }
        public void AddRange(GridEXColumn[] columns) { foreach (var c in columns) Add(c); }
        public void Remove(GridEXColumn column)
        {
            if (!Items.Remove(column)) return;
            column._table = null;
            Renumber(ordered: true);
            _table.GridEX?.OnStructureChanged();
        }
        public void Remove(string key) { var c = Find(key); if (c != null) Remove(c); }
        public void RemoveAt(int index) => Remove(Items[index]);
        public void Clear()
        {
            foreach (var c in Items) c._table = null;
            Items.Clear();
            _table.GridEX?.OnStructureChanged();
        }
        public GridEXColumn GetColumnInPosition(int position) => Items.Find(c => c._position == position);

        /// <summary>Columns in their display order.</summary>
        internal List<GridEXColumn> Ordered()
        {
            var l = new List<GridEXColumn>(Items);
            l.Sort((a, b) => a._position != b._position ? a._position.CompareTo(b._position) : Items.IndexOf(a).CompareTo(Items.IndexOf(b)));
            return l;
        }
        internal void Move(GridEXColumn column, int position)
        {
            var l = Ordered();
            l.Remove(column);
            l.Insert(Math.Max(0, Math.Min(position, l.Count)), column);
            for (int i = 0; i < l.Count; i++) l[i]._position = i;
        }
        private void Renumber(bool ordered)
        {
            var l = Ordered();
            for (int i = 0; i < l.Count; i++) l[i]._position = i;
        }
    }

    public class GridEXSortKey
    {
        public GridEXSortKey() { }
        public GridEXSortKey(GridEXColumn column) : this(column, SortOrder.Ascending) { }
        public GridEXSortKey(GridEXColumn column, SortOrder sortOrder) { Column = column; SortOrder = sortOrder; }
        public GridEXColumn Column { get; set; }
        public SortOrder SortOrder { get; set; } = SortOrder.Ascending;
    }

    public class GridEXSortKeyCollection : IEnumerable<GridEXSortKey>
    {
        private readonly GridEXTable _table;
        internal readonly List<GridEXSortKey> Items = new List<GridEXSortKey>();
        internal GridEXSortKeyCollection(GridEXTable table) { _table = table; }
        public int Count => Items.Count;
        public GridEXSortKey this[int index] => Items[index];
        public GridEXSortKey Add(GridEXSortKey key) { Items.Add(key); Changed(); return key; }
        public GridEXSortKey Add(GridEXColumn column) => Add(new GridEXSortKey(column));
        public GridEXSortKey Add(GridEXColumn column, SortOrder order) => Add(new GridEXSortKey(column, order));
        /// <summary>Sorts on the column of that key; a key no column has sorts nothing.</summary>
        public GridEXSortKey Add(string columnKey) => Add(columnKey, SortOrder.Ascending);
        public GridEXSortKey Add(string columnKey, SortOrder order)
        {
            var c = _table.Columns[columnKey];
            if (c == null) throw new ArgumentException("No column with key " + columnKey);
            return Add(new GridEXSortKey(c, order));
        }
        public void Remove(GridEXSortKey key) { Items.Remove(key); Changed(); }
        public void Clear() { Items.Clear(); Changed(); }
        private void Changed() => _table.GridEX?.OnDataShapeChanged();
        public IEnumerator<GridEXSortKey> GetEnumerator() => Items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => Items.GetEnumerator();
    }

    public class GridEXGroup
    {
        public GridEXGroup() { }
        public GridEXGroup(GridEXColumn column) : this(column, SortOrder.Ascending) { }
        public GridEXGroup(GridEXColumn column, SortOrder sortOrder) { Column = column; SortOrder = sortOrder; }
        public GridEXColumn Column { get; set; }
        public SortOrder SortOrder { get; set; } = SortOrder.Ascending;
    }

    public class GridEXGroupCollection : IEnumerable<GridEXGroup>
    {
        private readonly GridEXTable _table;
        internal readonly List<GridEXGroup> Items = new List<GridEXGroup>();
        internal GridEXGroupCollection(GridEXTable table) { _table = table; }
        public int Count => Items.Count;
        public GridEXGroup this[int index] => Items[index];
        public GridEXGroup Add(GridEXGroup group) { Items.Add(group); Changed(); return group; }
        public GridEXGroup Add(GridEXColumn column) => Add(new GridEXGroup(column));
        public GridEXGroup Add(GridEXColumn column, SortOrder order) => Add(new GridEXGroup(column, order));
        public void Insert(int index, GridEXGroup group) { Items.Insert(index, group); Changed(); }
        public void Remove(GridEXGroup group) { Items.Remove(group); Changed(); }
        public void RemoveAt(int index) { Items.RemoveAt(index); Changed(); }
        public void Clear() { Items.Clear(); Changed(); }
        public bool Contains(GridEXColumn column) => Items.Exists(g => g.Column == column);
        private void Changed() => _table.GridEX?.OnGroupsChanged();
        public IEnumerator<GridEXGroup> GetEnumerator() => Items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => Items.GetEnumerator();
    }

    /// <summary>A condition on one column, joined with further conditions by And/Or in the order they were added.</summary>
    public class GridEXFilterCondition
    {
        private readonly List<KeyValuePair<LogicalOperator, GridEXFilterCondition>> _more = new List<KeyValuePair<LogicalOperator, GridEXFilterCondition>>();

        public GridEXFilterCondition() { }
        public GridEXFilterCondition(GridEXColumn column, ConditionOperator conditionOperator, object value1)
        { Column = column; ConditionOperator = conditionOperator; Value1 = value1; }
        public GridEXFilterCondition(GridEXColumn column, ConditionOperator conditionOperator, object value1, object value2)
            : this(column, conditionOperator, value1) { Value2 = value2; }

        public GridEXColumn Column { get; set; }
        public ConditionOperator ConditionOperator { get; set; } = ConditionOperator.Equal;
        public object Value1 { get; set; }
        public object Value2 { get; set; }
        public LogicalOperator LogicalOperator { get; set; }

        public List<GridEXFilterCondition> Conditions => _more.ConvertAll(p => p.Value);

        public void AddCondition(GridEXFilterCondition condition) => AddCondition(LogicalOperator.And, condition);
        public void AddCondition(LogicalOperator op, GridEXFilterCondition condition)
        {
            condition.LogicalOperator = op;
            _more.Add(new KeyValuePair<LogicalOperator, GridEXFilterCondition>(op, condition));
        }

        internal bool Matches(GridEXRow row)
        {
            bool? result = Column == null ? (bool?)null : Test(row.Cells[Column].Value);
            foreach (var p in _more)
            {
                bool m = p.Value.Matches(row);
                result = result == null ? m : p.Key == LogicalOperator.And ? result.Value && m : result.Value || m;
            }
            return result ?? true;
        }

        private bool Test(object v)
        {
            string sv = v == null || v is DBNull ? "" : Convert.ToString(v);
            string s1 = Value1 == null || Value1 is DBNull ? "" : Convert.ToString(Value1);
            StringComparison ic = StringComparison.OrdinalIgnoreCase;
            switch (ConditionOperator)
            {
                case ConditionOperator.Equal: return ValueComparer.Compare(v, Value1) == 0;
                case ConditionOperator.NotEqual: return ValueComparer.Compare(v, Value1) != 0;
                case ConditionOperator.GreaterThan: return ValueComparer.Compare(v, Value1) > 0;
                case ConditionOperator.GreaterThanOrEqualTo: return ValueComparer.Compare(v, Value1) >= 0;
                case ConditionOperator.LessThan: return ValueComparer.Compare(v, Value1) < 0;
                case ConditionOperator.LessThanOrEqualTo: return ValueComparer.Compare(v, Value1) <= 0;
                case ConditionOperator.Between: return ValueComparer.Compare(v, Value1) >= 0 && ValueComparer.Compare(v, Value2) <= 0;
                case ConditionOperator.BeginsWith: return sv.StartsWith(s1, ic);
                case ConditionOperator.EndsWith: return sv.EndsWith(s1, ic);
                case ConditionOperator.Contains: return sv.IndexOf(s1, ic) >= 0;
                case ConditionOperator.NotContains: return sv.IndexOf(s1, ic) < 0;
                case ConditionOperator.IsEmpty: return sv.Length == 0;
                case ConditionOperator.NotIsEmpty: return sv.Length > 0;
            }
            return false;
        }
    }

    public class GridEXTable
    {
        internal GridEX _grid;
        internal GridEXTable _parent;

        public GridEXTable()
        {
            Columns = new GridEXColumnCollection(this);
            SortKeys = new GridEXSortKeyCollection(this);
            Groups = new GridEXGroupCollection(this);
            ChildTables = new GridEXTableCollection(this);
        }

        public string Key { get; set; }
        public string Caption { get; set; }
        /// <summary>For the root table the data member of the grid; for a child table the name of the DataRelation to the parent.</summary>
        public string DataMember { get; set; }
        public GridEXColumnCollection Columns { get; }
        public GridEXSortKeyCollection SortKeys { get; }
        public GridEXGroupCollection Groups { get; }
        public GridEXTableCollection ChildTables { get; }
        public GridEXTable ParentTable => _parent;
        public GridEX GridEX => _grid ?? _parent?.GridEX;
        public GridEXFilterCondition FilterCondition { get => _filter; set { _filter = value; GridEX?.OnDataShapeChanged(); } }
        private GridEXFilterCondition _filter;
        public InheritableBoolean ColumnHeaders { get; set; }
        public InheritableBoolean AllowEdit { get; set; }
        public InheritableBoolean AllowDelete { get; set; }
        public InheritableBoolean AllowAddNew { get; set; }
        public int HeaderLines { get => _headerLines; set { _headerLines = value; GridEX?.OnStructureLayoutChanged(); } }
        private int _headerLines = 1;
        public int RowHeaderWidth { get => _rowHeaderWidth; set { _rowHeaderWidth = value; GridEX?.OnStructureLayoutChanged(); } }
        private int _rowHeaderWidth;
        public GridEXFormatStyle RowFormatStyle { get; set; } = new GridEXFormatStyle();
        public object Tag { get; set; }

        /// <summary>Columns shown, in display order.</summary>
        internal List<GridEXColumn> VisibleColumns() => Columns.Ordered().FindAll(c => c.Visible);

        /// <summary>A copy of the structure (columns, sort keys, groups, filter, child tables) for a layout.</summary>
        internal GridEXTable Clone()
        {
            var t = new GridEXTable
            {
                Key = Key, Caption = Caption, DataMember = DataMember, ColumnHeaders = ColumnHeaders, AllowEdit = AllowEdit,
                AllowDelete = AllowDelete, AllowAddNew = AllowAddNew, _headerLines = _headerLines, _rowHeaderWidth = _rowHeaderWidth,
                RowFormatStyle = RowFormatStyle, Tag = Tag
            };
            var map = new Dictionary<GridEXColumn, GridEXColumn>();
            foreach (var c in Columns.Ordered())
            {
                var n = c.Copy();
                n._table = t;
                t.Columns.Items.Add(n);
                map[c] = n;
            }
            foreach (var k in SortKeys) if (k.Column != null && map.ContainsKey(k.Column)) t.SortKeys.Items.Add(new GridEXSortKey(map[k.Column], k.SortOrder));
            foreach (var g in Groups) if (g.Column != null && map.ContainsKey(g.Column)) t.Groups.Items.Add(new GridEXGroup(map[g.Column], g.SortOrder));
            t._filter = _filter;
            foreach (var ch in ChildTables) { var cc = ch.Clone(); cc._parent = t; t.ChildTables.Items.Add(cc); }
            return t;
        }

        internal IEnumerable<GridEXTable> SelfAndDescendants()
        {
            yield return this;
            foreach (var c in ChildTables) foreach (var d in c.SelfAndDescendants()) yield return d;
        }
        public override string ToString() => Key;
    }

    public class GridEXTableCollection : GridEXKeyedList<GridEXTable>
    {
        private readonly GridEXTable _owner;
        internal GridEXTableCollection(GridEXTable owner) { _owner = owner; }
        protected override string KeyOf(GridEXTable item) => item.Key;
        public GridEXTable Add(GridEXTable table)
        {
            table._parent = _owner;
            Items.Add(table);
            _owner.GridEX?.OnStructureChanged();
            return table;
        }
        public void Remove(GridEXTable table) { Items.Remove(table); _owner.GridEX?.OnStructureChanged(); }
        public void Clear() { Items.Clear(); _owner.GridEX?.OnStructureChanged(); }
    }

    /// <summary>All tables of a grid: the root table and its child tables at any depth.</summary>
    public class GridEXTableList : IEnumerable<GridEXTable>
    {
        private readonly GridEX _grid;
        internal GridEXTableList(GridEX grid) { _grid = grid; }
        private List<GridEXTable> All() => _grid.RootTable == null ? new List<GridEXTable>() : new List<GridEXTable>(_grid.RootTable.SelfAndDescendants());
        public int Count => All().Count;
        public GridEXTable this[int index] => All()[index];
        public GridEXTable this[string key] => All().Find(t => string.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase));
        public bool Contains(string key) => this[key] != null;
        public bool Contains(object keyOrTable) => keyOrTable is GridEXTable t ? All().Contains(t) : keyOrTable != null && Contains(Convert.ToString(keyOrTable));
        /// <summary>Drops the whole structure: the grid has no tables until a root table is set again.</summary>
        public void Clear() => _grid.RootTable = null;
        public IEnumerator<GridEXTable> GetEnumerator() => All().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => All().GetEnumerator();
    }
}

namespace Janus.Windows.GridEX.Internal
{
    /// <summary>Orders cell values: numbers and dates by value, text without case, empty first.</summary>
    internal static class ValueComparer
    {
        internal static int Compare(object a, object b)
        {
            bool na = a == null || a is DBNull, nb = b == null || b is DBNull;
            if (na || nb) return na && nb ? 0 : na ? -1 : 1;
            if (a.GetType() == b.GetType() && a is IComparable ca) return ca.CompareTo(b);
            if (IsNumber(a) && IsNumber(b)) return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b));
            if (a is bool || b is bool)
            {
                bool ba, bb;
                if (TryBool(a, out ba) && TryBool(b, out bb)) return ba.CompareTo(bb);
            }
            if (IsNumber(a) || IsNumber(b))
            {
                decimal da, db;
                if (decimal.TryParse(Convert.ToString(a), out da) && decimal.TryParse(Convert.ToString(b), out db)) return da.CompareTo(db);
            }
            return string.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.OrdinalIgnoreCase);
        }
        private static bool TryBool(object o, out bool b)
        {
            if (o is bool x) { b = x; return true; }
            return bool.TryParse(Convert.ToString(o), out b);
        }
        private static bool IsNumber(object o) => o is int || o is long || o is short || o is byte || o is decimal || o is double || o is float || o is uint || o is ulong || o is ushort || o is sbyte;
    }
}

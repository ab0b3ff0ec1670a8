// Stands in for the row classes of the outside grid library Janus.Windows.GridEX:
// GridEXRow, GridEXCell, GridEXCellCollection, GridEXSelectedItem(Collection), GridEXLayout(Collection).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;

namespace Janus.Windows.GridEX.Internal
{
    /// <summary>Reads and writes a member of a bound list item (a DataRowView or any object).</summary>
    internal static class DataAccess
    {
        internal static bool Has(object item, string member)
        {
            if (item == null || string.IsNullOrEmpty(member)) return false;
            if (item is DataRowView v) return v.Row.Table.Columns.Contains(member);
            if (item is DataRow r) return r.Table.Columns.Contains(member);
            return TypeDescriptor.GetProperties(item).Find(member, true) != null;
        }
        internal static object GetValue(object item, string member)
        {
            if (item == null || string.IsNullOrEmpty(member)) return item;
            if (item is DataRowView v)
            {
                if (v.Row.RowState == DataRowState.Detached && v.IsNew == false) return null;
                return v.Row.RowState == DataRowState.Deleted ? v.Row[member, DataRowVersion.Original] : v[member];
            }
            if (item is DataRow r) return r.RowState == DataRowState.Deleted ? r[member, DataRowVersion.Original] : r[member];
            return TypeDescriptor.GetProperties(item).Find(member, true)?.GetValue(item);
        }
        internal static void SetValue(object item, string member, object value)
        {
            Type t = null;
            if (item is DataRowView v) t = v.Row.Table.Columns[member].DataType;
            else if (item is DataRow r) t = r.Table.Columns[member].DataType;
            var pd = t == null ? TypeDescriptor.GetProperties(item).Find(member, true) : null;
            if (pd != null) t = pd.PropertyType;
            object val = Convert(value, t);
            if (Equals(GetValue(item, member), val)) return;
            if (item is DataRowView v2) v2[member] = val;
            else if (item is DataRow r2) r2[member] = val;
            else pd?.SetValue(item, val == DBNull.Value ? null : val);
        }
        /// <summary>Turns an edited value into the type of the data member; empty text becomes DBNull for non-text members.</summary>
        internal static object Convert(object value, Type t)
        {
            if (value == null) return DBNull.Value;
            if (t == null || value is DBNull || t.IsInstanceOfType(value)) return value;
            if (value is string s && s.Length == 0 && t != typeof(string)) return DBNull.Value;
            if (value is object[] arr && t == typeof(string)) return string.Join(",", Array.ConvertAll(arr, o => System.Convert.ToString(o)));
            if (t == typeof(bool) && value is string bs)
            {
                if (bs == "1") return true; if (bs == "0") return false;
            }
            return System.Convert.ChangeType(value, Nullable.GetUnderlyingType(t) ?? t, System.Globalization.CultureInfo.CurrentCulture);
        }
        /// <summary>The data row behind a list item, used to recognise a record again after a refetch.</summary>
        internal static object KeyOf(object item) => item is DataRowView v ? v.Row : item;
    }
}

namespace Janus.Windows.GridEX
{
    using Janus.Windows.GridEX.Internal;

    public class GridEXCell
    {
        internal GridEXCell(GridEXRow row, GridEXColumn column) { Row = row; Column = column; }
        public GridEXRow Row { get; }
        public GridEXColumn Column { get; }
        public GridEXFormatStyle FormatStyle { get; set; }
        public int ImageIndex { get; set; } = -1;
        public Image Image { get; set; }
        public string ToolTipText { get; set; }
        /// <summary>A button for this cell alone; NoButton leaves the column's button setting.</summary>
        public ButtonStyle ButtonStyle { get; set; }
        /// <summary>How this cell shows its value; the column's ColumnType unless FormattingRow sets it.</summary>
        public ColumnType CellDisplayType { get => _displayType ?? Column.ColumnType; set => _displayType = value; }
        /// <summary>How this cell is edited; the column's EditType unless FormattingRow sets it.</summary>
        public EditType EditType { get => _editType ?? Column.EditType; set => _editType = value; }
        public bool Enabled { get; set; } = true;
        private ColumnType? _displayType;
        private EditType? _editType;
        internal bool IsCheck => CellDisplayType == ColumnType.CheckBox || EditType == EditType.CheckBox;
        internal void ResetFormat()
        {
            FormatStyle = null; ImageIndex = -1; Image = null; ToolTipText = null; ButtonStyle = ButtonStyle.NoButton;
            _displayType = null; _editType = null; Enabled = true; _text = null;
        }

        internal bool IsBound => Row.RowType != RowType.GroupHeader && DataAccess.Has(Row._data, Column.DataMember) && Column.BoundMode == ColumnBoundMode.Bound;

        /// <summary>The value in the data (bound column) or held by the row (unbound column).</summary>
        public object Value
        {
            get
            {
                if (Row.RowType == RowType.GroupHeader) return Column == Row._groupColumn ? Row._groupValue : null;
                if (Row.RowType == RowType.NewRecord) { Row._unbound.TryGetValue(Column, out var nv); return nv; }
                if (IsBound) return DataAccess.GetValue(Row._data, Column.DataMember);
                Row._unbound.TryGetValue(Column, out var v);
                return v;
            }
            set
            {
                if (IsBound && Row.RowType == RowType.Record) DataAccess.SetValue(Row._data, Column.DataMember, value);
                else Row._unbound[Column] = value;
                Row.GridEX?.InvalidateRow(Row);
            }
        }

        /// <summary>The value as the grid shows it: value-list text, format string, or plain text.
        /// Setting it (as FormattingRow does) shows other text until the row is formatted again.</summary>
        public string Text { get => _text ?? FormatValue(Column, Value); set => _text = value; }
        private string _text;

        internal static string FormatValue(GridEXColumn column, object v)
        {
            if (v == null || v is DBNull) return "";
            if (column.ValueList.Count > 0)
            {
                if (v is object[] many) return string.Join(", ", Array.ConvertAll(many, o => FormatValue(column, o)));
                var item = column.ValueList.GetItem(v);
                if (item != null) return item.Text;
            }
            if (!string.IsNullOrEmpty(column.FormatString) && v is IFormattable f)
            {
                try { return f.ToString(column.FormatString, null); } catch (FormatException) { }
            }
            if (v is string s && column.FormatMode == FormatMode.UseIFormattable && !string.IsNullOrEmpty(column.FormatString))
            {
                DateTime d; decimal n;
                if (DateTime.TryParse(s, out d)) return d.ToString(column.FormatString);
                if (decimal.TryParse(s, out n)) return n.ToString(column.FormatString);
            }
            if (v is object[] arr) return string.Join(", ", Array.ConvertAll(arr, o => System.Convert.ToString(o)));
            return System.Convert.ToString(v);
        }
    }

    public class GridEXCellCollection : IEnumerable<GridEXCell>
    {
        private readonly List<GridEXCell> _cells;
        private readonly GridEXRow _row;
        internal GridEXCellCollection(GridEXRow row, List<GridEXCell> cells) { _row = row; _cells = cells; }
        public int Count => _cells.Count;
        public GridEXCell this[int index] => _row == null ? _cells[index] : this[_row.Table.Columns[index]];
        public GridEXCell this[string key] => _row == null ? _cells.Find(c => string.Equals(c.Column.Key, key, StringComparison.OrdinalIgnoreCase)) : this[_row.Table.Columns[key]];
        public GridEXCell this[GridEXColumn column] => column == null ? null : _cells.Find(c => c.Column == column) ?? Make(column);
        private GridEXCell Make(GridEXColumn column)
        {
            if (_row == null || column.Table != _row.Table) return null;
            var c = new GridEXCell(_row, column);
            _cells.Add(c);
            return c;
        }
        public IEnumerator<GridEXCell> GetEnumerator()
        {
            if (_row != null) foreach (var col in _row.Table.Columns) EnsureCell(col);
            return _cells.GetEnumerator();
        }
        private void EnsureCell(GridEXColumn col) { if (!_cells.Exists(c => c.Column == col)) Make(col); }
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class GridEXRow
    {
        internal readonly GridEX _grid;
        internal GridEXTable _table;
        internal object _data;
        internal RowType _type;
        internal GridEXRow _parent;
        internal List<GridEXRow> _children;
        internal GridEXColumn _groupColumn;
        internal object _groupValue;
        internal string _groupKey;
        internal int _level;
        internal bool _expanded;
        internal int _position = -1;
        internal int _rowIndex;
        internal int _formatGen = -1;
        internal bool _firstOfChildBlock;
        internal readonly Dictionary<GridEXColumn, object> _unbound = new Dictionary<GridEXColumn, object>();
        private readonly List<GridEXCell> _cells = new List<GridEXCell>();
        private string _groupCaption;

        internal GridEXRow(GridEX grid, GridEXTable table, RowType type, object data)
        {
            _grid = grid; _table = table; _type = type; _data = data;
            Cells = new GridEXCellCollection(this, _cells);
        }

        public GridEX GridEX => _grid;
        public GridEXTable Table => _table;
        public RowType RowType => _type;
        /// <summary>The bound list item (a DataRowView for ADO.NET sources).</summary>
        public object DataRow => _data;
        public GridEXCellCollection Cells { get; }
        /// <summary>Index of the row in the grid's list of shown rows, -1 when it is not shown.</summary>
        public int Position => _position;
        /// <summary>Index of the row among the rows of its parent (or among the top rows).</summary>
        public int RowIndex => _rowIndex;
        /// <summary>The parent record of a child record, or the group row a record is in.</summary>
        public GridEXRow Parent => _parent;
        public bool IsChecked { get; set; }
        public bool Selected => _grid != null && _grid.IsRowSelected(this);
        public GridEXFormatStyle RowStyle { get; set; }
        public string RowHeaderText { get; set; }
        public int RowHeaderImageIndex { get; set; } = -1;
        public int Level => _level;
        public GridEXColumn GroupColumn => _groupColumn;
        public object GroupValue => _groupValue;

        /// <summary>The text of a group row: the group value, until FormattingRow changes it.</summary>
        public string GroupCaption
        {
            get => _groupCaption ?? GridEXCell.FormatValue(_groupColumn ?? new GridEXColumn(), _groupValue);
            set => _groupCaption = value;
        }

        /// <summary>Number of rows directly below this one (records of a group, child records of a record).</summary>
        public int Children => Kids().Count;
        public int ChildRows => Children;

        public bool Expanded
        {
            get => _expanded;
            set
            {
                if (_expanded == value) return;
                _expanded = value;
                _grid?.OnRowExpandedChanged(this);
            }
        }

        internal List<GridEXRow> Kids()
        {
            if (_children == null && _type == RowType.Record && _grid != null) _children = _grid.LoadChildRecords(this);
            return _children ?? new List<GridEXRow>();
        }

        public GridEXRow[] GetChildRows() => Kids().ToArray();
        public GridEXRow[] GetChildRows(GridEXTable table) => Kids().FindAll(r => table == null || r._table == table).ToArray();
        /// <summary>The records of <paramref name="table"/> below this row, through nested groups.</summary>
        public GridEXRow[] GetChildRecords(GridEXTable table)
        {
            var l = new List<GridEXRow>();
            foreach (var k in Kids())
            {
                if (k._type == RowType.GroupHeader) l.AddRange(k.GetChildRecords(table));
                else if (table == null || k._table == table) l.Add(k);
            }
            return l.ToArray();
        }
        public GridEXRow[] GetChildRecords() => GetChildRecords(null);

        public void BeginEdit() { (_data as IEditableObject)?.BeginEdit(); }
        public void EndEdit() { (_data as IEditableObject)?.EndEdit(); _grid?.InvalidateRow(this); }
        public void CancelEdit() { (_data as IEditableObject)?.CancelEdit(); _grid?.InvalidateRow(this); }
        public void Delete()
        {
            if (_type != RowType.Record) return;
            if (_data is DataRowView v) v.Delete();
            else if (_data is DataRow r) r.Delete();
            else _grid?.RemoveListItem(_data);
        }
        /// <summary>Makes this row the grid's current and only selected row.</summary>
        public void Select() { if (_grid != null && _position >= 0) _grid.Row = _position; }
        public void ExpandChildren(bool recursive) { foreach (var k in Kids()) { k.Expanded = true; if (recursive) k.ExpandChildren(true); } }

        internal void ResetFormat()
        {
            RowStyle = null; RowHeaderText = null; RowHeaderImageIndex = -1; _groupCaption = null;
            foreach (var c in _cells) c.ResetFormat();
        }
    }

    public class GridEXSelectedItem
    {
        private readonly GridEXRow _row;
        private readonly Func<List<GridEXCell>> _makeCells;
        private List<GridEXCell> _cells;
        internal GridEXSelectedItem(GridEXRow row, Func<List<GridEXCell>> cells) { _row = row; _makeCells = cells; }
        public GridEXRow GetRow() => _row;
        public int Position => _row.Position;
        public RowType RowType => _row.RowType;
        public GridEXTable Table => _row.Table;
        /// <summary>The selected cells of this row in column order; all shown cells when the whole row is selected.</summary>
        public GridEXCellCollection SelectedCells => new GridEXCellCollection(null, _cells ?? (_cells = _makeCells()));
    }

    public class GridEXSelectedItemCollection : IEnumerable<GridEXSelectedItem>
    {
        private readonly GridEX _grid;
        internal GridEXSelectedItemCollection(GridEX grid) { _grid = grid; }
        private List<GridEXSelectedItem> Items => _grid.BuildSelectedItems();
        public int Count => _grid.SelectedRowCount();
        public GridEXSelectedItem this[int index] => Items[index];
        public void Clear() => _grid.ClearRowSelection();
        /// <summary>Adds the row at <paramref name="position"/> to the selection.</summary>
        public void Add(int position) => _grid.AddRowToSelection(position);
        public IEnumerator<GridEXSelectedItem> GetEnumerator() => Items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>A saved structure of a grid: its root table and the data it binds to.</summary>
    public class GridEXLayout : ICloneable
    {
        internal GridEX _grid;
        private object _dataSource;
        private string _dataMember;
        public GridEXLayout() { }
        public string Key { get; set; }
        public string Description { get; set; }
        public GridEXTable RootTable { get; set; }
        public object DataSource { get => _dataSource; set { _dataSource = value; Rebind(); } }
        public string DataMember { get => _dataMember; set { _dataMember = value; Rebind(); } }
        /// <summary>A text form of the layout; kept as given (the grid reads the structure from its tables).</summary>
        public string LayoutString { get; set; }
        public bool IsCurrentLayout => _grid != null && _grid.CurrentLayout == this;
        private void Rebind() { if (IsCurrentLayout && _dataSource != null) _grid.SetDataBinding(_dataSource, _dataMember ?? ""); }
        public object Clone() => new GridEXLayout { Key = Key, Description = Description, RootTable = RootTable?.Clone(), _dataSource = _dataSource, _dataMember = _dataMember, LayoutString = LayoutString };
        public override string ToString() => Key;
    }

    public class GridEXLayoutCollection : GridEXKeyedList<GridEXLayout>
    {
        private readonly GridEX _grid;
        internal GridEXLayoutCollection(GridEX grid) { _grid = grid; }
        protected override string KeyOf(GridEXLayout item) => item.Key;
        public GridEXLayout Add(GridEXLayout layout) { layout._grid = _grid; Items.Add(layout); return layout; }
        public void Remove(GridEXLayout layout) { Items.Remove(layout); if (_grid.CurrentLayout == layout) _grid.CurrentLayout = null; }
        public void Clear() { Items.Clear(); }
    }
}

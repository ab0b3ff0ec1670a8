// Stands in for the GridEX control of the outside grid library Janus.Windows.GridEX:
// selection, mouse and keyboard handling, cell editing and painting.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using JSortOrder = Janus.Windows.GridEX.SortOrder;
using Janus.Windows.GridEX.Internal;

namespace Janus.Windows.GridEX
{
    public partial class GridEX
    {
        #region Selection
        private readonly HashSet<GridEXRow> _selRows = new HashSet<GridEXRow>();
        private readonly List<(int r1, int r2, int c1, int c2)> _ranges = new List<(int, int, int, int)>();
        private GridEXRow _anchor;
        private List<GridEXSelectedItem> _selCache;
        private int _selVer, _selCacheVer = -1;
        private bool _mouseDown, _clickWasCurrent, _rebinding;
        private GridEXRow _collapseOnUp;
        private (GridEXRow row, GridEXColumn col, bool value)? _checkDown;

        public GridEXSelectedItemCollection SelectedItems { get; }

        /// <summary>All selected cells, row by row.</summary>
        public new GridEXCellCollection SelectedCells
        {
            get
            {
                var l = new List<GridEXCell>();
                foreach (var it in BuildSelectedItems()) l.AddRange(it.SelectedCells);
                return new GridEXCellCollection(null, l);
            }
        }

        internal bool IsRowSelected(GridEXRow r) => _selRows.Contains(r);

        private bool InRange(GridEXRow r, GridEXColumn c)
        {
            foreach (var g in _ranges)
                if (r._position >= g.r1 && r._position <= g.r2 && c != null && c.Position >= g.c1 && c.Position <= g.c2) return true;
            return false;
        }

        private bool IsCellSelected(GridEXRow r, GridEXColumn c) => _selRows.Contains(r) || InRange(r, c);

        internal int SelectedRowCount()
        {
            EnsureRows();
            return _ranges.Count == 0 ? _selRows.Count : BuildSelectedItems().Count;
        }

        /// <summary>The selected rows in position order (kept until the selection or the shown rows change).</summary>
        internal List<GridEXSelectedItem> BuildSelectedItems()
        {
            EnsureRows();
            if (_selCache != null && _selCacheVer == _selVer) return _selCache;
            var rows = new SortedDictionary<int, GridEXRow>();
            foreach (var r in _selRows) if (r._position >= 0) rows[r._position] = r;
            foreach (var g in _ranges)
                for (int p = Math.Max(0, g.r1); p <= g.r2 && p < _display.Count; p++) rows[p] = _display[p];
            var items = new List<GridEXSelectedItem>(rows.Count);
            foreach (var row in rows.Values)
            {
                items.Add(new GridEXSelectedItem(row, () =>
                {
                    var cells = new List<GridEXCell>();
                    foreach (var c in VisibleColumns(row.Table))
                        if (_selRows.Contains(row) || InRange(row, c)) cells.Add(row.Cells[c]);
                    return cells;
                }));
            }
            _selCacheVer = _selVer;
            return _selCache = items;
        }

        private void SelectOnly(GridEXRow r)
        {
            _selRows.Clear();
            _ranges.Clear();
            if (r != null) _selRows.Add(r);
            _anchor = r;
            Invalidate();
            OnSelectionChangedGrid();
        }

        private void ClearSelectionSilently() { _selRows.Clear(); _ranges.Clear(); _anchor = null; _selVer++; }

        internal void ClearRowSelection() { ClearSelectionSilently(); Invalidate(); OnSelectionChangedGrid(); }

        internal void AddRowToSelection(int position)
        {
            var r = GetRow(position);
            if (r == null) return;
            if (SelectionMode == SelectionMode.SingleSelection) _selRows.Clear();
            _selRows.Add(r);
            Invalidate();
            OnSelectionChangedGrid();
        }

        /// <summary>Adds the cells between two row positions and two column positions to the selection.</summary>
        public void SelectCellRange(int startRow, int startColumn, int endRow, int endColumn)
        {
            EnsureRows();
            _ranges.Add((Math.Min(startRow, endRow), Math.Max(startRow, endRow), Math.Min(startColumn, endColumn), Math.Max(startColumn, endColumn)));
            Invalidate();
            OnSelectionChangedGrid();
        }

        public void ClearCellSelection() => ClearRowSelection();

        /// <summary>Selects every record (multiple selection only).</summary>
        public new void SelectAll()
        {
            EnsureRows();
            if (SelectionMode == SelectionMode.SingleSelection) return;
            _ranges.Clear();
            foreach (var r in _display) if (r._type == RowType.Record && (SelectionMode != SelectionMode.MultipleSelectionSameTable || r._table == (CurrentRow?.Table ?? _root))) _selRows.Add(r);
            Invalidate();
            OnSelectionChangedGrid();
        }

        private void SelectTo(GridEXRow r)
        {
            if (_anchor == null || _anchor._position < 0) { SelectOnly(r); return; }
            _selRows.Clear();
            _ranges.Clear();
            int a = Math.Min(_anchor._position, r._position), b = Math.Max(_anchor._position, r._position);
            for (int i = a; i <= b; i++)
                if (SelectionMode != SelectionMode.MultipleSelectionSameTable || _display[i]._table == r._table) _selRows.Add(_display[i]);
            Invalidate();
            OnSelectionChangedGrid();
        }

        private void ClickSelect(GridEXRow r, Keys mods)
        {
            bool multi = SelectionMode != SelectionMode.SingleSelection;
            if (multi && (mods & Keys.Control) != 0)
            {
                _ranges.Clear();
                if (SelectionMode == SelectionMode.MultipleSelectionSameTable) _selRows.RemoveWhere(x => x._table != r._table);
                if (!_selRows.Remove(r)) _selRows.Add(r);
                _anchor = r;
                Invalidate();
                OnSelectionChangedGrid();
            }
            else if (multi && (mods & Keys.Shift) != 0) SelectTo(r);
            else SelectOnly(r);
        }
        #endregion

        #region Mouse and keyboard
        /// <summary>A left click makes the row current and selected before the MouseDown event is raised;
        /// a click inside a multiple selection keeps it until the button is released.</summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            EnsureRows();
            _checkDown = null;
            _collapseOnUp = null;
            GridEXRow glyph = null;
            var h = base.HitTest(e.X, e.Y);
            var r = RowAt(h.RowIndex);
            _dragColumn = e.Button == MouseButtons.Left && h.Type == DataGridViewHitTestType.ColumnHeader && !(_groupByBoxVisible && e.Y < BoxHeight)
                ? ColumnAtSlot(_root, h.ColumnIndex) : null;
            if (e.Button == MouseButtons.Left && r != null && (h.Type == DataGridViewHitTestType.Cell || h.Type == DataGridViewHitTestType.RowHeader))
            {
                int slot = h.ColumnIndex >= 0 ? h.ColumnIndex : Math.Max(0, CurrentCellAddress.X);
                _clickWasCurrent = CurrentCellAddress.Y == h.RowIndex && CurrentCellAddress.X == h.ColumnIndex;
                if (h.Type == DataGridViewHitTestType.Cell && OnGlyph(r, h.ColumnIndex, e.X - GetCellDisplayRectangle(h.ColumnIndex, h.RowIndex, false).X)) glyph = r;
                MoveCurrent(h.RowIndex, slot, false);
                var mods = ModifierKeys;
                if (_selRows.Contains(r) && (mods & (Keys.Control | Keys.Shift)) == 0 && SelectedRowCount() > 1) _collapseOnUp = r;
                else ClickSelect(r, mods);
                var col = h.Type == DataGridViewHitTestType.Cell ? ColumnAtSlot(r.Table, h.ColumnIndex) : null;
                if (col != null && r._type == RowType.Record && CellOf(r, col).IsCheck && CanEdit(r, col))
                    _checkDown = (r, col, !(AsBool(r.Cells[col].Value) ?? false));
            }
            _mouseDown = true;
            try { base.OnMouseDown(e); }
            finally { _mouseDown = false; }
            if (glyph != null) { _checkDown = null; glyph.Expanded = !glyph.Expanded; }
        }

        protected override void OnColumnHeaderMouseClick(DataGridViewCellMouseEventArgs e)
        {
            base.OnColumnHeaderMouseClick(e);
            if (_groupByBoxVisible && e.Y < BoxHeight) return;
            var hc = ColumnAtSlot(_root, e.ColumnIndex);
            if (hc == null || e.Button != MouseButtons.Left) return;
            ColumnHeaderClick?.Invoke(this, new ColumnActionEventArgs(hc));
            if (AutomaticSort && hc.AllowSort) SortBy(hc);
        }

        protected override void OnCellMouseClick(DataGridViewCellMouseEventArgs e)
        {
            base.OnCellMouseClick(e);
            if (e.RowIndex < 0) return;
            var r = RowAt(e.RowIndex);
            if (r == null || e.Button != MouseButtons.Left || e.ColumnIndex < 0) return;
            var col = ColumnAtSlot(r.Table, e.ColumnIndex);
            if (col == null || r._type == RowType.GroupHeader) return;
            if (r._firstOfChildBlock && e.Y < ChildHeaderHeight) return;
            var rc = GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, false);
            var cellRc = ContentRect(r, e.ColumnIndex, new Rectangle(0, 0, rc.Width, rc.Height));
            var p = new Point(e.X, e.Y);
            var bs = ButtonOf(r, col);
            if (bs != ButtonStyle.NoButton && ButtonShown(r, col, bs) && ButtonRect(cellRc, col, bs).Contains(p))
            {
                ColumnButtonClick?.Invoke(this, new ColumnActionEventArgs(col));
                return;
            }
            var cell = CellOf(r, col);
            if (cell.CellDisplayType == ColumnType.Link) { LinkClicked?.Invoke(this, new ColumnActionEventArgs(col)); return; }
            if (cell.IsCheck)
            {
                // The new state was taken when the button went down, before MouseDown handlers ran.
                var down = _checkDown;
                _checkDown = null;
                if (down != null && down.Value.row == r && down.Value.col == col) BeginEditCell(r, col, null, false, down.Value.value);
                return;
            }
            bool onArrow = IsDropDown(cell.EditType) && new Rectangle(cellRc.Right - 16, cellRc.Y, 16, cellRc.Height).Contains(p);
            if (AutoEdit || _clickWasCurrent || onArrow) BeginEditCell(r, col, null, onArrow);
        }

        protected override void OnCellMouseDoubleClick(DataGridViewCellMouseEventArgs e)
        {
            base.OnCellMouseDoubleClick(e);
            var r = RowAt(e.RowIndex);
            if (r == null || e.Button != MouseButtons.Left) return;
            if (r._type == RowType.GroupHeader) { r.Expanded = !r.Expanded; return; }
            if (r._type == RowType.Record) RowDoubleClick?.Invoke(this, new RowActionEventArgs(r));
            var col = ColumnAtSlot(r.Table, e.ColumnIndex);
            if (col != null && !CellOf(r, col).IsCheck && _edit == null && r._position >= 0) BeginEditCell(r, col, null, false);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (_collapseOnUp != null && e.Button == MouseButtons.Left) { var c = _collapseOnUp; _collapseOnUp = null; if (c._position >= 0) SelectOnly(c); }
            var drag = _dragColumn;
            _dragColumn = null;
            if (drag != null && _groupByBoxVisible && e.Y >= 0 && e.Y < BoxHeight && _root != null && drag.AllowGroup && !_root.Groups.Contains(drag))
            {
                var g = _root.Groups.Add(new GridEXGroup(drag));
                GroupsChanged?.Invoke(this, new GroupsChangedEventArgs(_root, g, CollectionChangeAction.Add));
            }
            else if (_groupByBoxVisible && e.Button == MouseButtons.Left && e.Y < BoxHeight)
            {
                foreach (var chip in _chips)
                    if (chip.Key.Contains(e.Location) && _root != null)
                    {
                        _root.Groups.Remove(chip.Value);
                        GroupsChanged?.Invoke(this, new GroupsChangedEventArgs(_root, chip.Value, CollectionChangeAction.Remove));
                        break;
                    }
            }
            base.OnMouseUp(e);
        }

        private void SortBy(GridEXColumn col)
        {
            var t = col.Table;
            var order = JSortOrder.Ascending;
            if (t.SortKeys.Count == 1 && t.SortKeys[0].Column == col && t.SortKeys[0].SortOrder == JSortOrder.Ascending) order = JSortOrder.Descending;
            t.SortKeys.Items.Clear();
            t.SortKeys.Add(col, order);
        }

        /// <summary>The grid binds its own list: the base control's rebinding (which moves the current cell) is undone.</summary>
        protected override void OnBindingContextChanged(EventArgs e)
        {
            var cur = CurrentCellAddress;
            _rebinding = true;
            try { base.OnBindingContextChanged(e); }
            finally { _rebinding = false; }
            if (!_building && base.RowCount != _display.Count) { _resetRows = true; SyncGridRows(); }
            if (cur.Y >= 0 && cur.Y < base.RowCount && cur.X >= 0 && cur.X < base.Columns.Count && CurrentCellAddress != cur)
            {
                _selecting = true;
                try { CurrentCell = base.Rows[cur.Y].Cells[cur.X]; }
                catch (InvalidOperationException) { }
                finally { _selecting = false; }
            }
        }

        protected override void OnCurrentCellChanged(EventArgs e)
        {
            if (_rebinding) { base.OnCurrentCellChanged(e); return; }
            if (_edit != null && (RowAt(CurrentCellAddress.Y) != _edit.Row || ColumnAtSlot(_edit.Row.Table, CurrentCellAddress.X) != _edit.Column)) CommitEdit();
            if (!_selecting && !_mouseDown && !_syncing && !_building)
            {
                var r = RowAt(CurrentCellAddress.Y);
                if (r != null && !_selRows.Contains(r) || _selRows.Count > 1 || _ranges.Count > 0)
                {
                    if (r != null && SelectionMode != SelectionMode.SingleSelection && (ModifierKeys & Keys.Shift) != 0) SelectTo(r);
                    else if (r != null) SelectOnly(r);
                }
            }
            base.OnCurrentCellChanged(e);
        }

        protected override bool ProcessDialogKey(Keys keyData)
        {
            if (_edit != null)
            {
                switch (keyData)
                {
                    case Keys.Enter: CommitEdit(); Focus(); return true;
                    case Keys.Escape: CancelCellEdit(); Focus(); return true;
                    case Keys.Tab: CommitEdit(); Focus(); break;
                }
            }
            return base.ProcessDialogKey(keyData);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Handled || _edit != null) return;
            EnsureRows();
            var r = CurrentRow;
            var col = CurrentColumn;
            var cell = r != null && col != null && r._type != RowType.GroupHeader ? CellOf(r, col) : null;
            switch (e.KeyCode)
            {
                case Keys.Delete when AllowDelete == InheritableBoolean.True && r != null:
                    Delete(); e.Handled = true; break;
                case Keys.Space when cell != null && cell.IsCheck:
                    BeginEditCell(r, col, null, false); e.Handled = true; break;
                case Keys.F2 when r != null:
                    BeginEditCell(r, col, null, false); e.Handled = true; break;
                case Keys.F4 when cell != null && IsDropDown(cell.EditType):
                    BeginEditCell(r, col, null, true); e.Handled = true; break;
                case Keys.A when e.Control:
                    SelectAll(); e.Handled = true; break;
                case Keys.Left:
                case Keys.Subtract:
                    if (r != null && r._expanded && (r._type == RowType.GroupHeader || e.KeyCode == Keys.Subtract)) { r.Expanded = false; e.Handled = true; }
                    break;
                case Keys.Right:
                case Keys.Add:
                    if (r != null && !r._expanded && (r._type == RowType.GroupHeader || e.KeyCode == Keys.Add && HasGlyph(r))) { r.Expanded = true; e.Handled = true; }
                    break;
            }
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (e.Handled || _edit != null || char.IsControl(e.KeyChar)) return;
            var r = CurrentRow;
            var col = CurrentColumn;
            var cell = r != null && col != null && r._type != RowType.GroupHeader ? CellOf(r, col) : null;
            if (cell != null && !cell.IsCheck && !IsDropDown(cell.EditType) && !IsUpDown(cell.EditType))
            {
                if (BeginEditCell(r, col, e.KeyChar.ToString(), false)) e.Handled = true;
            }
        }

        protected override void OnScroll(ScrollEventArgs e)
        {
            CommitEdit();
            base.OnScroll(e);
        }

        protected override void OnLeave(EventArgs e)
        {
            if (_edit != null && !(_edit.Editor is DateTimePicker)) CommitEdit();
            base.OnLeave(e);
        }

        protected override void OnColumnWidthChanged(DataGridViewColumnEventArgs e)
        {
            base.OnColumnWidthChanged(e);
            if (_syncing) return;
            var col = e.Column.Tag as GridEXColumn;
            if (col == null) return;
            var se = new SizingColumnEventArgs(col, e.Column.Width);
            SizingColumn?.Invoke(this, se);
            _syncing = true;
            try
            {
                if (se.Cancel) e.Column.Width = col.Width;
                else { col.Width = se.ProposedWidth; if (e.Column.Width != se.ProposedWidth) e.Column.Width = Math.Max(2, se.ProposedWidth); }
            }
            finally { _syncing = false; }
            if (_autoResize) FitColumns();
            if (_edit != null) PlaceEditor(_edit);
        }

        protected override void OnColumnDividerDoubleClick(DataGridViewColumnDividerDoubleClickEventArgs e)
        {
            var col = ColumnAtSlot(_root, e.ColumnIndex);
            if (col != null) ColumnAutoSize?.Invoke(this, new ColumnActionEventArgs(col));
            base.OnColumnDividerDoubleClick(e);
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            if (_autoResize && !_syncing) FitColumns();
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            RowTemplate.Height = Font.Height + 7;
            _fonts.Clear();
            _resetRows = true;
            SetHeaderHeight();
            MarkDirty();
        }

        protected override void OnCellValueNeeded(DataGridViewCellValueEventArgs e)
        {
            var r = RowAt(e.RowIndex);
            var col = r == null ? null : ColumnAtSlot(r.Table, e.ColumnIndex);
            e.Value = r == null || col == null || r._type == RowType.GroupHeader ? (r == null ? null : r.GroupCaption) : r.Cells[col].Text;
            base.OnCellValueNeeded(e);
        }

        protected override void OnCellToolTipTextNeeded(DataGridViewCellToolTipTextNeededEventArgs e)
        {
            base.OnCellToolTipTextNeeded(e);
            var r = RowAt(e.RowIndex);
            var col = r == null ? null : ColumnAtSlot(r.Table, e.ColumnIndex);
            if (col == null || r._type == RowType.GroupHeader) return;
            EnsureFormatted(r);
            var cell = r.Cells[col];
            string text = cell.ToolTipText;
            if (text == null && col.CellToolTip == CellToolTip.UseCellToolTipText) text = col.CellToolTipText;
            if (text == null && (col.CellToolTip == CellToolTip.Automatic || col.CellToolTip == CellToolTip.TruncatedText)) text = cell.Text;
            var fe = new FetchCellToolTipTextEventArgs(cell, text);
            FetchCellToolTipText?.Invoke(this, fe);
            e.ToolTipText = fe.ToolTipText ?? "";
        }

        private bool OnGlyph(GridEXRow r, int slot, int x)
        {
            if (slot != 0 || !HasGlyph(r)) return false;
            int gx = r._level * Indent;
            return x >= gx && x < gx + Indent;
        }

        private bool HasGlyph(GridEXRow r) => r._type == RowType.GroupHeader || r._type == RowType.Record && Hierarchical && r._table.ChildTables.Count > 0;
        #endregion

        #region Editing
        private sealed class EditSession
        {
            public GridEXRow Row;
            public GridEXColumn Column;
            public Control Editor;
            public object Initial;
            public object DropValue;
            public EditType Type;
            public bool Dirty, Loading;
        }

        private EditSession _edit;
        private (GridEXRow row, GridEXColumn col, object value, object initial)? _pendingCheck;

        public new EditMode EditMode
        {
            get => _edit != null ? EditMode.EditOn : EditMode.EditOff;
            set
            {
                if (value == EditMode.EditOff) CommitEdit();
                else if (_edit == null) BeginEditCell(CurrentRow, CurrentColumn, null, false);
            }
        }

        /// <summary>Whether the list of the current cell's editor is open; setting true opens the cell's editor with its list.</summary>
        public bool CurrentCellDroppedDown
        {
            get => _edit?.Editor is ComboBox cb && cb.DroppedDown;
            set
            {
                if (value) BeginEditCell(CurrentRow, CurrentColumn, null, true);
                else if (_edit?.Editor is ComboBox cb) cb.DroppedDown = false;
            }
        }

        internal bool CanEdit(GridEXRow r, GridEXColumn c)
        {
            if (r == null || c == null || c.Table != r.Table) return false;
            if (r._type != RowType.Record && r._type != RowType.NewRecord) return false;
            var cell = CellOf(r, c);
            if (cell.EditType == EditType.NoEdit || !cell.Enabled || !c.Selectable || cell.CellDisplayType == ColumnType.Image && !cell.IsCheck || cell.CellDisplayType == ColumnType.Link) return false;
            if (AllowEdit == InheritableBoolean.False || r.Table.AllowEdit == InheritableBoolean.False) return false;
            if (r._data is DataRowView v && !string.IsNullOrEmpty(c.DataMember) && v.Row.Table.Columns.Contains(c.DataMember)
                && v.Row.Table.Columns[c.DataMember].ReadOnly) return false;
            return true;
        }

        private static bool IsDropDown(EditType t) => t == EditType.DropDownList || t == EditType.Combo || t == EditType.MultiColumnCombo
            || t == EditType.MultiColumnDropDown || t == EditType.CalendarCombo || t == EditType.CalendarDropDown;
        private static bool IsUpDown(EditType t) => t == EditType.IntegerUpDown || t == EditType.UpDown || t == EditType.NumericUpDown;

        /// <summary>The cell with this row's FormattingRow settings applied.</summary>
        private GridEXCell CellOf(GridEXRow r, GridEXColumn c)
        {
            EnsureFormatted(r);
            return r.Cells[c];
        }

        /// <summary>Starts editing a cell: check boxes toggle at once, other cells get an editor control over the cell.</summary>
        internal bool BeginEditCell(GridEXRow r, GridEXColumn c, string typed, bool dropDown, bool? checkTo = null)
        {
            EnsureRows();
            if (!CanEdit(r, c) || r._position < 0) return false;
            if (_edit != null)
            {
                if (_edit.Row == r && _edit.Column == c) { if (dropDown) DropEditor(_edit); return true; }
                if (!CommitEdit()) return false;
            }
            object cur = r.Cells[c].Value;
            var ea = new EditingCellEventArgs(c, cur);
            EditingCell?.Invoke(this, ea);
            if (ea.Cancel) return false;
            if (CellOf(r, c).IsCheck) { ToggleCheck(r, c, cur, checkTo ?? !(AsBool(cur) ?? false)); return true; }
            var s = new EditSession { Row = r, Column = c, Initial = cur, Loading = true, Type = CellOf(r, c).EditType };
            s.Editor = CreateEditor(s, typed);
            _edit = s;
            PlaceEditor(s);
            Controls.Add(s.Editor);
            s.Editor.Focus();
            s.Loading = false;
            if (typed != null) OnEditorChanged(s);
            if (dropDown) DropEditor(s);
            InvalidateRow(r);
            return true;
        }

        private void ToggleCheck(GridEXRow r, GridEXColumn c, object cur, bool value)
        {
            _pendingCheck = (r, c, value, cur);
            CellValueChanged?.Invoke(this, new ColumnActionEventArgs(c));
            FlushPendingCheck();
        }

        private bool FlushPendingCheck()
        {
            if (_pendingCheck == null) return true;
            var p = _pendingCheck.Value;
            _pendingCheck = null;
            return StoreValue(p.row, p.col, p.value, p.initial);
        }

        private Control CreateEditor(EditSession s, string typed)
        {
            var c = s.Column;
            object v = s.Initial;
            switch (s.Type)
            {
                case EditType.DropDownList:
                case EditType.Combo:
                case EditType.MultiColumnCombo:
                case EditType.MultiColumnDropDown:
                    var cb = new ComboBox { DropDownStyle = s.Type == EditType.Combo ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList, IntegralHeight = false, MaxDropDownItems = 12 };
                    FillCombo(cb, c, v);
                    cb.DropDown += (o, e) =>
                    {
                        DropDown?.Invoke(this, new ColumnActionEventArgs(c));
                        s.DropValue = ComboValue(cb, c);
                        bool was = s.Loading;
                        s.Loading = true;
                        FillCombo(cb, c, s.DropValue);
                        s.Loading = was;
                    };
                    cb.DropDownClosed += (o, e) =>
                    {
                        if (_edit != s) return;
                        bool picked = !Equals(ComboValue(cb, c), s.DropValue);
                        DropDownHide?.Invoke(this, new DropDownHideEventArgs(c, picked));
                        if (picked && _edit == s) BeginInvoke((Action)(() => { if (_edit == s) CommitEdit(); }));
                    };
                    cb.SelectedIndexChanged += (o, e) => OnEditorChanged(s);
                    cb.TextChanged += (o, e) => { if (cb.DropDownStyle == ComboBoxStyle.DropDown) OnEditorChanged(s); };
                    cb.Leave += (o, e) => LeaveEditor(s);
                    return cb;
                case EditType.CalendarCombo:
                case EditType.CalendarDropDown:
                    var dp = new DateTimePicker { Format = DateTimePickerFormat.Short, ShowCheckBox = true };
                    if (!string.IsNullOrEmpty(c.FormatString) && c.FormatString.Length > 1) { dp.Format = DateTimePickerFormat.Custom; dp.CustomFormat = c.FormatString; }
                    var d = AsDate(v);
                    dp.Value = d ?? DateTime.Today;
                    dp.Checked = d != null;
                    dp.ValueChanged += (o, e) => OnEditorChanged(s);
                    return dp;
                case EditType.IntegerUpDown:
                case EditType.UpDown:
                case EditType.NumericUpDown:
                    var nu = new NumericUpDown { Minimum = Math.Min(c.UpDownMinimum, c.UpDownMaximum), Maximum = Math.Max(c.UpDownMinimum, c.UpDownMaximum), Increment = c.UpDownIncrement <= 0 ? 1 : c.UpDownIncrement };
                    if (s.Type == EditType.NumericUpDown) nu.DecimalPlaces = 2;
                    decimal dv;
                    if (v != null && !(v is DBNull) && decimal.TryParse(Convert.ToString(v), out dv)) nu.Value = Math.Max(nu.Minimum, Math.Min(nu.Maximum, dv));
                    nu.ValueChanged += (o, e) => OnEditorChanged(s);
                    nu.Leave += (o, e) => LeaveEditor(s);
                    return nu;
                default:
                    var tb = new TextBox { BorderStyle = BorderStyle.None, Multiline = c.WordWrap && c.MaxLines > 1 };
                    tb.Text = typed ?? (v == null || v is DBNull ? "" : v is object[] arr ? string.Join(",", Array.ConvertAll(arr, Convert.ToString)) : Convert.ToString(v));
                    if (typed != null) tb.SelectionStart = tb.Text.Length; else tb.SelectAll();
                    tb.TextChanged += (o, e) => OnEditorChanged(s);
                    tb.Leave += (o, e) => LeaveEditor(s);
                    return tb;
            }
        }

        private static void FillCombo(ComboBox cb, GridEXColumn c, object value)
        {
            cb.BeginUpdate();
            cb.Items.Clear();
            foreach (var it in c.ValueList) cb.Items.Add(it);
            cb.EndUpdate();
            var sel = c.ValueList.GetItem(value is object[] a && a.Length > 0 ? a[0] : value);
            if (sel != null) cb.SelectedItem = sel;
            else if (cb.DropDownStyle == ComboBoxStyle.DropDown) cb.Text = value == null || value is DBNull ? "" : Convert.ToString(value);
        }

        private static object ComboValue(ComboBox cb, GridEXColumn c)
        {
            var it = cb.SelectedItem as GridEXValueListItem;
            if (cb.DropDownStyle == ComboBoxStyle.DropDown && (it == null || it.Text != cb.Text)) return cb.Text;
            return it?.Value;
        }

        private void OnEditorChanged(EditSession s)
        {
            if (s.Loading || _edit != s) return;
            s.Dirty = true;
            CellValueChanged?.Invoke(this, new ColumnActionEventArgs(s.Column));
        }

        private void LeaveEditor(EditSession s)
        {
            if (!IsHandleCreated) return;
            BeginInvoke((Action)(() => { if (_edit == s && !s.Editor.ContainsFocus && !(s.Editor is ComboBox cb && cb.DroppedDown)) CommitEdit(); }));
        }

        private void DropEditor(EditSession s)
        {
            if (s.Editor is ComboBox cb) cb.DroppedDown = true;
        }

        private void PlaceEditor(EditSession s)
        {
            int slot = VisibleColumns(s.Row.Table).IndexOf(s.Column);
            if (slot < 0 || s.Row._position < 0) return;
            var rc = GetCellDisplayRectangle(slot, s.Row._position, false);
            rc = ContentRect(s.Row, slot, rc);
            if (rc.Width <= 0 || rc.Height <= 0) return;
            if (s.Editor is TextBox) { rc.Inflate(-2, -2); rc.Y += Math.Max(0, (rc.Height - Font.Height) / 2); rc.Height = Math.Min(rc.Height, s.Editor.Height); }
            s.Editor.Bounds = rc;
            s.Editor.Font = Font;
        }

        /// <summary>The part of a cell that shows its value (below a child-table header, right of the level indent).</summary>
        private Rectangle ContentRect(GridEXRow r, int slot, Rectangle rc)
        {
            if (r._firstOfChildBlock) { rc.Y += ChildHeaderHeight; rc.Height -= ChildHeaderHeight; }
            if (slot == 0)
            {
                int ind = r._level * Indent + (HasGlyph(r) ? Indent : 0);
                rc.X += ind;
                rc.Width -= ind;
            }
            return rc;
        }

        private object EditorValue(EditSession s)
        {
            object v;
            switch (s.Editor)
            {
                case ComboBox cb: v = ComboValue(cb, s.Column); break;
                case DateTimePicker dp: v = dp.ShowCheckBox && !dp.Checked ? (object)DBNull.Value : (s.Column.FormatString == "d" ? dp.Value.Date : dp.Value); break;
                case NumericUpDown nu: v = s.Type == EditType.NumericUpDown ? (object)nu.Value : (object)(int)nu.Value; break;
                default: v = s.Editor.Text; break;
            }
            if (s.Column.MultipleValues && !(v is object[])) v = v == null || v is DBNull ? new object[0] : new[] { v };
            return v;
        }

        private void SetEditorValue(EditSession s, object v)
        {
            s.Loading = true;
            try
            {
                switch (s.Editor)
                {
                    case ComboBox cb: FillCombo(cb, s.Column, v); break;
                    case DateTimePicker dp: var d = AsDate(v); dp.Checked = d != null; if (d != null) dp.Value = d.Value; break;
                    case NumericUpDown nu: decimal n; if (decimal.TryParse(Convert.ToString(v), out n)) nu.Value = Math.Max(nu.Minimum, Math.Min(nu.Maximum, n)); break;
                    default: s.Editor.Text = v == null || v is DBNull ? "" : Convert.ToString(v); break;
                }
                s.Dirty = true;
            }
            finally { s.Loading = false; }
        }

        /// <summary>Stores the value of the open editor (and a toggled check box) in the row.</summary>
        internal bool CommitEdit()
        {
            bool ok = FlushPendingCheck();
            var s = _edit;
            if (s == null) return ok;
            object v = EditorValue(s);
            _edit = null;
            RemoveEditor(s);
            if (s.Type == EditType.Custom)
            {
                var ce = new EndCustomEditEventArgs(s.Column, v);
                EndCustomEdit?.Invoke(this, ce);
                if (ce.Cancel) { InvalidateRow(s.Row); return ok; }
                v = ce.Value;
                s.Dirty = true;
            }
            if (s.Dirty && !SameValue(v, s.Initial)) ok = StoreValue(s.Row, s.Column, v, s.Initial) && ok;
            InvalidateRow(s.Row);
            return ok;
        }

        private void CancelCellEdit()
        {
            var s = _edit;
            if (s == null) return;
            var ce = new ColumnActionCancelEventArgs(s.Column);
            CancelingCellEdit?.Invoke(this, ce);
            if (ce.Cancel) return;
            _edit = null;
            RemoveEditor(s);
            CellEditCanceled?.Invoke(this, new ColumnActionEventArgs(s.Column));
            InvalidateRow(s.Row);
        }

        private void CancelEditSilently()
        {
            _pendingCheck = null;
            var s = _edit;
            _edit = null;
            if (s != null) RemoveEditor(s);
        }

        private void RemoveEditor(EditSession s)
        {
            bool hadFocus = s.Editor.ContainsFocus;
            Controls.Remove(s.Editor);
            if (hadFocus && CanFocus) Focus();
            if (IsHandleCreated) BeginInvoke((Action)s.Editor.Dispose); else s.Editor.Dispose();
        }

        private static bool SameValue(object a, object b)
        {
            bool na = a == null || a is DBNull || a is string sa && sa.Length == 0, nb = b == null || b is DBNull || b is string sb && sb.Length == 0;
            if (na || nb) return na && nb;
            if (a is object[] || b is object[]) return false;
            return Equals(a, b) || Convert.ToString(a) == Convert.ToString(b);
        }

        /// <summary>UpdatingCell, then the value into the data, then CellUpdated, CellEdited and RecordUpdated.</summary>
        private bool StoreValue(GridEXRow row, GridEXColumn col, object value, object initial)
        {
            var ue = new UpdatingCellEventArgs(col, value, initial);
            UpdatingCell?.Invoke(this, ue);
            if (ue.Cancel) { InvalidateRow(row); return false; }
            try
            {
                if (row._type == RowType.NewRecord) { row._unbound[col] = ue.Value; return AddNewRecord(row); }
                row.Cells[col].Value = ue.Value;
            }
            catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is ArgumentException || ex is OverflowException || ex is DataException)
            {
                var er = new ErrorEventArgs(ex) { DisplayErrorMessage = true };
                Error?.Invoke(this, er);
                if (er.DisplayErrorMessage) MessageBox.Show(this, ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                InvalidateRow(row);
                return false;
            }
            _formatGen++;
            CellUpdated?.Invoke(this, new ColumnActionEventArgs(col));
            CellEdited?.Invoke(this, new ColumnActionEventArgs(col));
            RecordUpdated?.Invoke(this, EventArgs.Empty);
            if (IsHandleCreated) Invalidate();
            return true;
        }

        /// <summary>Turns the values typed into the new-record row into a record of the bound list.</summary>
        private bool AddNewRecord(GridEXRow newRow)
        {
            var ce = new CancelEventArgs();
            AddingRecord?.Invoke(this, ce);
            if (ce.Cancel) { newRow._unbound.Clear(); InvalidateRow(newRow); return false; }
            var bl = _list as IBindingList;
            if (bl == null || !bl.AllowNew) return false;
            object item = bl.AddNew();
            try
            {
                foreach (var kv in newRow._unbound)
                    if (DataAccess.Has(item, kv.Key.DataMember)) DataAccess.SetValue(item, kv.Key.DataMember, kv.Value);
                (item as IEditableObject)?.EndEdit();
            }
            catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is ArgumentException || ex is DataException)
            {
                (item as IEditableObject)?.CancelEdit();
                var er = new ErrorEventArgs(ex) { DisplayErrorMessage = true };
                Error?.Invoke(this, er);
                if (er.DisplayErrorMessage) MessageBox.Show(this, ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;
            }
            newRow._unbound.Clear();
            MarkDirty();
            EnsureRows();
            var added = GetRow(item);
            if (added != null) MoveCurrent(added._position, Math.Max(0, CurrentCellAddress.X), true);
            RecordAdded?.Invoke(this, EventArgs.Empty);
            return true;
        }

        internal static bool? AsBool(object v)
        {
            if (v == null || v is DBNull) return null;
            if (v is bool b) return b;
            string s = Convert.ToString(v).Trim();
            if (bool.TryParse(s, out b)) return b;
            if (s == "1") return true;
            if (s == "0" || s.Length == 0) return false;
            double d;
            return double.TryParse(s, out d) ? d != 0 : (bool?)null;
        }

        private static DateTime? AsDate(object v)
        {
            if (v is DateTime d) return d;
            DateTime p;
            return v != null && !(v is DBNull) && DateTime.TryParse(Convert.ToString(v), out p) ? p : (DateTime?)null;
        }
        #endregion

        #region Painting
        private readonly Dictionary<(bool, bool, float), Font> _fonts = new Dictionary<(bool, bool, float), Font>();

        private Font StyleFont(GridEXFormatStyle st)
        {
            bool b = st.FontBold == TriState.True, i = st.FontItalic == TriState.True;
            float size = st.FontSize > 0 ? st.FontSize : Font.Size;
            if (!b && !i && size == Font.Size) return Font;
            var key = (b, i, size);
            if (!_fonts.TryGetValue(key, out var f))
                _fonts[key] = f = new Font(Font.FontFamily, size, (b ? FontStyle.Bold : 0) | (i ? FontStyle.Italic : 0));
            return f;
        }

        private Image ImageAt(int index) => ImageList != null && index >= 0 && index < ImageList.Images.Count ? ImageList.Images[index] : null;

        protected override void OnPaint(PaintEventArgs e)
        {
            EnsureRows();
            _captionRects.Clear();
            _painting = true;
            try { base.OnPaint(e); }
            finally { _painting = false; }
            if (_groupByBoxVisible) PaintGroupBox(e.Graphics);
        }

        private void PaintGroupBox(Graphics g)
        {
            var band = new Rectangle(0, 0, ClientSize.Width, BoxHeight);
            using (var br = new SolidBrush(SystemColors.ControlDark)) g.FillRectangle(br, band);
            _chips.Clear();
            int x = 6;
            if (_root == null || _root.Groups.Count == 0)
            {
                TextRenderer.DrawText(g, "Drag a column header here to group by that column.", Font, new Rectangle(6, 0, band.Width - 12, BoxHeight), SystemColors.ControlLightLight, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                return;
            }
            foreach (var grp in _root.Groups)
            {
                string text = (grp.Column?.Caption ?? "") + (grp.SortOrder == JSortOrder.Descending ? " \u25BC" : " \u25B2");
                var size = TextRenderer.MeasureText(text, Font);
                var rc = new Rectangle(x, 4, size.Width + 10, BoxHeight - 8);
                g.FillRectangle(SystemColors.Control == Color.Empty ? Brushes.LightGray : SystemBrushes.Control, rc);
                g.DrawRectangle(SystemPens.ControlDarkDark, rc);
                TextRenderer.DrawText(g, text, Font, rc, SystemColors.ControlText, TextFormatFlags.VerticalCenter | TextFormatFlags.HorizontalCenter);
                _chips.Add(new KeyValuePair<Rectangle, GridEXGroup>(rc, grp));
                x = rc.Right + 8;
            }
        }

        protected override void OnRowPrePaint(DataGridViewRowPrePaintEventArgs e)
        {
            var r = RowAt(e.RowIndex);
            if (r != null && r._type == RowType.GroupHeader)
            {
                EnsureFormatted(r);
                PaintGroupRow(e.Graphics, e.RowBounds, r);
                e.Handled = true;
                return;
            }
            base.OnRowPrePaint(e);
        }

        private void PaintGroupRow(Graphics g, Rectangle bounds, GridEXRow r)
        {
            var st = new GridEXFormatStyle();
            r.RowStyle?.ApplyTo(st);
            bool selected = _selRows.Contains(r);
            Color back = selected ? SystemColors.Highlight : st.BackColor.IsEmpty ? SystemColors.Control : st.BackColor;
            Color fore = selected ? SystemColors.HighlightText : st.ForeColor.IsEmpty ? SystemColors.ControlText : st.ForeColor;
            bounds.Width = Math.Max(bounds.Width, ClientSize.Width - bounds.X);
            using (var br = new SolidBrush(back)) g.FillRectangle(br, bounds);
            int x = bounds.X + (RowHeadersVisible ? RowHeadersWidth : 0) + r._level * Indent;
            DrawGlyph(g, new Rectangle(x, bounds.Y, Indent, bounds.Height), r._expanded);
            x += Indent + 2;
            string text = (r._groupColumn?.Caption ?? "") + ": " + r.GroupCaption;
            var font = StyleFont(new GridEXFormatStyle { FontBold = st.FontBold == TriState.False ? TriState.Empty : TriState.True, FontItalic = st.FontItalic, FontSize = st.FontSize });
            var size = TextRenderer.MeasureText(text, font);
            var trc = new Rectangle(x, bounds.Y, Math.Min(size.Width + 4, Math.Max(0, bounds.Right - x)), bounds.Height);
            TextRenderer.DrawText(g, text, font, trc, fore, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix);
            _captionRects[r] = trc;
            g.DrawLine(SystemPens.ControlDark, bounds.Left, bounds.Bottom - 1, bounds.Right, bounds.Bottom - 1);
        }

        private static void DrawGlyph(Graphics g, Rectangle area, bool expanded)
        {
            var box = new Rectangle(area.X + (area.Width - 9) / 2, area.Y + (area.Height - 9) / 2, 8, 8);
            g.FillRectangle(Brushes.White, box);
            g.DrawRectangle(SystemPens.ControlDark, box);
            int my = box.Y + 4;
            g.DrawLine(Pens.Black, box.X + 2, my, box.Right - 2, my);
            if (!expanded) g.DrawLine(Pens.Black, box.X + 4, box.Y + 2, box.X + 4, box.Bottom - 2);
        }

        protected override void OnCellPainting(DataGridViewCellPaintingEventArgs e)
        {
            if (e.RowIndex < 0) { PaintHeader(e.Graphics, e.CellBounds, e.ColumnIndex); e.Handled = true; return; }
            var r = RowAt(e.RowIndex);
            if (r == null) { base.OnCellPainting(e); return; }
            if (e.ColumnIndex < 0) { PaintRowHeader(e.Graphics, e.CellBounds, r); e.Handled = true; return; }
            if (r._type == RowType.GroupHeader) { e.Handled = true; return; }
            PaintCell(e.Graphics, e.CellBounds, r, e.ColumnIndex);
            e.Handled = true;
        }

        private void PaintHeader(Graphics g, Rectangle rc, int slot)
        {
            if (_groupByBoxVisible) { rc.Y += BoxHeight; rc.Height -= BoxHeight; }
            if (rc.Height <= 0) return;
            var gc = slot >= 0 ? ColumnAtSlot(_root, slot) : null;
            PaintHeaderBox(g, rc, gc);
        }

        private void PaintHeaderBox(Graphics g, Rectangle rc, GridEXColumn gc)
        {
            using (var br = new SolidBrush(SystemColors.Control)) g.FillRectangle(br, rc);
            g.DrawLine(SystemPens.ControlDark, rc.Left, rc.Bottom - 1, rc.Right, rc.Bottom - 1);
            g.DrawLine(SystemPens.ControlDark, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom);
            if (gc == null) return;
            var trc = Rectangle.Inflate(rc, -3, 0);
            var img = ImageAt(gc.HeaderImageIndex);
            if (img != null)
            {
                g.DrawImage(img, trc.X, trc.Y + (trc.Height - img.Height) / 2, img.Width, img.Height);
                trc.X += img.Width + 2; trc.Width -= img.Width + 2;
            }
            var sort = gc.SortIndicator;
            if (sort != JSortOrder.None) trc.Width -= 12;
            var flags = Align(gc.HeaderAlignment) | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix | ((_root?.HeaderLines ?? 1) > 1 ? TextFormatFlags.WordBreak : TextFormatFlags.SingleLine);
            TextRenderer.DrawText(g, gc.Caption, Font, trc, SystemColors.ControlText, flags);
            if (sort != JSortOrder.None)
            {
                int x = trc.Right + 2, y = rc.Y + rc.Height / 2;
                var pts = sort == JSortOrder.Ascending ? new[] { new Point(x, y + 2), new Point(x + 8, y + 2), new Point(x + 4, y - 3) } : new[] { new Point(x, y - 2), new Point(x + 8, y - 2), new Point(x + 4, y + 3) };
                g.FillPolygon(SystemBrushes.ControlDarkDark, pts);
            }
        }

        private void PaintRowHeader(Graphics g, Rectangle rc, GridEXRow r)
        {
            EnsureFormatted(r);
            using (var br = new SolidBrush(SystemColors.Control)) g.FillRectangle(br, rc);
            g.DrawLine(SystemPens.ControlDark, rc.Left, rc.Bottom - 1, rc.Right, rc.Bottom - 1);
            g.DrawLine(SystemPens.ControlDark, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom);
            int x = rc.X + 2;
            if (r._position == CurrentCellAddress.Y)
            {
                int y = rc.Y + rc.Height / 2;
                g.FillPolygon(Brushes.Black, new[] { new Point(x, y - 4), new Point(x, y + 4), new Point(x + 4, y) });
                x += 6;
            }
            if (RowHeaderContent != RowHeaderContent.RowIndex)
            {
                var img = ImageAt(r.RowHeaderImageIndex);
                if (img != null) { g.DrawImage(img, x, rc.Y + (rc.Height - img.Height) / 2, img.Width, img.Height); x += img.Width + 2; }
            }
            string text = r.RowHeaderText ?? (RowHeaderContent == RowHeaderContent.RowIndex ? (r._rowIndex + 1).ToString() : null);
            if (!string.IsNullOrEmpty(text))
                TextRenderer.DrawText(g, text, Font, new Rectangle(x, rc.Y, Math.Max(0, rc.Right - x), rc.Height), SystemColors.ControlText, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
        }

        private void PaintCell(Graphics g, Rectangle bounds, GridEXRow r, int slot)
        {
            EnsureFormatted(r);
            var col = ColumnAtSlot(r._table, slot);
            var rc = bounds;
            if (r._firstOfChildBlock)
            {
                PaintHeaderBox(g, new Rectangle(rc.X, rc.Y, rc.Width, ChildHeaderHeight), col);
                rc.Y += ChildHeaderHeight; rc.Height -= ChildHeaderHeight;
            }
            var cell = col == null || r._type == RowType.GroupHeader ? null : r.Cells[col];
            var st = new GridEXFormatStyle();
            r._table.RowFormatStyle?.ApplyTo(st);
            col?.CellStyle?.ApplyTo(st);
            r.RowStyle?.ApplyTo(st);
            cell?.FormatStyle?.ApplyTo(st);
            bool selected = CellSelectionMode != CellSelectionMode.NoSelection && (col != null ? IsCellSelected(r, col) : _selRows.Contains(r));
            Color back = !st.BackColor.IsEmpty ? st.BackColor : AlternatingColors && r._rowIndex % 2 == 1 ? Color.FromArgb(238, 242, 250) : SystemColors.Window;
            Color fore = !st.ForeColor.IsEmpty ? st.ForeColor : SystemColors.WindowText;
            if (selected) { back = ContainsFocus || HideSelection == HideSelection.Highlight ? SystemColors.Highlight : SystemColors.ControlLight; fore = ContainsFocus || HideSelection == HideSelection.Highlight ? SystemColors.HighlightText : SystemColors.ControlText; }
            using (var br = new SolidBrush(back)) g.FillRectangle(br, rc);
            if (GridLines != GridLines.None)
            {
                using (var p = new Pen(Color.FromArgb(218, 220, 224)))
                {
                    if (GridLines != GridLines.Vertical) g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right, rc.Bottom - 1);
                    if (GridLines != GridLines.Horizontal) g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom);
                }
            }
            var content = ContentRect(r, slot, bounds);
            if (slot == 0 && r._type == RowType.Record && HasGlyph(r))
                DrawGlyph(g, new Rectangle(content.X - Indent, content.Y, Indent, content.Height), r._expanded);
            if (cell == null || _edit != null && _edit.Row == r && _edit.Column == col) return;
            content.Inflate(-2, 0);
            object v = _pendingCheck != null && _pendingCheck.Value.row == r && _pendingCheck.Value.col == col ? _pendingCheck.Value.value : cell.Value;
            var font = StyleFont(st);
            var bs = ButtonOf(r, col);
            bool button = bs != ButtonStyle.NoButton && ButtonShown(r, col, bs);
            if (button)
            {
                var brc = ButtonRect(content, col, bs);
                DrawButton(g, brc, col, bs);
                if (brc.Width >= content.Width - 2) return;
                content.Width = brc.X - content.X;
            }
            if (cell.IsCheck)
            {
                var b = AsBool(v);
                var box = new Rectangle(content.X + (content.Width - 13) / 2, content.Y + (content.Height - 13) / 2, 13, 13);
                ControlPaint.DrawCheckBox(g, box, (b == true ? ButtonState.Checked : ButtonState.Normal) | ButtonState.Flat | (cell.Enabled ? 0 : ButtonState.Inactive));
                return;
            }
            var ctype = cell.CellDisplayType;
            Image img = cell.Image ?? ImageAt(cell.ImageIndex) ?? v as Image ?? (ctype == ColumnType.Image ? ImageAt(col.ImageIndex) : null);
            if (img != null)
            {
                var ha = st.ImageHorizontalAlignment != ImageHorizontalAlignment.Empty ? st.ImageHorizontalAlignment : ctype == ColumnType.Image ? ImageHorizontalAlignment.Center : ImageHorizontalAlignment.Near;
                int ix = ha == ImageHorizontalAlignment.Center ? content.X + (content.Width - img.Width) / 2 : ha == ImageHorizontalAlignment.Far ? content.Right - img.Width : content.X;
                g.DrawImage(img, new Rectangle(ix, content.Y + (content.Height - img.Height) / 2, img.Width, img.Height));
                if (ctype == ColumnType.Image) return;
                content.X += img.Width + 2; content.Width -= img.Width + 2;
            }
            if (ctype == ColumnType.Image) return;
            string text = v is Image ? "" : cell.Text;
            if (ctype == ColumnType.Link) { font = new Font(font, font.Style | FontStyle.Underline); if (!selected) fore = Color.Blue; }
            var ta = st.TextAlignment != TextAlignment.Empty ? st.TextAlignment : col.TextAlignment;
            var flags = Align(ta) | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix | (col.WordWrap ? TextFormatFlags.WordBreak : TextFormatFlags.SingleLine | TextFormatFlags.VerticalCenter);
            TextRenderer.DrawText(g, text, font, content, fore, flags);
            if (IsDropDown(cell.EditType) && r._position == CurrentCellAddress.Y && CanEdit(r, col))
            {
                var arc = new Rectangle(content.Right - 14, content.Y + 1, 14, content.Height - 2);
                ControlPaint.DrawComboButton(g, arc, ButtonState.Flat);
            }
        }

        private static TextFormatFlags Align(TextAlignment a) =>
            a == TextAlignment.Center ? TextFormatFlags.HorizontalCenter : a == TextAlignment.Far ? TextFormatFlags.Right : TextFormatFlags.Left;

        private static ButtonStyle ButtonOf(GridEXRow r, GridEXColumn col)
        {
            var cs = r.Cells[col].ButtonStyle;
            return cs != ButtonStyle.NoButton ? cs : col.ButtonStyle;
        }

        private bool ButtonShown(GridEXRow r, GridEXColumn col, ButtonStyle bs)
        {
            if (r._type != RowType.Record) return false;
            if (bs == ButtonStyle.ImageOnly) return true;
            switch (col.ButtonDisplayMode)
            {
                case CellButtonDisplayMode.Always: return true;
                case CellButtonDisplayMode.Never: return r.Cells[col].ButtonStyle != ButtonStyle.NoButton;
                default: return r._position == CurrentCellAddress.Y || _selRows.Contains(r) || r.Cells[col].ButtonStyle != ButtonStyle.NoButton;
            }
        }

        private Rectangle ButtonRect(Rectangle content, GridEXColumn col, ButtonStyle bs)
        {
            if (bs == ButtonStyle.EditButton || bs == ButtonStyle.Ellipsis)
            {
                int w = string.IsNullOrEmpty(col.ButtonText) ? 18 : TextRenderer.MeasureText(col.ButtonText, Font).Width + 8;
                if (col.ButtonImage != null) w = Math.Max(w, col.ButtonImage.Width + 6);
                w = Math.Min(w, content.Width);
                return new Rectangle(content.Right - w, content.Y + 1, w, content.Height - 2);
            }
            return Rectangle.Inflate(content, -1, -1);
        }

        private void DrawButton(Graphics g, Rectangle rc, GridEXColumn col, ButtonStyle bs)
        {
            if (rc.Width <= 0 || rc.Height <= 0) return;
            if (bs != ButtonStyle.ImageOnly) ControlPaint.DrawButton(g, rc, ButtonState.Normal);
            if (col.ButtonImage != null)
                g.DrawImage(col.ButtonImage, new Rectangle(rc.X + (rc.Width - col.ButtonImage.Width) / 2, rc.Y + (rc.Height - col.ButtonImage.Height) / 2, col.ButtonImage.Width, col.ButtonImage.Height));
            else
                TextRenderer.DrawText(g, string.IsNullOrEmpty(col.ButtonText) ? "..." : col.ButtonText, Font, rc, SystemColors.ControlText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
        }
        #endregion
    }
}

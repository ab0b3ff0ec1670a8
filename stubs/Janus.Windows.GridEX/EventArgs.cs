// Stands in for the event arguments and handlers of the outside grid library Janus.Windows.GridEX.
using System;
using System.ComponentModel;

namespace Janus.Windows.GridEX
{
    public delegate void RowLoadEventHandler(object sender, RowLoadEventArgs e);
    public delegate void RowActionEventHandler(object sender, RowActionEventArgs e);
    public delegate void ColumnActionEventHandler(object sender, ColumnActionEventArgs e);
    public delegate void ColumnActionCancelEventHandler(object sender, ColumnActionCancelEventArgs e);
    public delegate void DropDownHideEventHandler(object sender, DropDownHideEventArgs e);
    public delegate void EditingCellEventHandler(object sender, EditingCellEventArgs e);
    public delegate void UpdatingCellEventHandler(object sender, UpdatingCellEventArgs e);
    public delegate void EndCustomEditEventHandler(object sender, EndCustomEditEventArgs e);
    public delegate void ErrorEventHandler(object sender, ErrorEventArgs e);
    public delegate void FetchCellToolTipTextEventHandler(object sender, FetchCellToolTipTextEventArgs e);
    public delegate void GroupsChangedEventHandler(object sender, GroupsChangedEventArgs e);
    public delegate void SizingColumnEventHandler(object sender, SizingColumnEventArgs e);

    public class RowLoadEventArgs : EventArgs
    {
        public RowLoadEventArgs(GridEXRow row) { Row = row; }
        public GridEXRow Row { get; }
    }

    public class RowActionEventArgs : EventArgs
    {
        public RowActionEventArgs(GridEXRow row) { Row = row; }
        public GridEXRow Row { get; }
    }

    public class ColumnActionEventArgs : EventArgs
    {
        public ColumnActionEventArgs(GridEXColumn column) { Column = column; }
        public GridEXColumn Column { get; }
    }

    public class ColumnActionCancelEventArgs : CancelEventArgs
    {
        public ColumnActionCancelEventArgs(GridEXColumn column) { Column = column; }
        public GridEXColumn Column { get; }
    }

    public class DropDownHideEventArgs : EventArgs
    {
        public DropDownHideEventArgs(GridEXColumn column, bool valueSelected) { Column = column; ValueSelected = valueSelected; }
        public GridEXColumn Column { get; }
        /// <summary>True when the user picked a value from the list (rather than closing it).</summary>
        public bool ValueSelected { get; }
    }

    public class EditingCellEventArgs : CancelEventArgs
    {
        public EditingCellEventArgs(GridEXColumn column, object value) { Column = column; Value = value; }
        public GridEXColumn Column { get; }
        public object Value { get; }
    }

    public class UpdatingCellEventArgs : CancelEventArgs
    {
        public UpdatingCellEventArgs(GridEXColumn column, object value, object initialValue) { Column = column; Value = value; InitialValue = initialValue; }
        public GridEXColumn Column { get; }
        /// <summary>The value about to be stored; a handler may replace it.</summary>
        public object Value { get; set; }
        public object InitialValue { get; }
    }

    public class EndCustomEditEventArgs : EventArgs
    {
        public EndCustomEditEventArgs(GridEXColumn column, object value) { Column = column; Value = value; }
        public GridEXColumn Column { get; }
        public object Value { get; set; }
        public bool Cancel { get; set; }
    }

    public class ErrorEventArgs : EventArgs
    {
        public ErrorEventArgs(Exception exception) { Exception = exception; }
        public Exception Exception { get; }
        public bool DisplayErrorMessage { get; set; }
        public string ErrorMessage => Exception?.Message;
    }

    public class FetchCellToolTipTextEventArgs : EventArgs
    {
        public FetchCellToolTipTextEventArgs(GridEXCell cell, string text) { Cell = cell; ToolTipText = text; }
        public GridEXCell Cell { get; }
        public GridEXRow Row => Cell.Row;
        public GridEXColumn Column => Cell.Column;
        public string ToolTipText { get; set; }
    }

    public class GroupsChangedEventArgs : EventArgs
    {
        public GroupsChangedEventArgs(GridEXTable table, GridEXGroup group, CollectionChangeAction action) { Table = table; Group = group; Action = action; }
        public GridEXTable Table { get; }
        public GridEXGroup Group { get; }
        public CollectionChangeAction Action { get; }
    }

    public class SizingColumnEventArgs : CancelEventArgs
    {
        public SizingColumnEventArgs(GridEXColumn column, int proposedWidth) { Column = column; ProposedWidth = proposedWidth; }
        public GridEXColumn Column { get; }
        public int ProposedWidth { get; set; }
    }
}

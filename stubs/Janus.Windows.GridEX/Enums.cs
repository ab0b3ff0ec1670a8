// Stands in for the enumerations of the outside grid library Janus.Windows.GridEX (only the values the callers name).
namespace Janus.Windows.GridEX
{
    public enum InheritableBoolean { Default, True, False }
    public enum TriState { Empty, True, False }
    public enum VisualStyle { Standard, Office2003, Office2007, Office2010, OfficeGrayed, Professional, VS2005, WindowsXP }
    public enum ColumnType { Text, CheckBox, Image, Link, ImageAndText }
    /// <summary>0 is NoEdit and 10 an up-down box: callers cast those numbers.</summary>
    public enum EditType { NoEdit = 0, TextBox = 1, EditBox = 2, CheckBox = 3, Combo = 4, DropDownList = 5, CalendarCombo = 6, CalendarDropDown = 7, IntegerUpDown = 8, Numeric = 9, UpDown = 10, NumericEdit = 11, NumericUpDown = 12, MultiColumnCombo = 13, MultiColumnDropDown = 14, Custom = 15 }
    public enum ColumnBoundMode { Bound, UnBound, UnboundFetch, UnboundNoRecord }
    public enum CellButtonDisplayMode { Always, CellHotOrSelected, CurrentCell, MouseOver, MouseOverCell, Never }
    public enum ButtonStyle { NoButton, Normal, ButtonCell, EditButton, ImageOnly, PushButton, RowSelector, Ellipsis }
    public enum CellSelectionMode { EntireRow, SingleCell, NoSelection }
    public enum SelectionMode { SingleSelection, MultipleSelection, MultipleSelectionSameTable }
    public enum EditMode { EditOff, EditOn }
    public enum FormatMode { Automatic, UseIFormattable, UseIfAvailable, UseStringFormat }
    public enum TextAlignment { Empty, Near, Center, Far }
    public enum ImageHorizontalAlignment { Empty, Near, Center, Far }
    /// <summary>Cell is 9: a caller casts that number for a click on a cell.</summary>
    public enum GridArea { NoWhere = 0, ColumnHeader = 1, GroupByBoxArea = 2, GroupByBox = 3, GroupCaption = 4, GroupRow = 5, RecordPreview = 6, Row = 7, NewRow = 8, Cell = 9, ChildTableHeader = 10 }
    public enum GridLines { Default, None, Horizontal, Vertical, Both }
    public enum GroupMode { Default, Collapsed, Expanded }
    public enum HideSelection { Default, Highlight, HighlightInactive, None }
    public enum NewRowPosition { BottomRow, TopRow, AfterCurrentRow }
    public enum NumericEditNullBehavior { AllowDBNull, ZeroOnNull }
    public enum RowType { Record, GroupHeader, GroupFooter, NewRecord, TotalRow, FilterRow }
    public enum SortOrder { None, Ascending, Descending }
    public enum TableStyle { Default, Standard, Office }
    public enum UpDownStyle { UpDownIntegerBox, UpArrowOnTop, DownArrowOnTop }
    public enum Appearance { Flat, Gradient, Raised, Sunken }
    public enum BackgroundGradientMode { Horizontal, Vertical, Upward, Downward, Solid }
    public enum RowHeaderContent { Empty, RowIndex, Image, Both }
    public enum EditTarget { Text, Value, InnerControl }
    public enum FilterEditType { Default, NoEdit, TextBox, Combo, DropDownList, CheckBox }
    public enum CellToolTip { NoToolTip, Automatic, TruncatedText, UseCellToolTipText }
    public enum LogicalOperator { And, Or }
    /// <summary>Contains is 8: callers cast that number for a text-contains condition.</summary>
    public enum ConditionOperator { Equal = 1, NotEqual = 2, GreaterThan = 3, GreaterThanOrEqualTo = 4, LessThan = 5, LessThanOrEqualTo = 6, BeginsWith = 7, Contains = 8, EndsWith = 9, IsEmpty = 10, NotIsEmpty = 11, Between = 12, NotContains = 13 }
}

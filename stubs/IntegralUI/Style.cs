// Stands in for the style and event types of the outside LidorSystems.IntegralUI library: corner shapes, visual styles,
// format styles, node colour styles and the event arguments its lists raise. Appearance values are kept; node colours
// are applied to the node.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Text;

namespace LidorSystems.IntegralUI
{
    public enum DragDropMode { None, InternalOnly, OutsideListSeparateAction }

    public class ObjectEventArgs : EventArgs
    {
        public ObjectEventArgs(object obj) { Object = obj; }
        public object Object { get; }
    }

    public class ObjectCancelEventArgs : CancelEventArgs
    {
        public ObjectCancelEventArgs(object obj) { Object = obj; }
        public object Object { get; }
    }

    public class ObjectEditEventArgs : ObjectCancelEventArgs
    {
        public ObjectEditEventArgs(object obj, string label) : base(obj) { Label = label; }
        public string Label { get; }
    }

    public delegate void ObjectEventHandler(object sender, ObjectEventArgs e);
    public delegate void ObjectCancelEventHandler(object sender, ObjectCancelEventArgs e);
    public delegate void ObjectEditEventHandler(object sender, ObjectEditEventArgs e);
}

namespace LidorSystems.IntegralUI.Style
{
    public enum CornerShape { Rectangular, Square, Squared, Sharp, Edged, Angular, Round, Rounded }
    public enum VisualStyle { Custom, Theme, Style1, WindowsXP, Windows6, Windows7, Windows8, Office2007, Office2010, VisualStudio2010DarkGray }
    public enum LineStyle { None, Solid, Dotted }

    public class BorderCornerShape
    {
        public CornerShape TopLeft { get; set; }
        public CornerShape TopRight { get; set; }
        public CornerShape BottomLeft { get; set; }
        public CornerShape BottomRight { get; set; }
    }

    public class BackgroundProcessStyle
    {
        public BorderCornerShape BorderCornerShape { get; set; } = new BorderCornerShape();
    }
}

namespace LidorSystems.IntegralUI.Controls
{
    public enum WheelSpeed { Slow, Normal, Fast }
}

namespace LidorSystems.IntegralUI.Controls.Style
{
    public class CommandButtonFormatStyle
    {
        public LidorSystems.IntegralUI.Style.BorderCornerShape BorderCornerShape { get; set; } = new LidorSystems.IntegralUI.Style.BorderCornerShape();
    }
}

namespace LidorSystems.IntegralUI.Lists.Style
{
    using LidorSystems.IntegralUI.Style;

    public class TreeViewFormatStyle
    {
        public BorderCornerShape BorderCornerShape { get; set; } = new BorderCornerShape();
        public Font Font { get; set; }
        public LineStyle LineStyle { get; set; } = LineStyle.Dotted;
    }

    public class TreeListViewFormatStyle : TreeViewFormatStyle { }

    public class ColumnFormatStyle
    {
        public ContentAlignment FooterTextAlign { get; set; } = ContentAlignment.MiddleLeft;
    }

    public class ListItemFormatStyle
    {
        public Font Font { get; set; }
        public TextRenderingHint TextRendering { get; set; }
    }

    /// <summary>Colours of a node in one state; a change is passed on to the nodes that use the style.</summary>
    public class ListItemColorStyle
    {
        private Color _backColor = Color.Empty, _textColor = Color.Empty;
        internal event EventHandler Changed;

        public Color BackColor { get { return _backColor; } set { _backColor = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public Color TextColor { get { return _textColor; } set { _textColor = value; Changed?.Invoke(this, EventArgs.Empty); } }
    }
}

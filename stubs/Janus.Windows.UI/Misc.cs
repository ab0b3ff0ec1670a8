// Stands in for the rest of the outside Janus WinForms library that the forms place: the calendar combo, the Office
// form adorner and ribbon parts, the status bar, the panel manager, and the controls of the toolbox form (button bar,
// schedule, time line, filter editor). Appearance properties are kept only.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Janus.Windows.CalendarCombo
{
    public enum DateFormat { Short, ShortDate, Long, Custom }
    public enum VisualStyle { Standard, Office2003, Office2007 }

    public class DropDownCalendar
    {
        public DateTime FirstMonth { get; set; } = DateTime.Today;
        public VisualStyle VisualStyle { get; set; }
        public string Name { get; set; } = "";
    }

    /// <summary>A date picker; DateFormat Custom shows the date through CustomFormat.</summary>
    public class CalendarCombo : DateTimePicker
    {
        DateFormat _dateFormat = DateFormat.Short;

        public CalendarCombo() { Format = DateTimePickerFormat.Short; }

        public DropDownCalendar DropDownCalendar { get; } = new DropDownCalendar();
        public VisualStyle VisualStyle { get; set; }
        public Common.VisualStyleManager VisualStyleManager { get; set; }

        public DateFormat DateFormat
        {
            get => _dateFormat;
            set
            {
                _dateFormat = value;
                Format = value == DateFormat.Custom ? DateTimePickerFormat.Custom
                    : value == DateFormat.Long ? DateTimePickerFormat.Long : DateTimePickerFormat.Short;
            }
        }
    }
}

namespace Janus.Windows.Ribbon
{
    public enum VisualStyle { Office2007, Office2003, Office2010, Vista, VisualStudio2010 }
    public enum OfficeColorScheme { Default, Blue, Silver, Black, Managed }

    /// <summary>Gives a form the Office look; here the form keeps its own frame and the settings are kept.</summary>
    public class OfficeFormAdorner : Component, ISupportInitialize
    {
        public OfficeFormAdorner() { }
        public OfficeFormAdorner(IContainer container) { container?.Add(this); }
        public Form Form { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public OfficeColorScheme OfficeColorScheme { get; set; }
        public Color OfficeCustomColor { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class RibbonTab : Component
    {
        public string Key { get; set; } = "";
        public string Text { get; set; } = "";
        public string Name { get; set; } = "";
    }

    public class RibbonTabCollection : List<RibbonTab> { }

    public class RibbonButton
    {
        public Image Image { get; set; }
        public string Key { get; set; } = "";
    }

    /// <summary>
    /// The ribbon only holds its tabs, help button and backstage data; it paints nothing and shows
    /// no tabs, unlike the Janus ribbon, which draws its tabs on the form.
    /// </summary>
    public class Ribbon : Control, ISupportInitialize
    {
        public string BackstageMenuData { get; set; } = "";
        public RibbonButton HelpButton { get; } = new RibbonButton();
        public Common.JanusSuperTip SuperTipComponent { get; } = new Common.JanusSuperTip();
        public RibbonTabCollection Tabs { get; } = new RibbonTabCollection();
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class RibbonContextMenu : ContextMenuStrip
    {
        public RibbonContextMenu() { }
        public RibbonContextMenu(IContainer container) : base(container) { }
    }

    public class RibbonStatusBar : StatusStrip
    {
        public Common.JanusSuperTip SuperTipComponent { get; } = new Common.JanusSuperTip();
    }
}

namespace Janus.Windows.UI.StatusBar
{
    public class UIStatusBarPanel : ToolStripStatusLabel
    {
        public UIStatusBarPanel() { }
        public UIStatusBarPanel(string key) { Key = key; }
        public string Key { get; set; } = "";
    }

    public class UIStatusBarPanelCollection : System.Collections.IEnumerable
    {
        readonly UIStatusBar _bar;
        internal UIStatusBarPanelCollection(UIStatusBar bar) { _bar = bar; }
        IEnumerable<UIStatusBarPanel> All() { foreach (var i in _bar.Items) if (i is UIStatusBarPanel p) yield return p; }
        public int Count => new List<UIStatusBarPanel>(All()).Count;
        public UIStatusBarPanel this[int index] => new List<UIStatusBarPanel>(All())[index];
        public void Add(UIStatusBarPanel panel) => _bar.Items.Add(panel);
        public void AddRange(UIStatusBarPanel[] panels) { foreach (var p in panels) Add(p); }
        public System.Collections.IEnumerator GetEnumerator() => All().GetEnumerator();
    }

    /// <summary>A status strip whose panels show text.</summary>
    public class UIStatusBar : StatusStrip
    {
        public UIStatusBar() { Panels = new UIStatusBarPanelCollection(this); }
        public UIStatusBarPanelCollection Panels { get; }
    }
}

namespace Janus.Windows.UI.Dock
{
    public enum PanelVisualStyle { Standard, Office2003, Office2007 }
    public enum ScrollMode { None, Horizontal, Vertical, Both }
    public enum PanelInnerAreaStyle { Default, Window, ContainerPanel }

    public class UIPanelManager : Component, ISupportInitialize
    {
        public UIPanelManager() { }
        public UIPanelManager(IContainer container) { container?.Add(this); }
        public Control ContainerControl { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class UIPager : Panel { }
}

namespace Janus.Windows.FilterEditor
{
    public class FilterEditor : Panel
    {
        public FilterEditor() { SetStyle(ControlStyles.SupportsTransparentBackColor, true); }
        public UI.Dock.PanelInnerAreaStyle InnerAreaStyle { get; set; }
        public Size MinSize { get; set; }
        public UI.Dock.ScrollMode ScrollMode { get; set; }
        public int ScrollStep { get; set; }
    }
}

namespace Janus.Windows.ButtonBar
{
    /// <summary>
    /// The button bar is an empty panel here, unlike the Janus button bar, which draws its own
    /// groups and buttons.
    /// </summary>
    public class ButtonBar : Panel, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace Janus.Windows.Schedule
{
    /// <summary>
    /// The schedule draws nothing here, unlike the Janus schedule, which shows its content; only
    /// the scroll position is kept.
    /// </summary>
    public class Schedule : Panel, ISupportInitialize
    {
        public int VerticalScrollPosition { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class Calendar : MonthCalendar, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace Janus.Windows.TimeLine
{
    /// <summary>
    /// The time line is an empty panel here, unlike the Janus time line, which draws its dates;
    /// FirstDate and the drop-down calendar are only stored.
    /// </summary>
    public class TimeLine : Panel, ISupportInitialize
    {
        public CalendarCombo.DropDownCalendar DropDownCalendar { get; } = new CalendarCombo.DropDownCalendar();
        public DateTime FirstDate { get; set; } = DateTime.Today;
        public void BeginInit() { }
        public void EndInit() { }
    }
}

// Stands in for Janus.Windows.ExplorerBar of the outside Janus WinForms library: a scrolling bar of groups whose
// headers expand or collapse them and whose items (links, or hosted container controls) raise ItemClick.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Janus.Windows.ExplorerBar
{
    public enum VisualStyle { Standard, Office2003, Office2007 }
    public enum OfficeColorScheme { Blue, Silver, Black }
    public enum OfficeScrollBarStyle { Default, FlatScrollBar, ScrollBarMode1, Windows7 }
    public enum ScrollBarAppearance { Standard, Flat }
    public enum VerticalScrollBar { Automatic, Show, ExplorerBar, WindowsXP }
    public enum BackgroundThemeStyle { Default, ProfessionalToolBar }

    public class ScrollBarStyle
    {
        public ScrollBarAppearance ButtonAppearance { get; set; }
        public Color ScrollBarColor { get; set; }
    }

    public class GroupEventArgs : EventArgs
    {
        public GroupEventArgs(ExplorerBarGroup group) { Group = group; }
        public ExplorerBarGroup Group { get; }
    }

    public class ItemEventArgs : EventArgs
    {
        public ItemEventArgs(ExplorerBarItem item) { Item = item; }
        public ExplorerBarItem Item { get; }
    }

    public delegate void GroupEventHandler(object sender, GroupEventArgs e);
    public delegate void ItemEventHandler(object sender, ItemEventArgs e);

    /// <summary>The panel that holds the controls a group or item shows.</summary>
    public class ExplorerBarContainerControl : Panel
    {
        public ExplorerBarContainerControl() { SetStyle(ControlStyles.SupportsTransparentBackColor, true); }
    }

    /// <summary>Common part of groups and items: key, text, image and an optional hosted container.</summary>
    public abstract class ExplorerBarElement
    {
        string _text = "";
        bool _visible = true;
        int _containerHeight;
        ExplorerBarContainerControl _container;
        internal abstract ExplorerBar Bar { get; }
        internal void Changed() => Bar?.Relayout();

        public string Key { get; set; } = "";
        public string Text { get => _text; set { _text = value ?? ""; Changed(); } }
        public bool Visible { get => _visible; set { _visible = value; Changed(); } }
        public Image Image { get; set; }
        public bool Container { get; set; }
        public ExplorerBarContainerControl ContainerControl { get => _container; set { _container = value; Changed(); } }
        public int ContainerHeight { get => _containerHeight; set { _containerHeight = value; Changed(); } }
        internal Rectangle Bounds;
    }

    public class ExplorerBarItem : ExplorerBarElement
    {
        internal ExplorerBarGroup Group;
        internal override ExplorerBar Bar => Group?.Bar;
        public bool Selected { get; set; }
    }

    public class ExplorerBarItemCollection : Collection<ExplorerBarItem>
    {
        readonly ExplorerBarGroup _group;
        internal ExplorerBarItemCollection(ExplorerBarGroup group) { _group = group; }
        public void AddRange(ExplorerBarItem[] items) { foreach (var i in items) Add(i); }
        protected override void InsertItem(int index, ExplorerBarItem item) { item.Group = _group; base.InsertItem(index, item); _group.Changed(); }
        protected override void RemoveItem(int index) { this[index].Group = null; base.RemoveItem(index); _group.Changed(); }
        protected override void ClearItems() { foreach (var i in this) i.Group = null; base.ClearItems(); _group.Changed(); }
    }

    public class ExplorerBarGroup : ExplorerBarElement
    {
        bool _expanded = true;
        int _headerHeight;
        internal ExplorerBar Owner;
        internal override ExplorerBar Bar => Owner;

        public ExplorerBarGroup() { Items = new ExplorerBarItemCollection(this); }

        public ExplorerBarItemCollection Items { get; }
        public bool Expandable { get; set; } = true;
        public bool Expanded { get => _expanded; set { _expanded = value; Changed(); } }
        public int HeaderHeight { get => _headerHeight; set { _headerHeight = value; Changed(); } }
        public Icon Icon { get; set; }
        /// <summary>Image of the bar's ImageList shown in the header when the group has no icon or image.</summary>
        public int ImageIndex { get; set; } = -1;
        public string TagString { get; set; } = "";
        /// <summary>Where the header is, in the bar's client coordinates.</summary>
        public Rectangle HeaderBounds { get; internal set; }
    }

    public class ExplorerBarGroupCollection : Collection<ExplorerBarGroup>
    {
        readonly ExplorerBar _bar;
        internal ExplorerBarGroupCollection(ExplorerBar bar) { _bar = bar; }
        public ExplorerBarGroup this[string key] => this.FirstOrDefault(g => string.Equals(g.Key, key, StringComparison.OrdinalIgnoreCase));
        public void AddRange(ExplorerBarGroup[] groups) { foreach (var g in groups) Add(g); }
        protected override void InsertItem(int index, ExplorerBarGroup g) { g.Owner = _bar; base.InsertItem(index, g); _bar.Relayout(); }
        protected override void RemoveItem(int index) { this[index].Owner = null; base.RemoveItem(index); _bar.Relayout(); }
        protected override void ClearItems() { foreach (var g in this) g.Owner = null; base.ClearItems(); _bar.Relayout(); }
    }

    public class ExplorerBar : Panel, ISupportInitialize
    {
        const int Margin8 = 8, ItemHeight = 22, DefaultHeader = 25;
        bool _layingOut, _initializing;
        readonly HashSet<Control> _watched = new HashSet<Control>();
        ExplorerBarElement _hot;

        public ExplorerBar()
        {
            Groups = new ExplorerBarGroupCollection(this);
            AutoScroll = true;
            BackColor = Color.FromArgb(214, 223, 247);
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.SupportsTransparentBackColor, true);
        }

        public event GroupEventHandler GroupClick;
        public event GroupEventHandler GroupExpanded;
        public event GroupEventHandler GroupCollapsed;
        public event GroupEventHandler GroupClosed;
        public event ItemEventHandler ItemClick;

        public ExplorerBarGroupCollection Groups { get; }
        public ImageList ImageList { get; set; }
        public Color FlatBorderColor { get; set; }
        public string ColorScheme { get; set; } = "";
        /// <summary>
        /// ColorScheme, OfficeColorScheme, VisualStyle and BackgroundThemeStyle are stored but
        /// never read: the stub always paints with the fixed colours below, whereas the Janus
        /// ExplorerBar takes its colours from its visual style and colour scheme.
        /// </summary>
        public OfficeColorScheme OfficeColorScheme { get; set; }
        /// <summary>
        /// OfficeScrollBarStyle, ScrollBarStyle and VerticalScrollBar are ignored here. The bar
        /// always shows the panel's standard AutoScroll scroll bar, while the Janus control chooses
        /// its scroll bar by these settings.
        /// </summary>
        public OfficeScrollBarStyle OfficeScrollBarStyle { get; set; }
        public ScrollBarStyle ScrollBarStyle { get; } = new ScrollBarStyle();
        public VerticalScrollBar VerticalScrollBar { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public BackgroundThemeStyle BackgroundThemeStyle { get; set; }
        public Common.VisualStyleManager VisualStyleManager { get; set; }
        public int TopMargin { get; set; } = Margin8;
        public bool UseCompatibleTextRendering { get; set; }

        public int VerticalScrollPosition
        {
            get => -AutoScrollPosition.Y;
            set { AutoScrollPosition = new Point(0, Math.Max(0, value)); Relayout(); }
        }

        public ExplorerBarGroup GetGroupAt(int x, int y) =>
            Groups.LastOrDefault(g => g.Visible && g.HeaderBounds.Top <= y && y < GroupBottom(g) && x >= 0 && x < ClientSize.Width);

        int GroupBottom(ExplorerBarGroup g) => g.Bounds.Bottom + AutoScrollPosition.Y;

        /// <summary>Scrolls so that the group's header shows.</summary>
        public void EnsureVisible(ExplorerBarGroup group)
        {
            if (group == null) return;
            int top = group.HeaderBounds.Top - AutoScrollPosition.Y;
            if (group.HeaderBounds.Top < 0 || group.HeaderBounds.Bottom > ClientSize.Height) VerticalScrollPosition = top - Margin8;
        }

        internal void Relayout()
        {
            if (_initializing || _layingOut) return;
            PerformLayout();
            Invalidate();
        }

        static int HostHeight(ExplorerBarElement e, Control c) => c.AutoSize ? c.Height : e.ContainerHeight > 0 ? e.ContainerHeight : c.Height;

        void Place(ExplorerBarElement e, Control c, int y, int width, Point scroll)
        {
            if (_watched.Add(c)) c.SizeChanged += HostResized;
            int h = HostHeight(e, c);
            c.SetBounds(Margin8 + 1 + scroll.X, y + scroll.Y, width - 2, h, c.AutoSize ? BoundsSpecified.Location | BoundsSpecified.Width : BoundsSpecified.All);
            c.Visible = true;
            e.Bounds = new Rectangle(Margin8, y, width, c.Height);
        }

        /// <summary>A hosted container resized by the program keeps that height.</summary>
        void HostResized(object sender, EventArgs e)
        {
            if (_layingOut) return;
            var c = (Control)sender;
            foreach (var g in Groups)
            {
                if (g.ContainerControl == c && !c.AutoSize) g.ContainerHeight = c.Height;
                foreach (var i in g.Items) if (i.ContainerControl == c && !c.AutoSize) i.ContainerHeight = c.Height;
            }
            Relayout();
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            if (_initializing || _layingOut) return;
            _layingOut = true;
            try
            {
                var scroll = AutoScrollPosition;
                int width = Math.Max(20, ClientSize.Width - 2 * Margin8), y = TopMargin;
                var shown = new HashSet<Control>();
                foreach (var g in Groups)
                {
                    if (!g.Visible) { g.Bounds = Rectangle.Empty; g.HeaderBounds = Rectangle.Empty; continue; }
                    int top = y, hh = g.HeaderHeight > 0 ? g.HeaderHeight : DefaultHeader;
                    g.HeaderBounds = new Rectangle(Margin8 + scroll.X, y + scroll.Y, width, hh);
                    y += hh;
                    if (g.Expanded)
                    {
                        y += 2;
                        foreach (var i in g.Items)
                        {
                            if (!i.Visible) continue;
                            if (i.Container && i.ContainerControl != null) { Place(i, i.ContainerControl, y, width, scroll); shown.Add(i.ContainerControl); }
                            else i.Bounds = new Rectangle(Margin8, y, width, ItemHeight);
                            y += i.Bounds.Height;
                        }
                        if (g.Container && g.ContainerControl != null) { Place(g, g.ContainerControl, y, width, scroll); shown.Add(g.ContainerControl); y += g.ContainerControl.Height; }
                        y += 4;
                    }
                    g.Bounds = new Rectangle(Margin8, top, width, y - top);
                    y += Margin8;
                }
                foreach (var g in Groups)
                {
                    if (g.ContainerControl != null && !shown.Contains(g.ContainerControl)) g.ContainerControl.Visible = false;
                    foreach (var i in g.Items) if (i.ContainerControl != null && !shown.Contains(i.ContainerControl)) i.ContainerControl.Visible = false;
                }
                AutoScrollMinSize = new Size(0, y);
            }
            finally { _layingOut = false; }
        }

        ExplorerBarElement HitTest(Point p, out ExplorerBarGroup group)
        {
            group = Groups.FirstOrDefault(g => g.Visible && g.HeaderBounds.Contains(p));
            if (group != null) return group;
            var logical = new Point(p.X - AutoScrollPosition.X, p.Y - AutoScrollPosition.Y);
            foreach (var g in Groups)
                if (g.Visible && g.Expanded)
                    foreach (var i in g.Items)
                        if (i.Visible && !(i.Container && i.ContainerControl != null) && i.Bounds.Contains(logical)) return i;
            return null;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            var hot = HitTest(e.Location, out var g);
            if (hot is ExplorerBarGroup hg && !hg.Expandable) hot = null;
            if (hot != _hot) { _hot = hot; Cursor = hot != null ? Cursors.Hand : Cursors.Default; Invalidate(); }
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            if (_hot != null) { _hot = null; Cursor = Cursors.Default; Invalidate(); }
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            var hit = HitTest(e.Location, out var group);
            if (e.Button == MouseButtons.Left)
            {
                if (group != null)
                {
                    GroupClick?.Invoke(this, new GroupEventArgs(group));
                    if (group.Expandable)
                    {
                        group.Expanded = !group.Expanded;
                        var args = new GroupEventArgs(group);
                        if (group.Expanded) GroupExpanded?.Invoke(this, args);
                        else { GroupCollapsed?.Invoke(this, args); GroupClosed?.Invoke(this, args); }
                    }
                }
                else if (hit is ExplorerBarItem item)
                {
                    foreach (var g in Groups) foreach (var i in g.Items) i.Selected = i == item;
                    ItemClick?.Invoke(this, new ItemEventArgs(item));
                }
            }
            base.OnMouseClick(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var gr = e.Graphics;
            var scroll = AutoScrollPosition;
            using (var bold = new Font(Font, FontStyle.Bold))
            using (var under = new Font(Font, FontStyle.Underline))
                foreach (var g in Groups)
                {
                    if (!g.Visible) continue;
                    var h = g.HeaderBounds;
                    var body = new Rectangle(g.Bounds.X + scroll.X, h.Bottom, g.Bounds.Width, g.Bounds.Bottom + scroll.Y - h.Bottom);
                    if (body.Height > 0)
                    {
                        gr.FillRectangle(SystemBrushes.Window, body);
                        gr.DrawRectangle(SystemPens.ControlDark, body.X, body.Y, body.Width - 1, body.Height - 1);
                    }
                    using (var b = new System.Drawing.Drawing2D.LinearGradientBrush(h, Color.White, Color.FromArgb(199, 211, 247), 0f))
                        gr.FillRectangle(b, h);
                    int tx = h.X + 6;
                    if (g.Icon != null) { gr.DrawIcon(g.Icon, new Rectangle(tx, h.Y + (h.Height - 16) / 2, 16, 16)); tx += 20; }
                    else if ((g.Image ?? ListImage(g.ImageIndex)) is Image gi) { gr.DrawImage(gi, new Rectangle(tx, h.Y + (h.Height - 16) / 2, 16, 16)); tx += 20; }
                    var color = _hot == g ? Color.FromArgb(66, 142, 255) : Color.FromArgb(33, 93, 198);
                    TextRenderer.DrawText(gr, g.Text, bold, new Rectangle(tx, h.Y, h.Right - tx - 20, h.Height), color,
                        TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                    if (g.Expandable)
                        TextRenderer.DrawText(gr, g.Expanded ? "\u25B2" : "\u25BC", Font, new Rectangle(h.Right - 20, h.Y, 18, h.Height), color,
                            TextFormatFlags.VerticalCenter | TextFormatFlags.HorizontalCenter);
                    if (!g.Expanded) continue;
                    foreach (var i in g.Items)
                    {
                        if (!i.Visible || (i.Container && i.ContainerControl != null)) continue;
                        var r = new Rectangle(i.Bounds.X + scroll.X, i.Bounds.Y + scroll.Y, i.Bounds.Width, i.Bounds.Height);
                        if (i.Image != null) gr.DrawImage(i.Image, new Rectangle(r.X + 6, r.Y + (r.Height - 16) / 2, 16, 16));
                        TextRenderer.DrawText(gr, i.Text, _hot == i ? under : Font, new Rectangle(r.X + 28, r.Y, r.Width - 30, r.Height),
                            i.Selected ? Color.FromArgb(33, 93, 198) : ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                    }
                }
        }

        Image ListImage(int index) => ImageList != null && index >= 0 && index < ImageList.Images.Count ? ImageList.Images[index] : null;

        public void BeginInit() { _initializing = true; }
        public void EndInit() { _initializing = false; Relayout(); }
    }
}

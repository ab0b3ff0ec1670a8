// Stands in for Janus.Windows.UI.Tab of the outside Janus WinForms library: a tab control drawn here, whose pages can
// be hidden (TabVisible), are found by Key and raise SelectedTabChanged when another page is chosen.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Janus.Windows.UI.Tab
{
    public enum TabStripAlignment { Top, Left }
    public enum TextOrientation { Horizontal, Rotate270, Rotate270Degrees }
    public enum TabVisualStyle { Standard, Office2003, Office2007 }

    public class TabFormatStyle
    {
        public Color BackColor { get; set; } = Color.Empty;
        public Color ForeColor { get; set; } = Color.Empty;
    }

    public class TabStateStyles
    {
        public TabFormatStyle FormatStyle { get; } = new TabFormatStyle();
        public TabFormatStyle SelectedFormatStyle { get; } = new TabFormatStyle();
    }

    public class TabEventArgs : EventArgs
    {
        public TabEventArgs(UITabPage page) { Page = page; }
        public UITabPage Page { get; }
    }

    public delegate void TabEventHandler(object sender, TabEventArgs e);

    public class UITabPage : Panel
    {
        bool _tabVisible = true;

        public UITabPage() { SetStyle(ControlStyles.SupportsTransparentBackColor, true); }

        public string Key { get; set; } = "";
        public TabStateStyles StateStyles { get; } = new TabStateStyles();
        public UITab TabControl { get; internal set; }
        public int Index => TabControl == null ? -1 : TabControl.TabPages.IndexOf(this);

        public bool TabVisible
        {
            get => _tabVisible;
            set { _tabVisible = value; TabControl?.PagesChanged(); }
        }

        [Browsable(true)]
        public override string Text { get => base.Text; set { base.Text = value; TabControl?.PagesChanged(); } }

        protected override void OnEnabledChanged(EventArgs e) { base.OnEnabledChanged(e); TabControl?.Invalidate(); }
    }

    public class UITabPageCollection : IEnumerable
    {
        readonly UITab _owner;
        readonly List<UITabPage> _pages = new List<UITabPage>();
        internal UITabPageCollection(UITab owner) { _owner = owner; }

        public int Count => _pages.Count;
        public UITabPage this[int index] => _pages[index];
        /// <summary>The page of this key (case ignored), or Nothing.</summary>
        public UITabPage this[string key] => _pages.FirstOrDefault(p => string.Equals(p.Key, key, StringComparison.OrdinalIgnoreCase));

        public void Add(UITabPage page) => Insert(_pages.Count, page);
        public void AddRange(UITabPage[] pages) { foreach (var p in pages) Add(p); }

        public void Insert(int index, UITabPage page)
        {
            page.TabControl?.TabPages.Remove(page);
            _pages.Insert(Math.Max(0, Math.Min(index, _pages.Count)), page);
            page.TabControl = _owner;
            page.Visible = false;
            _owner.Controls.Add(page);
            _owner.PagesChanged();
        }

        public void Remove(UITabPage page)
        {
            if (!_pages.Remove(page)) return;
            page.TabControl = null;
            _owner.Controls.Remove(page);
            _owner.PagesChanged();
        }

        public void RemoveAt(int index) => Remove(_pages[index]);

        public void Clear()
        {
            foreach (var p in _pages.ToArray()) { p.TabControl = null; _owner.Controls.Remove(p); }
            _pages.Clear();
            _owner.PagesChanged();
        }

        public int IndexOf(UITabPage page) => _pages.IndexOf(page);
        public IEnumerator GetEnumerator() => _pages.GetEnumerator();
    }

    /// <summary>Tabs along the top (or the left side); the selected page fills the rest.</summary>
    public class UITab : Control, ISupportInitialize
    {
        UITabPage _selected;
        TabStripAlignment _alignment;
        int _firstTabOffset;
        bool _initializing;

        public UITab()
        {
            TabPages = new UITabPageCollection(this);
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.SupportsTransparentBackColor, true);
            Size = new Size(200, 100);
        }

        public event TabEventHandler SelectedTabChanged;

        public UITabPageCollection TabPages { get; }
        public TabStateStyles TabsStateStyles { get; } = new TabStateStyles();
        public TextOrientation TextOrientation { get; set; }
        public TabVisualStyle VisualStyle { get; set; }
        public Common.VisualStyleManager VisualStyleManager { get; set; }

        public int FirstTabOffset
        {
            get => _firstTabOffset;
            set { _firstTabOffset = value; PagesChanged(); }
        }

        public TabStripAlignment TabStripAlignment
        {
            get => _alignment;
            set { _alignment = value; PagesChanged(); }
        }

        public UITabPage SelectedTab
        {
            get => _selected;
            set => Select(value, true);
        }

        void Select(UITabPage page, bool raise)
        {
            if (page == _selected || (page != null && page.TabControl != this)) return;
            _selected = page;
            foreach (UITabPage p in TabPages) p.Visible = p == _selected;
            LayoutPages();
            Invalidate();
            if (raise && !_initializing) OnSelectedTabChanged(new TabEventArgs(_selected));
        }

        public int SelectedIndex
        {
            get => _selected == null ? -1 : TabPages.IndexOf(_selected);
            set => SelectedTab = value >= 0 && value < TabPages.Count ? TabPages[value] : null;
        }

        protected virtual void OnSelectedTabChanged(TabEventArgs e) => SelectedTabChanged?.Invoke(this, e);

        IEnumerable<UITabPage> ShownPages => TabPages.Cast<UITabPage>().Where(p => p.TabVisible);

        int StripSize => _alignment == TabStripAlignment.Left
            ? ShownPages.Select(p => TextRenderer.MeasureText(p.Text, Font).Width + 16).DefaultIfEmpty(60).Max()
            : Font.Height + 8;

        /// <summary>Hidden or removed selected page: the first shown page is selected instead (first selection is silent).</summary>
        internal void PagesChanged()
        {
            if (_selected == null || _selected.TabControl != this || !_selected.TabVisible)
            {
                bool had = _selected != null;
                if (had && _selected.TabControl != this) _selected = null;
                Select(ShownPages.FirstOrDefault(), had);
            }
            LayoutPages();
            Invalidate();
        }

        Rectangle PageArea
        {
            get
            {
                int s = StripSize;
                return _alignment == TabStripAlignment.Left
                    ? new Rectangle(s + 1, 1, Math.Max(0, Width - s - 2), Math.Max(0, Height - 2))
                    : new Rectangle(1, s + 1, Math.Max(0, Width - 2), Math.Max(0, Height - s - 2));
            }
        }

        void LayoutPages()
        {
            var r = PageArea;
            foreach (UITabPage p in TabPages) if (p.Visible) p.Bounds = r;
        }

        IEnumerable<(UITabPage page, Rectangle rect)> TabRects()
        {
            int pos = _firstTabOffset, s = StripSize;
            foreach (var p in ShownPages)
            {
                if (_alignment == TabStripAlignment.Left)
                {
                    int h = Font.Height + 8;
                    yield return (p, new Rectangle(0, pos, s, h));
                    pos += h;
                }
                else
                {
                    int w = TextRenderer.MeasureText(p.Text, Font).Width + 16;
                    yield return (p, new Rectangle(pos, 0, w, s));
                    pos += w;
                }
            }
        }

        protected override void OnLayout(LayoutEventArgs e) { base.OnLayout(e); LayoutPages(); }
        protected override void OnFontChanged(EventArgs e) { base.OnFontChanged(e); PagesChanged(); }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            foreach (var (page, rect) in TabRects())
                if (rect.Contains(e.Location) && page.Enabled) { SelectedTab = page; break; }
        }

        /// <summary>
        /// Every tab is drawn in one flat look with horizontal text. VisualStyle, TextOrientation
        /// and VisualStyleManager are kept but never read here, whereas the Janus tab draws its
        /// tabs by them.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            var g = e.Graphics;
            g.Clear(BackColor.A == 0 ? SystemColors.Control : BackColor);
            var area = PageArea;
            g.DrawRectangle(SystemPens.ControlDark, area.X - 1, area.Y - 1, area.Width + 1, area.Height + 1);
            foreach (var (page, rect) in TabRects())
            {
                bool sel = page == _selected;
                var style = sel ? TabsStateStyles.SelectedFormatStyle : TabsStateStyles.FormatStyle;
                var own = sel ? page.StateStyles.SelectedFormatStyle : null;
                var back = own != null && !own.BackColor.IsEmpty ? own.BackColor
                    : !style.BackColor.IsEmpty ? style.BackColor : sel ? SystemColors.Window : SystemColors.Control;
                var fore = !page.Enabled ? SystemColors.GrayText : !style.ForeColor.IsEmpty ? style.ForeColor : ForeColor;
                using (var b = new SolidBrush(back)) g.FillRectangle(b, rect);
                g.DrawRectangle(SystemPens.ControlDark, rect.X, rect.Y, rect.Width - 1, rect.Height - 1);
                TextRenderer.DrawText(g, page.Text, Font, rect, fore,
                    TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
            }
        }

        public void BeginInit() { _initializing = true; }
        public void EndInit() { _initializing = false; PagesChanged(); }
    }
}

// Stands in for CDIHelpBubble.HelpBubble from the outside CDIHelpBubble library: an extender that shows a title and a
// help text (simple HTML: <br>, <hr>, <font>, <a href>) in a balloon while the pointer rests on a control.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace CDIHelpBubble
{
    public class HelpBubble : Component
    {
        private class Entry { public string Title; public string Text; }

        private readonly Dictionary<Control, Entry> _entries = new Dictionary<Control, Entry>();
        private readonly Timer _showTimer = new Timer();
        private readonly Timer _hideTimer = new Timer();
        private Control _pending;
        private Bubble _bubble;

        public HelpBubble()
        {
            _showTimer.Tick += (s, e) => { _showTimer.Stop(); if (_pending != null) Show(_pending); };
            _hideTimer.Tick += (s, e) => { _hideTimer.Stop(); HideBubble(); };
        }

        public Color BackColor1 { get; set; } = Color.LemonChiffon;
        public Color BackColor2 { get; set; } = Color.Khaki;
        public Color ForeColor { get; set; } = Color.Black;
        public Color TitleForeColor { get; set; } = Color.Black;
        public Font Font { get; set; } = SystemFonts.DefaultFont;
        public Font TitleFont { get; set; } = new Font(SystemFonts.DefaultFont, FontStyle.Bold);
        /// <summary>Milliseconds the pointer must rest on the control before the balloon shows.</summary>
        public int InitialDelay { get; set; } = 500;
        /// <summary>Milliseconds the balloon stays after the pointer has left the control and the balloon.</summary>
        public int DelayBeforeFadeout { get; set; } = 3000;

        public void SetHelpText(Control control, string text) { Get(control).Text = text; }
        public void SetTitle(Control control, string title) { Get(control).Title = title; }
        public void SetHelpLines(Control control, string[] lines) { Get(control).Text = lines == null ? null : string.Join("<br>", lines); }
        public string GetHelpText(Control control) => _entries.TryGetValue(control, out Entry e) ? e.Text : null;
        public string GetTitle(Control control) => _entries.TryGetValue(control, out Entry e) ? e.Title : null;

        private Entry Get(Control control)
        {
            if (!_entries.TryGetValue(control, out Entry entry))
            {
                entry = new Entry();
                _entries[control] = entry;
                control.MouseEnter += (s, e) => { _hideTimer.Stop(); _pending = control; _showTimer.Interval = Math.Max(1, InitialDelay); _showTimer.Start(); };
                control.MouseLeave += (s, e) => { _showTimer.Stop(); StartHide(); };
                control.Disposed += (s, e) => _entries.Remove(control);
            }
            return entry;
        }

        private void StartHide()
        {
            if (_bubble == null) return;
            _hideTimer.Interval = Math.Max(1, DelayBeforeFadeout);
            _hideTimer.Start();
        }

        private void Show(Control control)
        {
            Entry entry = _entries[control];
            if (string.IsNullOrEmpty(entry.Text) && string.IsNullOrEmpty(entry.Title)) return;
            HideBubble();
            _bubble = new Bubble(this, entry.Title, entry.Text);
            _bubble.MouseEnter += (s, e) => _hideTimer.Stop();
            _bubble.MouseLeave += (s, e) => StartHide();
            Point at = control.PointToScreen(new Point(control.Width / 2, control.Height));
            Rectangle screen = Screen.FromControl(control).WorkingArea;
            at.X = Math.Max(screen.Left, Math.Min(at.X, screen.Right - _bubble.Width));
            if (at.Y + _bubble.Height > screen.Bottom) at.Y = control.PointToScreen(Point.Empty).Y - _bubble.Height;
            _bubble.Location = at;
            _bubble.Show();
        }

        private void HideBubble()
        {
            if (_bubble == null) return;
            _bubble.Close();
            _bubble.Dispose();
            _bubble = null;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) { HideBubble(); _showTimer.Dispose(); _hideTimer.Dispose(); }
            base.Dispose(disposing);
        }

        /// <summary>The balloon: a borderless window with a gradient, the title and the text; a click opens the link.</summary>
        private class Bubble : Form
        {
            private readonly HelpBubble _owner;
            private readonly string _title, _text, _link;

            public Bubble(HelpBubble owner, string title, string html)
            {
                _owner = owner;
                _title = title ?? "";
                Match link = Regex.Match(html ?? "", "<a\\s+href\\s*=\\s*\"([^\"]*)\"", RegexOptions.IgnoreCase);
                _link = link.Success ? link.Groups[1].Value : null;
                string text = Regex.Replace(html ?? "", "<br\\s*/?>", "\n", RegexOptions.IgnoreCase);
                text = Regex.Replace(text, "<hr\\s*/?>", "\n\u2015\u2015\u2015\u2015\u2015\u2015\u2015\u2015\n", RegexOptions.IgnoreCase);
                _text = System.Net.WebUtility.HtmlDecode(Regex.Replace(text, "<[^>]+>", "")).Trim();
                FormBorderStyle = FormBorderStyle.None;
                ShowInTaskbar = false;
                StartPosition = FormStartPosition.Manual;
                TopMost = true;
                if (_link != null) Cursor = Cursors.Hand;
                Size titleSize = TextRenderer.MeasureText(_title, owner.TitleFont);
                Size textSize = TextRenderer.MeasureText(_text, owner.Font, new Size(360, 0), TextFormatFlags.WordBreak);
                ClientSize = new Size(Math.Max(titleSize.Width, textSize.Width) + 16, titleSize.Height + textSize.Height + 20);
            }

            protected override bool ShowWithoutActivation => true;

            protected override void OnPaint(PaintEventArgs e)
            {
                Rectangle r = ClientRectangle;
                using (Brush b = new LinearGradientBrush(r, _owner.BackColor1, _owner.BackColor2, LinearGradientMode.Vertical))
                    e.Graphics.FillRectangle(b, r);
                e.Graphics.DrawRectangle(Pens.DimGray, 0, 0, r.Width - 1, r.Height - 1);
                Size titleSize = TextRenderer.MeasureText(_title, _owner.TitleFont);
                TextRenderer.DrawText(e.Graphics, _title, _owner.TitleFont, new Point(8, 6), _owner.TitleForeColor);
                TextRenderer.DrawText(e.Graphics, _text, _owner.Font, new Rectangle(8, 12 + titleSize.Height, r.Width - 16, r.Height), _owner.ForeColor, TextFormatFlags.WordBreak);
            }

            protected override void OnClick(EventArgs e)
            {
                base.OnClick(e);
                if (_link != null) try { System.Diagnostics.Process.Start(_link); } catch (Exception) { }
            }
        }
    }
}

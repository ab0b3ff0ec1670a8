// Stands in for Janus.Windows.EditControls of the outside Janus WinForms library: buttons, check boxes, radio
// buttons, group boxes, progress and track bars built on the Windows Forms controls. Style properties are kept only.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Janus.Windows.UI.CommandBars;

namespace Janus.Windows.EditControls
{
    public enum BackgroundStyle
    {
        Standard, None, Panel, Panel3D, Panel1D3DLight, PanelGroup, PanelInformation, Control, ControlContainer, ControlFill,
        ControlGroupBox, ControlLight, ControlLightLight, ControlPanel, ControlToolBar, ButtonFace, Container, Custom,
        ExplorerBarBackground, ExplorerBarContentBackground, Gradient, GroupBox3D, GroupBoxInternetExplorer7, Office2007Tab,
        SecuritySite, TabPageLines, TopBorderLine
    }

    public enum FrameStyle { Single, None, NoBorders, Top, TopSingle, Bottom, NoBottom, Etched, VSeparator, WhiteBorder }

    public enum ButtonStyle { Push, PushButtonWithSplitDropDown, DropDown, Menu, CheckButton, Toggle }

    public enum ImageHorizontalAlignment { Near, Center, Far }

    /// <summary>Text colour the group box is asked to use (FormatStyle.ForeColor).</summary>
    public class GroupBoxFormatStyle
    {
        readonly Control _owner;
        internal GroupBoxFormatStyle(Control owner) { _owner = owner; }
        public Color ForeColor { get => _owner.ForeColor; set => _owner.ForeColor = value; }
    }

    /// <summary>A push button; can carry an icon, a tool tip and a drop-down command menu.</summary>
    public class UIButton : Button
    {
        Icon _icon;
        Size _imageSize = new Size(16, 16);
        string _toolTipText = "";
        ToolTip _tip;
        ImageHorizontalAlignment _imageAlign;
        const int ArrowWidth = 16;

        public UIButton() { TextImageRelation = TextImageRelation.ImageBeforeText; }

        public ButtonStyle ButtonStyle { get; set; }
        public UIContextMenu DropDownContextMenu { get; set; }
        public string AssociatedUICommand { get; set; } = "";
        public bool HighlightActiveButton { get; set; } = true;
        public Color FlatBorderColor { get; set; }
        public Common.VisualStyleManager VisualStyleManager { get; set; }
        public UI.VisualStyle VisualStyle { get; set; }
        public UI.OfficeColorScheme OfficeColorScheme { get; set; }

        public Icon Icon
        {
            get => _icon;
            set { _icon = value; if (value != null) Image = new Bitmap(value.ToBitmap(), _imageSize); }
        }

        public Size ImageSize
        {
            get => _imageSize;
            set { _imageSize = value; if (_icon != null) Image = new Bitmap(_icon.ToBitmap(), value); }
        }

        public ImageHorizontalAlignment ImageHorizontalAlignment
        {
            get => _imageAlign;
            set
            {
                _imageAlign = value;
                ImageAlign = value == ImageHorizontalAlignment.Far ? ContentAlignment.MiddleRight
                    : value == ImageHorizontalAlignment.Center ? ContentAlignment.MiddleCenter : ContentAlignment.MiddleLeft;
                TextImageRelation = value == ImageHorizontalAlignment.Far ? TextImageRelation.TextBeforeImage
                    : value == ImageHorizontalAlignment.Center ? TextImageRelation.Overlay : TextImageRelation.ImageBeforeText;
            }
        }

        public string ToolTipText
        {
            get => _toolTipText;
            set { _toolTipText = value ?? ""; (_tip ?? (_tip = new ToolTip())).SetToolTip(this, _toolTipText); }
        }

        bool HasDropDown => DropDownContextMenu != null &&
            (ButtonStyle == ButtonStyle.DropDown || ButtonStyle == ButtonStyle.Menu || ButtonStyle == ButtonStyle.PushButtonWithSplitDropDown);

        protected override void OnClick(EventArgs e)
        {
            var p = PointToClient(MousePosition);
            if (HasDropDown && (ButtonStyle != ButtonStyle.PushButtonWithSplitDropDown || (ClientRectangle.Contains(p) && p.X >= Width - ArrowWidth)))
            {
                DropDownContextMenu.Show(this, new Point(0, Height));
                return;
            }
            // A button tied to a command of its menu runs that command, as choosing it in the menu does.
            if (DropDownContextMenu?.Commands[AssociatedUICommand] is UICommand cmd) DropDownContextMenu.RunCommand(cmd);
            base.OnClick(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (!HasDropDown) return;
            int x = Width - ArrowWidth / 2 - 4, y = Height / 2 - 1;
            using (var b = new SolidBrush(Enabled ? ForeColor : SystemColors.GrayText))
                e.Graphics.FillPolygon(b, new[] { new Point(x - 3, y), new Point(x + 4, y), new Point(x, y + 4) });
            if (ButtonStyle == ButtonStyle.PushButtonWithSplitDropDown)
                e.Graphics.DrawLine(SystemPens.ControlDark, Width - ArrowWidth, 4, Width - ArrowWidth, Height - 5);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _tip?.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>A panel that draws a group frame and caption according to FrameStyle.</summary>
    public class UIGroupBox : Panel, ISupportInitialize
    {
        FrameStyle _frameStyle;
        Icon _icon;
        Color _borderColor = Color.Empty;

        public UIGroupBox()
        {
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.SupportsTransparentBackColor, true);
            FormatStyle = new GroupBoxFormatStyle(this);
        }

        public BackgroundStyle BackgroundStyle { get; set; }
        public GroupBoxFormatStyle FormatStyle { get; }
        public Common.VisualStyleManager VisualStyleManager { get; set; }
        public UI.Dock.PanelVisualStyle VisualStyle { get; set; }
        public UI.OfficeColorScheme OfficeColorScheme { get; set; }
        public Color OfficeCustomColor { get; set; }

        public FrameStyle FrameStyle
        {
            get => _frameStyle;
            set { _frameStyle = value; PerformLayout(); Invalidate(); }
        }

        public Color BorderColor
        {
            get => _borderColor;
            set { _borderColor = value; Invalidate(); }
        }

        public Icon Icon
        {
            get => _icon;
            set { _icon = value; PerformLayout(); Invalidate(); }
        }

        [Browsable(true)]
        public override string Text { get => base.Text; set => base.Text = value; }

        bool HasTopLine => _frameStyle == FrameStyle.Single || _frameStyle == FrameStyle.Etched || _frameStyle == FrameStyle.WhiteBorder ||
            _frameStyle == FrameStyle.NoBottom || _frameStyle == FrameStyle.Top || _frameStyle == FrameStyle.TopSingle;

        bool ShowsCaption => (Text.Length > 0 || _icon != null) && HasTopLine;

        int CaptionHeight => ShowsCaption ? Math.Max(Font.Height, _icon != null ? 16 : 0) : 0;

        /// <summary>Room the frame takes: 3 at the boxed sides, the caption (or half a line of text) at the top.</summary>
        Padding FrameInsets
        {
            get
            {
                bool boxed = HasTopLine && _frameStyle != FrameStyle.Top && _frameStyle != FrameStyle.TopSingle;
                int top = ShowsCaption ? CaptionHeight + 3 : HasTopLine ? Font.Height / 2 + 2 : 0;
                int side = boxed ? 3 : 0;
                int bottom = boxed && _frameStyle != FrameStyle.NoBottom ? 3 : _frameStyle == FrameStyle.Bottom ? 2 : 0;
                return new Padding(side, top, side, bottom);
            }
        }

        public override Rectangle DisplayRectangle
        {
            get
            {
                var r = base.DisplayRectangle;
                var p = FrameInsets;
                return new Rectangle(r.X + p.Left, r.Y + p.Top, Math.Max(0, r.Width - p.Horizontal), Math.Max(0, r.Height - p.Vertical));
            }
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            PerformLayout();
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            var color = _borderColor.IsEmpty ? SystemColors.ControlDark : _borderColor;
            int half = Math.Max(CaptionHeight, Font.Height) / 2;
            int w = Width - 1, h = Height - 1;
            using (var pen = new Pen(_frameStyle == FrameStyle.WhiteBorder ? Color.White : color))
            {
                switch (_frameStyle)
                {
                    case FrameStyle.Single: case FrameStyle.Etched: case FrameStyle.WhiteBorder:
                        g.DrawRectangle(pen, 0, half, w, h - half);
                        if (_frameStyle == FrameStyle.Etched) g.DrawRectangle(SystemPens.ControlLightLight, 1, half + 1, w - 2, h - half - 2);
                        break;
                    case FrameStyle.NoBottom:
                        g.DrawLines(pen, new[] { new Point(0, h), new Point(0, half), new Point(w, half), new Point(w, h) });
                        break;
                    case FrameStyle.Top: case FrameStyle.TopSingle:
                        g.DrawLine(pen, 0, half, w, half);
                        break;
                    case FrameStyle.Bottom:
                        g.DrawLine(pen, 0, h, w, h);
                        break;
                    case FrameStyle.VSeparator:
                        g.DrawLine(pen, w / 2, 0, w / 2, h);
                        break;
                }
            }
            if (!ShowsCaption) return;
            int x = _frameStyle == FrameStyle.Top || _frameStyle == FrameStyle.TopSingle ? 0 : 8;
            var textSize = TextRenderer.MeasureText(g, Text, Font);
            int capWidth = (_icon != null ? 18 : 0) + (Text.Length > 0 ? textSize.Width : 0);
            using (var back = new SolidBrush(BackColor.A == 0 ? SystemColors.Control : BackColor))
                g.FillRectangle(back, x, 0, capWidth + 2, CaptionHeight);
            if (_icon != null) { g.DrawIcon(_icon, new Rectangle(x + 1, 0, 16, 16)); x += 18; }
            TextRenderer.DrawText(g, Text, Font, new Point(x, 0), Enabled ? ForeColor : SystemColors.GrayText);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public class UICheckBox : CheckBox
    {
        public Common.VisualStyleManager VisualStyleManager { get; set; }
        public UI.OfficeColorScheme OfficeColorScheme { get; set; }
    }

    public class UIRadioButton : RadioButton
    {
        public object CheckedValue { get; set; }
        public Common.VisualStyleManager VisualStyleManager { get; set; }
        public UI.OfficeColorScheme OfficeColorScheme { get; set; }
    }

    /// <summary>A progress bar; values outside Minimum..Maximum are held at the nearer end.</summary>
    public class UIProgressBar : ProgressBar
    {
        public bool ShowPercentage { get; set; }
        public Common.VisualStyleManager VisualStyleManager { get; set; }
        public UI.OfficeColorScheme OfficeColorScheme { get; set; }

        public new int Value
        {
            get => base.Value;
            set => base.Value = Math.Max(Minimum, Math.Min(Maximum, value));
        }
    }

    public class UITrackBar : TrackBar { }

    /// <summary>
    /// This picker has no body beyond BorderStyle, so it draws nothing and offers no colours,
    /// unlike the Janus colour picker, which shows a palette to choose from.
    /// </summary>
    public class UIColorPicker : Control
    {
        public UI.BorderStyle BorderStyle { get; set; }
    }

    public class UIColorButton : UIButton
    {
        public UIColorPicker ColorPicker { get; } = new UIColorPicker();
    }

    public class UIFontPicker : ComboBox { }
}

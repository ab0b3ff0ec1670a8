// Stands in for System.Windows.Forms.DataVisualization.Charting.Chart, whose Mono build is an empty shell that throws:
// a control that binds its series to a data source and draws titles, a legend and, per chart area, a pie or
// column/bar series with axes, value labels and an optional 3D depth.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;

namespace System.Windows.Forms.DataVisualization.Charting
{
    public class Chart : Control, ISupportInitialize
    {
        /// <summary>
        /// These fixed ten colors are the default, rather than the real chart's BrightPastel
        /// palette.
        /// </summary>
        private static readonly Color[] Palette =
        {
            Color.SteelBlue, Color.DarkOrange, Color.SeaGreen, Color.IndianRed, Color.MediumPurple,
            Color.Goldenrod, Color.CadetBlue, Color.Sienna, Color.OliveDrab, Color.HotPink
        };

        public Chart()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer |
                     ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint, true);
            BackColor = Color.White;
            ChartAreas = new NamedCollection<ChartArea>(a => a.Name) { Changed = Invalidate };
            Legends = new NamedCollection<Legend>(l => l.Name) { Changed = Invalidate };
            Titles = new NamedCollection<Title>(t => t.Name) { Changed = Invalidate };
            Series = new SeriesCollection(this) { Changed = Invalidate };
        }

        public SeriesCollection Series { get; }
        public NamedCollection<ChartArea> ChartAreas { get; }
        public NamedCollection<Legend> Legends { get; }
        public NamedCollection<Title> Titles { get; }
        public object DataSource { get; set; }
        public Color BorderlineColor { get; set; } = Color.Empty;

        public void BeginInit() { }
        public void EndInit() { Invalidate(); }

        /// <summary>Fills each series that names an X and Y member with one point per row of DataSource.</summary>
        public void DataBind()
        {
            IEnumerable rows = DataSource is DataTable t ? t.DefaultView : DataSource as IEnumerable;
            foreach (Series s in Series)
            {
                if (rows == null || string.IsNullOrEmpty(s.YValueMembers)) continue;
                string[] ys = s.YValueMembers.Split(',').Select(m => m.Trim()).ToArray();
                s.Points.Clear();
                foreach (object row in rows)
                    s.Points.AddXY(string.IsNullOrEmpty(s.XValueMember) ? null : Field(row, s.XValueMember), ys.Select(m => Field(row, m)).ToArray());
            }
            Invalidate();
        }

        private static object Field(object row, string member)
        {
            if (row is DataRowView drv) return drv[member];
            if (row is DataRow dr) return dr[member];
            return TypeDescriptor.GetProperties(row)[member]?.GetValue(row);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            Rectangle r = ClientRectangle;
            // The border is drawn whenever a color is set, while the real chart also needs
            // BorderlineDashStyle set before it draws one.
            if (!BorderlineColor.IsEmpty && BorderlineColor.A > 0)
                using (Pen p = new Pen(BorderlineColor)) g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1);
            r.Inflate(-6, -6);
            // Each title is stacked at the top and centred, and only its text, font and color are
            // read. The real chart also honours a title's docking and alignment.
            foreach (Title t in Titles)
            {
                Font f = t.Font ?? Font;
                int h = TextRenderer.MeasureText(t.Text, f).Height;
                TextRenderer.DrawText(g, t.Text, f, new Rectangle(r.X, r.Y, r.Width, h), t.ForeColor, TextFormatFlags.HorizontalCenter);
                r = new Rectangle(r.X, r.Y + h + 4, r.Width, r.Height - h - 4);
            }
            r = DrawLegend(g, r);
            List<ChartArea> areas = ChartAreas.ToList();
            for (int i = 0; i < areas.Count; i++)
            {
                int h = r.Height / areas.Count;
                Rectangle ar = new Rectangle(r.X, r.Y + i * h, r.Width, h);
                ChartArea area = areas[i];
                if (!area.BackColor.IsEmpty && area.BackColor.A > 0)
                    using (Brush b = new SolidBrush(area.BackColor)) g.FillRectangle(b, ar);
                List<Series> series = Series.Where(s => s.ChartArea == area.Name || (i == 0 && !areas.Any(a => a.Name == s.ChartArea))).ToList();
                // Only Pie, Column and Bar are drawn as such. Line, Area or any other chart type
                // is drawn as columns, or as bars when the first non-pie series is a Bar.
                Series pie = series.FirstOrDefault(s => s.ChartType == SeriesChartType.Pie && s.Points.Count > 0);
                if (pie != null) DrawPie(g, ar, area, pie);
                else if (series.Count > 0) DrawBars(g, ar, area, series.Where(s => s.ChartType != SeriesChartType.Pie).ToList());
            }
        }

        private Color PointColor(Series s, int seriesIndex, DataPoint p, int pointIndex)
        {
            if (!p.Color.IsEmpty) return p.Color;
            if (!s.Color.IsEmpty) return s.Color;
            return Palette[(s.ChartType == SeriesChartType.Pie ? pointIndex : seriesIndex) % Palette.Length];
        }

        /// <summary>
        /// Only the #VALY and #VALX keywords are replaced, and format suffixes such as #VALY{N0}
        /// are not applied. #PERCENT, #AXISLABEL, #SERIESNAME and the like stay as literal text,
        /// whereas the real chart fills them in.
        /// </summary>
        private static string LabelOf(Series s, DataPoint p)
        {
            string label = !string.IsNullOrEmpty(p.Label) ? p.Label : s.Label;
            string y = p.YValues[0].ToString("G");
            if (string.IsNullOrEmpty(label)) return s.IsValueShownAsLabel ? y : "";
            string x = string.IsNullOrEmpty(p.AxisLabel) ? p.XValue.ToString("G") : p.AxisLabel;
            return label.Replace("#VALY", y).Replace("#VALX", x);
        }

        /// <summary>Legend entries: a pie's points, or each other series, that are shown in a legend; drawn at the right.</summary>
        private Rectangle DrawLegend(Graphics g, Rectangle r)
        {
            // Only each legend's Name is read. Docking, font and the other legend settings are
            // ignored, and all entries are listed down the right edge.
            if (Legends.Count == 0) return r;
            List<KeyValuePair<string, Color>> entries = new List<KeyValuePair<string, Color>>();
            int si = 0;
            foreach (Series s in Series)
            {
                if (s.IsVisibleInLegend && Legends.Any(l => l.Name == s.Legend))
                {
                    if (s.ChartType == SeriesChartType.Pie)
                        for (int i = 0; i < s.Points.Count; i++) { if (!s.Points[i].IsEmpty) entries.Add(new KeyValuePair<string, Color>(s.Points[i].AxisLabel, PointColor(s, si, s.Points[i], i))); }
                    else entries.Add(new KeyValuePair<string, Color>(s.Name, PointColor(s, si, new DataPoint(), 0)));
                }
                si++;
            }
            if (entries.Count == 0) return r;
            int w = entries.Max(en => TextRenderer.MeasureText(en.Key, Font).Width) + 24;
            int y = r.Y + 4;
            foreach (KeyValuePair<string, Color> en in entries)
            {
                using (Brush b = new SolidBrush(en.Value)) g.FillRectangle(b, r.Right - w, y + 2, 12, 12);
                TextRenderer.DrawText(g, en.Key, Font, new Point(r.Right - w + 16, y), ForeColor);
                y += Font.Height + 4;
            }
            return new Rectangle(r.X, r.Y, r.Width - w - 8, r.Height);
        }

        private void DrawPie(Graphics g, Rectangle r, ChartArea area, Series s)
        {
            int d = Math.Min(r.Width, r.Height) - 20;
            if (d <= 10) return;
            // 3D uses only Enable3D, as a fixed downward depth of a tenth of the diameter.
            // Inclination, Rotation and the other Area3DStyle settings have no effect here.
            int depth = area.Area3DStyle.Enable3D ? d / 10 : 0;
            Rectangle pie = new Rectangle(r.X + (r.Width - d) / 2, r.Y + (r.Height - d - depth) / 2, d, d - depth);
            double total = s.Points.Where(p => !p.IsEmpty).Sum(p => Math.Abs(p.YValues[0]));
            if (total <= 0) return;
            for (int layer = depth; layer >= 0; layer -= Math.Max(1, depth))
            {
                float start = -90f;
                for (int i = 0; i < s.Points.Count; i++)
                {
                    DataPoint p = s.Points[i];
                    if (p.IsEmpty) continue;
                    float sweep = (float)(Math.Abs(p.YValues[0]) / total * 360.0);
                    Color c = PointColor(s, 0, p, i);
                    using (Brush b = new SolidBrush(layer > 0 ? ControlPaint.Dark(c) : c))
                        g.FillPie(b, pie.X, pie.Y + layer, pie.Width, pie.Height, start, sweep);
                    if (layer == 0)
                    {
                        g.DrawPie(Pens.White, pie, start, sweep);
                        string text = LabelOf(s, p);
                        if (text.Length > 0)
                        {
                            double mid = (start + sweep / 2) * Math.PI / 180.0;
                            Size ts = TextRenderer.MeasureText(text, Font);
                            Point at = new Point((int)(pie.X + pie.Width / 2 + Math.Cos(mid) * pie.Width * 0.32 - ts.Width / 2),
                                                 (int)(pie.Y + pie.Height / 2 + Math.Sin(mid) * pie.Height * 0.32 - ts.Height / 2));
                            TextRenderer.DrawText(g, text, Font, new Rectangle(at, ts), p.LabelForeColor, TextFormatFlags.HorizontalCenter);
                        }
                    }
                    start += sweep;
                }
                if (layer == 0) break;
            }
        }

        /// <summary>Columns stand on the X axis at the bottom; bars lie along it at the left (X categories run down).</summary>
        private void DrawBars(Graphics g, Rectangle r, ChartArea area, List<Series> series)
        {
            bool horizontal = series.Count > 0 && series[0].ChartType == SeriesChartType.Bar;
            int count = series.Max(s => s.Points.Count);
            double max = Math.Max(0, series.SelectMany(s => s.Points).Where(p => !p.IsEmpty).Select(p => p.YValues[0]).DefaultIfEmpty(0).Max());
            double min = Math.Min(0, series.SelectMany(s => s.Points).Where(p => !p.IsEmpty).Select(p => p.YValues[0]).DefaultIfEmpty(0).Min());
            double step = NiceStep((max - min) / 5.0);
            max = Math.Ceiling(max / step) * step; min = Math.Floor(min / step) * step;
            if (max == min) max = min + step;

            // LabelAutoFitMinFontSize here sets a floor on the label font, scaled by 0.75. The
            // real chart uses it as the smallest size that auto-fit may shrink labels to, and no
            // label auto-fit is done here.
            Font axisFont = new Font(Font.FontFamily, Math.Max(Font.Size, area.AxisX.LabelAutoFitMinFontSize * 0.75f));
            Font valueFont = new Font(Font.FontFamily, Math.Max(Font.Size, area.AxisY.LabelAutoFitMinFontSize * 0.75f));
            string[] cats = Enumerable.Range(0, count).Select(i => Category(series, i)).ToArray();
            int angle = area.AxisX.LabelStyle.Angle;
            int catSize = cats.Select(c => TextRenderer.MeasureText(c, axisFont)).Select(sz => horizontal || angle == 0 ? (horizontal ? sz.Width : sz.Height)
                : (int)(sz.Width * Math.Abs(Math.Sin(angle * Math.PI / 180)) + sz.Height)).DefaultIfEmpty(0).Max();
            int valSize = horizontal ? valueFont.Height : TextRenderer.MeasureText(max.ToString("G"), valueFont).Width;
            int titleH = Font.Height + 4;
            Rectangle plot = horizontal
                ? Rectangle.FromLTRB(r.X + titleH + catSize + 6, r.Y + 8, r.Right - 12, r.Bottom - titleH - valSize - 6)
                : Rectangle.FromLTRB(r.X + titleH + valSize + 6, r.Y + 8, r.Right - 12, r.Bottom - titleH - catSize - 6);
            if (plot.Width < 10 || plot.Height < 10) return;
            // Columns get a fixed 8-pixel 3D depth, and the angles in Area3DStyle are ignored.
            int depth = area.Area3DStyle.Enable3D ? 8 : 0;
            plot = new Rectangle(plot.X, plot.Y + depth, plot.Width - depth, plot.Height - depth);

            // Value axis: grid lines and labels at each step.
            for (double v = min; v <= max + step / 2; v += step)
            {
                float pos = (float)((v - min) / (max - min));
                string text = v.ToString("G");
                Size ts = TextRenderer.MeasureText(text, valueFont);
                if (horizontal)
                {
                    float x = plot.X + pos * plot.Width;
                    if (area.AxisY.MajorGrid.Enabled) g.DrawLine(Pens.Gainsboro, x, plot.Y, x, plot.Bottom);
                    TextRenderer.DrawText(g, text, valueFont, new Point((int)x - ts.Width / 2, plot.Bottom + 3), ForeColor);
                }
                else
                {
                    float y = plot.Bottom - pos * plot.Height;
                    if (area.AxisY.MajorGrid.Enabled) g.DrawLine(Pens.Gainsboro, plot.X, y, plot.Right, y);
                    TextRenderer.DrawText(g, text, valueFont, new Point(plot.X - ts.Width - 3, (int)y - ts.Height / 2), ForeColor);
                }
            }
            g.DrawLine(Pens.Black, plot.X, plot.Bottom, plot.Right, plot.Bottom);
            g.DrawLine(Pens.Black, plot.X, plot.Y, plot.X, plot.Bottom);
            DrawAxisTitles(g, r, plot, area, horizontal);
            if (count == 0) return;

            float slot = (horizontal ? plot.Height : plot.Width) / (float)count;
            float barW = slot * 0.8f / series.Count;
            int every = area.AxisX.Interval >= 1 ? (int)area.AxisX.Interval : Math.Max(1, (int)Math.Ceiling(count * (horizontal ? axisFont.Height : axisFont.Height * 2) / (float)(horizontal ? plot.Height : plot.Width)));
            for (int i = 0; i < count; i++)
            {
                float c0 = slot * i + slot * 0.1f;
                for (int si = 0; si < series.Count; si++)
                {
                    Series s = series[si];
                    if (i >= s.Points.Count || s.Points[i].IsEmpty) continue;
                    DataPoint p = s.Points[i];
                    float v0 = (float)((0 - min) / (max - min)), v1 = (float)((p.YValues[0] - min) / (max - min));
                    RectangleF bar = horizontal
                        ? RectangleF.FromLTRB(plot.X + Math.Min(v0, v1) * plot.Width, plot.Y + c0 + si * barW, plot.X + Math.Max(v0, v1) * plot.Width, plot.Y + c0 + (si + 1) * barW)
                        : RectangleF.FromLTRB(plot.X + c0 + si * barW, plot.Bottom - Math.Max(v0, v1) * plot.Height, plot.X + c0 + (si + 1) * barW, plot.Bottom - Math.Min(v0, v1) * plot.Height);
                    Color col = PointColor(s, si, p, i);
                    if (depth > 0) DrawDepth(g, bar, depth, col);
                    using (Brush b = new SolidBrush(col)) g.FillRectangle(b, bar);
                    string text = LabelOf(s, p);
                    if (text.Length > 0)
                    {
                        Size ts = TextRenderer.MeasureText(text, Font);
                        Point at = horizontal ? new Point((int)bar.Right + 3 + depth, (int)(bar.Y + bar.Height / 2 - ts.Height / 2))
                                              : new Point((int)(bar.X + bar.Width / 2 - ts.Width / 2), (int)bar.Y - ts.Height - depth);
                        TextRenderer.DrawText(g, text, Font, at, p.LabelForeColor);
                    }
                }
                if (i % every == 0) DrawCategory(g, cats[i], axisFont, plot, slot * i + slot / 2, horizontal, angle);
            }
            axisFont.Dispose(); valueFont.Dispose();
        }

        private static string Category(List<Series> series, int i)
        {
            foreach (Series s in series)
                if (i < s.Points.Count) return string.IsNullOrEmpty(s.Points[i].AxisLabel) ? s.Points[i].XValue.ToString("G") : s.Points[i].AxisLabel;
            return "";
        }

        private void DrawCategory(Graphics g, string text, Font f, Rectangle plot, float at, bool horizontal, int angle)
        {
            Size ts = TextRenderer.MeasureText(text, f);
            if (horizontal) { TextRenderer.DrawText(g, text, f, new Point(plot.X - ts.Width - 3, (int)(plot.Y + at - ts.Height / 2)), ForeColor); return; }
            if (angle == 0) { TextRenderer.DrawText(g, text, f, new Point((int)(plot.X + at - ts.Width / 2), plot.Bottom + 3), ForeColor); return; }
            GraphicsState state = g.Save();
            g.TranslateTransform(plot.X + at, plot.Bottom + 3);
            g.RotateTransform(-angle);
            using (Brush b = new SolidBrush(ForeColor)) g.DrawString(text, f, b, -ts.Width, 0);
            g.Restore(state);
        }

        private void DrawAxisTitles(Graphics g, Rectangle r, Rectangle plot, ChartArea area, bool horizontal)
        {
            string bottom = horizontal ? area.AxisY.Title : area.AxisX.Title, left = horizontal ? area.AxisX.Title : area.AxisY.Title;
            if (!string.IsNullOrEmpty(bottom))
                TextRenderer.DrawText(g, bottom, Font, new Rectangle(plot.X, r.Bottom - Font.Height - 2, plot.Width, Font.Height + 2), ForeColor, TextFormatFlags.HorizontalCenter);
            if (!string.IsNullOrEmpty(left))
            {
                GraphicsState state = g.Save();
                Size ts = TextRenderer.MeasureText(left, Font);
                g.TranslateTransform(r.X, plot.Y + plot.Height / 2 + ts.Width / 2);
                g.RotateTransform(-90);
                using (Brush b = new SolidBrush(ForeColor)) g.DrawString(left, Font, b, 0, 0);
                g.Restore(state);
            }
        }

        private static void DrawDepth(Graphics g, RectangleF bar, int depth, Color c)
        {
            PointF[] top = { new PointF(bar.X, bar.Y), new PointF(bar.X + depth, bar.Y - depth), new PointF(bar.Right + depth, bar.Y - depth), new PointF(bar.Right, bar.Y) };
            PointF[] side = { new PointF(bar.Right, bar.Y), new PointF(bar.Right + depth, bar.Y - depth), new PointF(bar.Right + depth, bar.Bottom - depth), new PointF(bar.Right, bar.Bottom) };
            using (Brush b = new SolidBrush(ControlPaint.Light(c))) g.FillPolygon(b, top);
            using (Brush b = new SolidBrush(ControlPaint.Dark(c))) g.FillPolygon(b, side);
        }

        private static double NiceStep(double raw)
        {
            if (raw <= 0) return 1;
            double mag = Math.Pow(10, Math.Floor(Math.Log10(raw)));
            double n = raw / mag;
            return (n <= 1 ? 1 : n <= 2 ? 2 : n <= 5 ? 5 : 10) * mag;
        }
    }
}

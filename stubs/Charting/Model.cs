// Stands in for the object model of System.Windows.Forms.DataVisualization.Charting (series, points, chart areas, axes,
// legends, titles), whose Mono build is an empty shell that throws. Chart.cs draws it.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;

namespace System.Windows.Forms.DataVisualization.Charting
{
    /// <summary>
    /// Only three chart types exist in this stub. The library's SeriesChartType also has Line,
    /// Area, Point, Spline and many more, so code that names any other type will not compile
    /// against it.
    /// </summary>
    public enum SeriesChartType { Bar, Column, Pie }

    /// <summary>Items that are found by name as well as by position.</summary>
    public class NamedCollection<T> : IEnumerable<T> where T : class
    {
        private readonly List<T> _items = new List<T>();
        private readonly Func<T, string> _name;
        internal Action Changed;

        internal NamedCollection(Func<T, string> name) { _name = name; }

        public int Count => _items.Count;
        public T this[int index] => _items[index];
        public T this[string name] => _items.Find(i => _name(i) == name) ?? throw new ArgumentException("No item named " + name);
        public virtual void Add(T item) { _items.Add(item); Changed?.Invoke(); }
        public void Clear() { _items.Clear(); Changed?.Invoke(); }
        public bool Remove(T item) { bool r = _items.Remove(item); Changed?.Invoke(); return r; }
        public IEnumerator<T> GetEnumerator() => _items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => _items.GetEnumerator();
    }

    public class SeriesCollection : NamedCollection<Series>
    {
        private readonly Chart _chart;
        internal SeriesCollection(Chart chart) : base(s => s.Name) { _chart = chart; }

        /// <summary>Adds a series of the given name, placed in the first chart area and legend.</summary>
        public Series Add(string name)
        {
            Series s = new Series(name);
            Add(s);
            return s;
        }

        public override void Add(Series item)
        {
            if (string.IsNullOrEmpty(item.ChartArea) && _chart.ChartAreas.Count > 0) item.ChartArea = _chart.ChartAreas[0].Name;
            if (string.IsNullOrEmpty(item.Legend) && _chart.Legends.Count > 0) item.Legend = _chart.Legends[0].Name;
            item.chart = _chart;
            base.Add(item);
        }
    }

    public class Series
    {
        internal Chart chart;
        public Series() { Points = new DataPointCollection(this); }
        public Series(string name) : this() { Name = name; }

        public string Name { get; set; } = "";
        public string ChartArea { get; set; } = "";
        public string Legend { get; set; } = "";
        public SeriesChartType ChartType { get; set; } = SeriesChartType.Column;
        public Color Color { get; set; } = Color.Empty;
        public bool IsValueShownAsLabel { get; set; }
        public bool IsVisibleInLegend { get; set; } = true;
        /// <summary>Label of every point; #VALX and #VALY stand for the point's X and Y value.</summary>
        public string Label { get; set; } = "";
        public string XValueMember { get; set; } = "";
        public string YValueMembers { get; set; } = "";
        public DataPointCollection Points { get; }
    }

    public class DataPoint
    {
        public DataPoint() { }
        public DataPoint(double xValue, double yValue) { XValue = xValue; YValues = new[] { yValue }; }

        public double XValue { get; set; }
        public double[] YValues { get; set; } = { 0.0 };
        public string AxisLabel { get; set; } = "";
        public string Label { get; set; } = "";
        public Color Color { get; set; } = Color.Empty;
        public Color LabelForeColor { get; set; } = Color.Black;
        /// <summary>An empty point keeps its place but is not drawn.</summary>
        public bool IsEmpty { get; set; }
    }

    public class DataPointCollection : IEnumerable<DataPoint>
    {
        private readonly List<DataPoint> _points = new List<DataPoint>();
        private readonly Series _series;
        internal DataPointCollection(Series series) { _series = series; }

        public int Count => _points.Count;
        public DataPoint this[int index] => _points[index];
        public void Add(DataPoint point) { _points.Add(point); _series.chart?.Invalidate(); }
        public void Clear() { _points.Clear(); _series.chart?.Invalidate(); }

        /// <summary>Adds a point; a text X value becomes the axis label and the point's position its X value.</summary>
        public int AddXY(object xValue, params object[] yValue)
        {
            DataPoint p = new DataPoint { YValues = new double[Math.Max(1, yValue.Length)] };
            for (int i = 0; i < yValue.Length; i++) p.YValues[i] = ToDouble(yValue[i]);
            if (xValue is string || xValue == null || xValue is DBNull)
            {
                p.XValue = _points.Count + 1;
                p.AxisLabel = Convert.ToString(xValue);
            }
            else p.XValue = ToDouble(xValue);
            if (xValue is DateTime d) p.AxisLabel = d.ToShortDateString();
            Add(p);
            return _points.Count - 1;
        }

        /// <summary>Replaces the points with one per X value, taking the Y values at the same position.</summary>
        public void DataBindXY(IEnumerable xValue, params IEnumerable[] yValues)
        {
            _points.Clear();
            List<object> xs = new List<object>();
            foreach (object x in xValue) xs.Add(x);
            List<object>[] ys = new List<object>[yValues.Length];
            for (int i = 0; i < yValues.Length; i++) { ys[i] = new List<object>(); foreach (object y in yValues[i]) ys[i].Add(y); }
            for (int n = 0; n < xs.Count; n++)
            {
                object[] y = new object[ys.Length];
                for (int i = 0; i < ys.Length; i++) y[i] = n < ys[i].Count ? ys[i][n] : 0.0;
                AddXY(xs[n], y);
            }
        }

        internal static double ToDouble(object v) => v == null || v is DBNull ? 0.0 : Convert.ToDouble(v);

        public IEnumerator<DataPoint> GetEnumerator() => _points.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => _points.GetEnumerator();
    }

    public class ChartArea
    {
        public ChartArea() { }
        public ChartArea(string name) { Name = name; }

        public string Name { get; set; } = "";
        public Color BackColor { get; set; } = Color.Empty;
        public Color BackSecondaryColor { get; set; } = Color.Empty;
        public Color ShadowColor { get; set; } = Color.Empty;
        public Axis AxisX { get; } = new Axis();
        public Axis AxisY { get; } = new Axis();
        public ChartArea3DStyle Area3DStyle { get; } = new ChartArea3DStyle();
    }

    public class ChartArea3DStyle
    {
        public bool Enable3D { get; set; }
    }

    public class Axis
    {
        /// <summary>Labels every Interval-th value; 0 lets the chart choose.</summary>
        public double Interval { get; set; }
        public string Title { get; set; } = "";
        public int LabelAutoFitMinFontSize { get; set; } = 6;
        public Grid MajorGrid { get; } = new Grid();
        public LabelStyle LabelStyle { get; } = new LabelStyle();
    }

    public class Grid
    {
        public bool Enabled { get; set; } = true;
    }

    public class LabelStyle
    {
        public int Angle { get; set; }
    }

    public class Legend
    {
        public Legend() { }
        public Legend(string name) { Name = name; }
        public string Name { get; set; } = "";
    }

    public class Title
    {
        public Title() { }
        public Title(string text) { Text = text; }
        public string Name { get; set; } = "";
        public string Text { get; set; } = "";
        /// <summary>
        /// Font starts out null in this stub, while the library's Title starts with a default font
        /// already set.
        /// </summary>
        public Font Font { get; set; }
        public Color ForeColor { get; set; } = Color.Black;
    }
}

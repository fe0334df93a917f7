// Stand-in for the chart control of System.Windows.Forms.DataVisualization (Mono's throws
// NotImplementedException): it holds the chart areas, series, points, legends and titles that the
// program sets and draws each series as plain columns (or a line), with the first title on top.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

namespace System.Windows.Forms.DataVisualization.Charting
{
    public enum SeriesChartType { Point, Line, Bar, Column, Area, Pie, Doughnut, Spline, StackedColumn }
    public enum ChartColorPalette { None, Bright, Grayscale, Excel, Light, Pastel, EarthTones, SemiTransparent, Berry, Chocolate, Fire, SeaGreen, BrightPastel }

    public class NamedElementCollection<T> : Collection<T> where T : class
    {
        private readonly Func<T, string> name;
        internal NamedElementCollection(Func<T, string> name) { this.name = name; }
        /// <summary>
        /// A name that matches no element gives null in this stub, unlike the library's
        /// collections, which throw ArgumentException for an unknown name.
        /// </summary>
        public T this[string key] { get { return this.FirstOrDefault(e => name(e) == key); } }
    }

    public class Chart : Control, ISupportInitialize
    {
        public Chart()
        {
            ChartAreas = new NamedElementCollection<ChartArea>(a => a.Name);
            Series = new NamedElementCollection<Series>(s => s.Name);
            Legends = new NamedElementCollection<Legend>(l => l.Name);
            Titles = new NamedElementCollection<Title>(t => t.Name);
            BorderSkin = new BorderSkin();
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
        }
        public NamedElementCollection<ChartArea> ChartAreas { get; private set; }
        public NamedElementCollection<Series> Series { get; private set; }
        public NamedElementCollection<Legend> Legends { get; private set; }
        public NamedElementCollection<Title> Titles { get; private set; }
        /// <summary>
        /// The palette is only stored; OnPaint never reads it, whereas the library takes the
        /// colours of series that set none from it.
        /// </summary>
        public ChartColorPalette Palette { get; set; }
        public BorderSkin BorderSkin { get; private set; }
        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>The data a series may take its points from; the program's series name no members to bind, so DataBind adds no points.</summary>
        public object DataSource { get; set; }
        public void DataBind() { Invalidate(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            int top = 0;
            if (Titles.Count > 0 && !string.IsNullOrEmpty(Titles[0].Text))
            {
                g.DrawString(Titles[0].Text, Titles[0].Font ?? Font, Brushes.Black, 4, 2);
                top = 24;
            }
            var series = Series.Where(s => s.Points.Count > 0).ToList();
            if (series.Count == 0) return;
            double max = Math.Max(1, series.SelectMany(s => s.Points).Max(p => p.YValues.Length > 0 ? p.YValues[0] : 0));
            int count = series.Max(s => s.Points.Count), height = Height - top - 18;
            float slot = (float)Width / count, bar = slot / (series.Count + 1);
            for (int k = 0; k < series.Count; k++)
            {
                var s = series[k];
                // Every series without its own Color is painted SteelBlue, so such series look
                // alike here, while the library gives each one its own palette colour.
                using (var brush = new SolidBrush(s.Color.IsEmpty ? Color.SteelBlue : s.Color))
                using (var pen = new Pen(brush, 2))
                {
                    PointF? previous = null;
                    for (int i = 0; i < s.Points.Count; i++)
                    {
                        // Negative values are drawn with zero height, whereas the library draws
                        // them below the axis; heights are the first Y value over the largest one
                        // of all series (at least 1), so 50 against a maximum of 200 fills a
                        // quarter of the plot height.
                        float h = (float)(height * Math.Max(0, s.Points[i].YValues[0]) / max);
                        float x = i * slot + k * bar + bar / 2, y = top + height - h;
                        if (s.ChartType == SeriesChartType.Line || s.ChartType == SeriesChartType.Spline)
                        {
                            var p = new PointF(x + bar / 2, y);
                            if (previous.HasValue) g.DrawLine(pen, previous.Value, p);
                            previous = p;
                        }
                        else g.FillRectangle(brush, x, y, bar, h);
                        if (k == 0) g.DrawString(s.Points[i].AxisLabel, Font, Brushes.Black, i * slot, Height - 16);
                    }
                }
            }
        }
    }

    public class ChartArea
    {
        public ChartArea() { AxisX = new Axis(); AxisY = new Axis(); AxisX2 = new Axis(); }
        public ChartArea(string name) : this() { Name = name; }
        public string Name { get; set; }
        public Color BackColor { get; set; }
        public Color BackSecondaryColor { get; set; }
        public Color BorderColor { get; set; }
        public int BorderWidth { get; set; }
        public Axis AxisX { get; private set; }
        public Axis AxisY { get; private set; }
        public Axis AxisX2 { get; private set; }
    }

    public class Axis
    {
        public Axis() { ScaleBreakStyle = new AxisScaleBreakStyle(); MajorGrid = new Grid(); MinorGrid = new Grid(); }
        public bool IsLabelAutoFit { get; set; }
        public Color LineColor { get; set; }
        public Color TitleForeColor { get; set; }
        public Grid MajorGrid { get; private set; }
        public Grid MinorGrid { get; private set; }
        public AxisScaleBreakStyle ScaleBreakStyle { get; private set; }
    }

    public class AxisScaleBreakStyle
    {
        public bool Enabled { get; set; }
        public Color LineColor { get; set; }
    }

    public class Grid
    {
        public Color LineColor { get; set; }
    }

    public class BorderSkin
    {
        public Color BackColor { get; set; }
        public Color BorderColor { get; set; }
    }

    public class Legend
    {
        public Legend() { }
        public Legend(string name) { Name = name; }
        public string Name { get; set; }
    }

    public class Title
    {
        public Title() { Position = new ElementPosition(); }
        public Title(string text) : this() { Text = text; }
        public string Name { get; set; }
        public string Text { get; set; }
        public Font Font { get; set; }
        public ElementPosition Position { get; private set; }
    }

    public class ElementPosition
    {
        public bool Auto { get; set; }
        public float X { get; set; }
        public float Y { get; set; }
        public float Width { get; set; }
        public float Height { get; set; }
    }

    public class Series
    {
        public Series() { Points = new DataPointCollection(); ChartType = SeriesChartType.Column; }
        public Series(string name) : this() { Name = name; }
        public string Name { get; set; }
        public string ChartArea { get; set; }
        public string Legend { get; set; }
        public bool IsValueShownAsLabel { get; set; }
        public bool IsVisibleInLegend { get; set; }
        public Color LabelForeColor { get; set; }
        public Color Color { get; set; }
        public SeriesChartType ChartType { get; set; }
        public DataPointCollection Points { get; private set; }
    }

    public class DataPoint
    {
        public DataPoint() { YValues = new double[] { 0 }; }
        public double XValue { get; set; }
        public string AxisLabel { get; set; }
        public double[] YValues { get; set; }
    }

    public class DataPointCollection : Collection<DataPoint>
    {
        /// <summary>Adds a point; a text X is its axis label, a number its X value. Returns its index.</summary>
        public int AddXY(object xValue, params object[] yValue)
        {
            var p = new DataPoint { YValues = yValue.Select(Convert.ToDouble).ToArray() };
            if (xValue is string) { p.AxisLabel = (string)xValue; p.XValue = Count + 1; }
            else p.XValue = Convert.ToDouble(xValue);
            Add(p);
            return Count - 1;
        }
    }
}

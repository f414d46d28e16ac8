// Stand-in for ComponentOne C1.Win.C1Chart: a chart control that draws its first chart group's
// series, as a pie (one slice a series, from its first point's Y) or as lines with symbols over
// X/Y axes (X value labels, Y annotations as currency when asked). PropBag is kept, not read.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;

namespace C1.Win.C1Chart
{
    public enum Chart2DTypeEnum { Pie = 2 }
    public enum FormatEnum { NumericCurrency = 3 }
    public enum SymbolShapeEnum { Box = 1 }

    public class C1Chart : Control, ISupportInitialize
    {
        public C1Chart()
        {
            ChartGroups = new ChartGroupsCollection(this);
            ChartArea = new Area();
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint, true);
        }

        public Area ChartArea { get; }
        public ChartGroupsCollection ChartGroups { get; }
        public string PropBag { get; set; }
        public bool UseAntiAliasedGraphics { get; set; }
        public bool UseAntiAliasedText { get; set; }
        public bool UseDoubleBuffer { get => DoubleBuffered; set => DoubleBuffered = value; }

        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() => Invalidate();

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            g.SmoothingMode = UseAntiAliasedGraphics ? SmoothingMode.AntiAlias : SmoothingMode.Default;
            g.TextRenderingHint = UseAntiAliasedText ? System.Drawing.Text.TextRenderingHint.AntiAlias : System.Drawing.Text.TextRenderingHint.SystemDefault;
            // Only ChartGroups[0] is drawn in this stub, so series added to ChartGroups[1] never
            // appear, whereas ComponentOne charts also plot the second chart group.
            var group = ChartGroups[0];
            var series = group.ChartData.SeriesList.Items;
            var area = Rectangle.Inflate(ClientRectangle, -8, -8);
            if (area.Width < 20 || area.Height < 20) return;
            if (group.ChartType == Chart2DTypeEnum.Pie) DrawPie(g, group, series, area);
            else DrawLines(g, series, area);
        }

        void DrawPie(Graphics g, ChartGroup group, List<ChartDataSeries> series, Rectangle area)
        {
            var values = series.Select(s => s.PointData.Points.Count > 0 ? Math.Max(0, s.PointData.Points[0].Y) : 0).ToList();
            float total = values.Sum(), legend = series.Any(s => !string.IsNullOrEmpty(s.Label)) ? Math.Min(area.Width / 3, 120) : 0;
            int size = (int)Math.Min(area.Width - legend, area.Height);
            var pie = new Rectangle(area.X, area.Y + (area.Height - size) / 2, size, size);
            float angle = -90;
            using (var text = new SolidBrush(ForeColor))
                for (int i = 0; i < series.Count; i++)
                {
                    float sweep = total > 0 ? 360 * values[i] / total : 0;
                    using (var b = new SolidBrush(series[i].LineStyle.Color))
                    {
                        if (sweep > 0) g.FillPie(b, pie, angle, sweep);
                        if (sweep > 0 && group.ShowOutline) g.DrawPie(Pens.Black, pie, angle, sweep);
                        float y = area.Y + i * (Font.Height + 4);
                        if (legend > 0)
                        {
                            g.FillRectangle(b, pie.Right + 8, y + 2, 10, 10);
                            g.DrawString(series[i].Label, Font, text, pie.Right + 22, y);
                        }
                    }
                    angle += sweep;
                }
        }

        void DrawLines(Graphics g, List<ChartDataSeries> series, Rectangle area)
        {
            var points = series.SelectMany(s => s.PointData.Points).ToList();
            var x = ChartArea.AxisX;
            var y = ChartArea.AxisY;
            float xMin = x.AutoMin ? (points.Count > 0 ? points.Min(p => p.X) : 0) : (float)x.Min;
            float xMax = x.AutoMax ? (points.Count > 0 ? points.Max(p => p.X) : 1) : (float)x.Max;
            float yMin = y.AutoMin ? Math.Min(0, points.Count > 0 ? points.Min(p => p.Y) : 0) : (float)y.Min;
            float yMax = y.AutoMax ? (points.Count > 0 ? points.Max(p => p.Y) : 1) : (float)y.Max;
            if (xMax <= xMin) xMax = xMin + 1;
            if (yMax <= yMin) yMax = yMin + 1;
            string Anno(double v) => y.AnnoFormat == FormatEnum.NumericCurrency ? v.ToString("C0") : v.ToString("G4");
            int left = (int)g.MeasureString(Anno(yMax), Font).Width + 6;
            var plot = new Rectangle(area.X + left, area.Y, area.Width - left, area.Height - Font.Height - 6);
            PointF Map(PointF p) => new PointF(plot.X + (p.X - xMin) / (xMax - xMin) * plot.Width, plot.Bottom - (p.Y - yMin) / (yMax - yMin) * plot.Height);
            using (var text = new SolidBrush(ForeColor))
            using (var grid = new Pen(Color.FromArgb(60, ForeColor)))
            {
                for (int i = 0; i <= 4; i++)
                {
                    float v = yMin + (yMax - yMin) * i / 4, py = Map(new PointF(xMin, v)).Y;
                    g.DrawLine(grid, plot.Left, py, plot.Right, py);
                    if (y.Visible) g.DrawString(Anno(v), Font, text, area.X, py - Font.Height / 2);
                }
                g.DrawRectangle(Pens.Gray, plot);
                if (x.Visible)
                    foreach (var label in x.ValueLabels.Items)
                    {
                        var px = Map(new PointF((float)label.NumericValue, yMin)).X;
                        var w = g.MeasureString(label.Text, Font).Width;
                        g.DrawString(label.Text, Font, text, px - w / 2, plot.Bottom + 3);
                    }
            }
            foreach (var s in series)
            {
                var mapped = s.PointData.Points.Select(Map).ToArray();
                var color = s.SymbolStyle.Color.IsEmpty ? s.LineStyle.Color : s.SymbolStyle.Color;
                using (var pen = new Pen(s.LineStyle.Color.IsEmpty ? s.FillStyle.Color1 : s.LineStyle.Color, 2))
                    if (mapped.Length > 1) g.DrawLines(pen, mapped);
                using (var b = new SolidBrush(color))
                    foreach (var p in mapped) g.FillRectangle(b, p.X - 3, p.Y - 3, 6, 6);
            }
        }
    }

    public class Area
    {
        internal Area()
        {
            AxisX = new Axis();
            AxisY = new Axis();
            Axes = new AxesCollection(AxisX, AxisY);
        }

        public AxesCollection Axes { get; }
        public Axis AxisX { get; }
        public Axis AxisY { get; }
        public PlotArea PlotArea { get; } = new PlotArea();
    }

    public class AxesCollection
    {
        readonly Axis[] axes;
        internal AxesCollection(params Axis[] axes) { this.axes = axes; }
        public Axis this[int index] => axes[index];
    }

    public class Axis
    {
        public FormatEnum AnnoFormat { get; set; }
        public bool AutoMax { get; set; } = true;
        public bool AutoMin { get; set; } = true;
        public double Max { get; set; }
        public double Min { get; set; }
        public bool Visible { get; set; } = true;
        public ValueLabelsCollection ValueLabels { get; } = new ValueLabelsCollection();
    }

    public class PlotArea
    {
        public View3D View3D { get; } = new View3D();
    }

    public class View3D
    {
        public int Elevation { get; set; }
    }

    public class ValueLabel
    {
        public double NumericValue { get; set; }
        public string Text { get; set; }
    }

    public class ValueLabelsCollection
    {
        internal readonly List<ValueLabel> Items = new List<ValueLabel>();
        public ValueLabel AddNewLabel() { var l = new ValueLabel(); Items.Add(l); return l; }
        public void Clear() => Items.Clear();
    }

    public class ChartGroupsCollection
    {
        readonly ChartGroup[] groups;
        internal ChartGroupsCollection(C1Chart chart) { groups = new[] { new ChartGroup(chart), new ChartGroup(chart) }; }
        public ChartGroup this[int index] => groups[index];
    }

    public class ChartGroup
    {
        readonly C1Chart chart;
        Chart2DTypeEnum type;
        internal ChartGroup(C1Chart chart) { this.chart = chart; ChartData = new ChartData(chart); }
        public ChartData ChartData { get; }
        public Chart2DTypeEnum ChartType { get => type; set { type = value; chart.Invalidate(); } }
        public Pie Pie { get; } = new Pie();
        public bool ShowOutline { get; set; } = true;
        /// <summary>
        /// The drawing code in this stub never looks at Use3D, so pies always come out flat,
        /// whereas ComponentOne draws a 3D pie when it is set.
        /// </summary>
        public bool Use3D { get; set; }
    }

    public class Pie
    {
        public int OtherOffset { get; set; }
    }

    public class ChartData
    {
        internal ChartData(C1Chart chart) { SeriesList = new ChartDataSeriesCollection(chart); }
        public ChartDataSeriesCollection SeriesList { get; }
    }

    public class ChartDataSeriesCollection
    {
        readonly C1Chart chart;
        internal readonly List<ChartDataSeries> Items = new List<ChartDataSeries>();
        internal ChartDataSeriesCollection(C1Chart chart) { this.chart = chart; }

        public ChartDataSeries AddNewSeries()
        {
            var s = new ChartDataSeries(chart);
            Items.Add(s);
            chart.Invalidate();
            return s;
        }

        public void Clear() { Items.Clear(); chart.Invalidate(); }
    }

    public class ChartDataSeries
    {
        internal ChartDataSeries(C1Chart chart) { PointData = new ChartDataArray(chart); }
        public string Label { get; set; }
        public ChartDataArray PointData { get; }
        public ChartLineStyle LineStyle { get; } = new ChartLineStyle();
        public ChartFillStyle FillStyle { get; } = new ChartFillStyle();
        public ChartSymbolStyle SymbolStyle { get; } = new ChartSymbolStyle();
    }

    /// <summary>The series' points.</summary>
    public class ChartDataArray
    {
        readonly C1Chart chart;
        internal readonly List<PointF> Points = new List<PointF>();
        internal ChartDataArray(C1Chart chart) { this.chart = chart; }

        public int Length
        {
            get => Points.Count;
            set
            {
                if (Points.Count > value) Points.RemoveRange(value, Points.Count - value);
                while (Points.Count < value) Points.Add(PointF.Empty);
            }
        }

        public object this[int index]
        {
            get => Points[index];
            set { Points[index] = (PointF)value; chart.Invalidate(); }
        }

        public void Add(PointF point) { Points.Add(point); chart.Invalidate(); }
    }

    public class ChartLineStyle
    {
        public Color Color { get; set; }
    }

    public class ChartFillStyle
    {
        public Color Color1 { get; set; }
    }

    public class ChartSymbolStyle
    {
        public Color Color { get; set; }
        /// <summary>
        /// The drawing code never reads Shape and draws every symbol as a 6-pixel square, whereas
        /// ComponentOne draws the symbol shape that is chosen.
        /// </summary>
        public SymbolShapeEnum Shape { get; set; } = SymbolShapeEnum.Box;
    }
}

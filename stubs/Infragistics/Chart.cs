// Stand-in for Infragistics UltraWinChart (Infragistics.Win.UltraWinChart, Infragistics.UltraChart.*):
// the scatter chart of the 007 cross-plot, drawn plainly with GDI+ (titles, axes with their ranges,
// grid lines, labels, series grouped from the bound table, legend). SaveTo and PrintChart output the
// same drawing.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.Globalization;
using System.IO;
using System.Windows.Forms;
using Infragistics.UltraChart.Data.Series;
using Infragistics.UltraChart.Resources.Appearance;
using Infragistics.UltraChart.Shared.Events;
using Infragistics.UltraChart.Shared.Styles;

namespace Infragistics.UltraChart.Shared.Styles
{
    public enum ChartType { ColumnChart, BarChart, AreaChart, LineChart, PieChart, ScatterChart, Composite }
    public enum AxisTickStyle { Percentage, DataInterval, Smart }
    public enum AxisRangeType { Automatic, Custom }
    public enum LineDrawStyle { Solid, Dash, Dot, DashDot, DashDotDot }
    public enum AxisLabelLayoutBehaviors { None, Auto, UseCollection }
    public enum TextOrientation { Horizontal, VerticalLeftFacing, VerticalRightFacing, Custom }
    public enum PaintElementType { None, SolidFill, Gradient, Hatch, Texture, Image, CustomBrush }
    public enum SymbolIconSize { Auto, Small, Medium, Large }
    public enum ColorScaling { None, Increasing, Decreasing, Oscillating, Random, SeriesLinear }
    public enum ColorModels { LinearRange, CustomLinear, CustomRandom, PureRandom, CustomSkin, Office2007Style }
}

namespace Infragistics.UltraChart.Data.Series
{
    public interface ISeries { string Key { get; set; } string Label { get; set; } }
}

namespace Infragistics.UltraChart.Shared.Events
{
    public class FillSceneGraphEventArgs : EventArgs
    {
        public FillSceneGraphEventArgs(Graphics graphics) { Graphics = graphics; }
        public Graphics Graphics { get; }
    }
    public delegate void FillSceneGraphEventHandler(object sender, FillSceneGraphEventArgs e);
}

namespace Infragistics.UltraChart.Resources.Appearance
{
    public class PaintElement
    {
        public PaintElementType ElementType { get; set; } = PaintElementType.SolidFill;
        public Color Fill { get; set; } = Color.Empty;
        public Color Stroke { get; set; } = Color.Empty;
        public int StrokeWidth { get; set; } = 1;
    }
    public class GradientEffect { }
    public class EffectsCollection { internal readonly List<object> List = new List<object>(); public void Add(object effect) => List.Add(effect); }
    public class EffectsAppearance { public EffectsCollection Effects { get; } = new EffectsCollection(); }

    public class XYDataPoint
    {
        public XYDataPoint() { }
        public double ValueX { get; set; }
        public double ValueY { get; set; }
        public string Label { get; set; }
        public PaintElement PE { get; set; }
    }
    public class XYDataPointCollection : IEnumerable
    {
        internal readonly List<XYDataPoint> List = new List<XYDataPoint>();
        public int Count => List.Count;
        public void Add(XYDataPoint point) => List.Add(point);
        public IEnumerator GetEnumerator() => List.GetEnumerator();
    }
    public class XYData { public string ValueXColumn { get; set; } public string ValueYColumn { get; set; } }
    public class XYSeries : ISeries
    {
        public string Key { get; set; }
        public string Label { get; set; }
        public XYData Data { get; } = new XYData();
        public XYDataPointCollection Points { get; } = new XYDataPointCollection();
    }
    public class SeriesCollection : IEnumerable
    {
        internal readonly List<ISeries> List = new List<ISeries>();
        public int Count => List.Count;
        public void Add(ISeries s) => List.Add(s);
        public void AddRange(ISeries[] s) => List.AddRange(s);
        public IEnumerator GetEnumerator() => List.GetEnumerator();
    }
    public class CompositeChartAppearance { public SeriesCollection Series { get; } = new SeriesCollection(); }

    public class ScatterChartAppearance
    {
        public int ColumnX { get; set; } = 0;
        public int ColumnY { get; set; } = 1;
        public int GroupByColumn { get; set; } = -1;
        public bool UseGroupByColumn { get; set; }
        public bool ConnectWithLines { get; set; }
        public SymbolIconSize IconSize { get; set; }
    }

    public class LabelLayoutAppearance { public AxisLabelLayoutBehaviors Behavior { get; set; } }
    public class AxisSeriesLabelAppearance
    {
        public Font Font { get; set; }
        public Color FontColor { get; set; } = Color.Black;
        public string FormatString { get; set; }
        public StringAlignment HorizontalAlign { get; set; }
        public StringAlignment VerticalAlign { get; set; }
        public TextOrientation Orientation { get; set; }
        public LabelLayoutAppearance Layout { get; } = new LabelLayoutAppearance();
        public bool Visible { get; set; } = true;
    }
    public class AxisLabelAppearance : AxisSeriesLabelAppearance
    {
        /// <summary>Label text, e.g. "&lt;DATA_VALUE:00.##&gt;": the value in the given format.</summary>
        public string ItemFormatString { get; set; } = "<DATA_VALUE:00.##>";
        public AxisSeriesLabelAppearance SeriesLabels { get; } = new AxisSeriesLabelAppearance();
        internal string Format(double v)
        {
            string f = ItemFormatString ?? "";
            int a = f.IndexOf("<DATA_VALUE", StringComparison.OrdinalIgnoreCase);
            if (a < 0) return v.ToString(CultureInfo.CurrentCulture);
            int b = f.IndexOf('>', a);
            // Only the first <DATA_VALUE...> token is replaced, using the text after its colon as
            // a .NET numeric format. Infragistics also fills tokens such as <ITEM_LABEL> and
            // <SERIES_LABEL>, which this stub leaves as literal text.
            string spec = f.Substring(a + 11, b - a - 11).TrimStart(':');
            return f.Substring(0, a) + v.ToString(spec.Length > 0 ? spec : "G", CultureInfo.CurrentCulture) + f.Substring(b + 1);
        }
    }
    public class GridlinesAppearance
    {
        public byte AlphaLevel { get; set; } = 255;
        public Color Color { get; set; } = Color.Gainsboro;
        public LineDrawStyle DrawStyle { get; set; }
        public bool Visible { get; set; } = true;
        public int Thickness { get; set; } = 1;
    }
    public class AxisMargin { public double Value { get; set; } }
    public class AxisMargins { public AxisMargin Near { get; } = new AxisMargin(); public AxisMargin Far { get; } = new AxisMargin(); }
    public class StripLineAppearance { public int Interval { get; set; } public bool Visible { get; set; } }
    public class AxisItem
    {
        public int Extent { get; set; } = 30;
        public AxisLabelAppearance Labels { get; } = new AxisLabelAppearance();
        public int LineThickness { get; set; } = 1;
        public Color LineColor { get; set; } = Color.Black;
        public GridlinesAppearance MajorGridLines { get; } = new GridlinesAppearance();
        public GridlinesAppearance MinorGridLines { get; } = new GridlinesAppearance { Visible = false };
        public AxisMargins Margin { get; } = new AxisMargins();
        public double RangeMax { get; set; }
        public double RangeMin { get; set; }
        public AxisRangeType RangeType { get; set; }
        public StripLineAppearance StripLines { get; } = new StripLineAppearance();
        public double TickmarkInterval { get; set; }
        public AxisTickStyle TickmarkStyle { get; set; } = AxisTickStyle.Smart;
        public bool Visible { get; set; } = true;
    }
    public class AxisAppearances
    {
        public Color BackColor { get; set; } = Color.Empty;
        public PaintElement PE { get; set; } = new PaintElement();
        public AxisItem X { get; } = new AxisItem();
        public AxisItem Y { get; } = new AxisItem();
        public AxisItem Z { get; } = new AxisItem();
        public AxisItem X2 { get; } = new AxisItem { Visible = false };
        public AxisItem Y2 { get; } = new AxisItem { Visible = false };
        public AxisItem Z2 { get; } = new AxisItem { Visible = false };
    }
    public class ChartTitle
    {
        public string Text { get; set; } = "";
        public Font Font { get; set; }
        public Color FontColor { get; set; } = Color.Black;
        public StringAlignment HorizontalAlign { get; set; } = StringAlignment.Near;
        public StringAlignment VerticalAlign { get; set; } = StringAlignment.Center;
        public bool Visible { get; set; } = true;
        public int Extent { get; set; } = 26;
    }
    public class LegendAppearance
    {
        public int BorderThickness { get; set; } = 1;
        public Font Font { get; set; }
        public int SpanPercentage { get; set; } = 25;
        public bool Visible { get; set; }
    }
    public class ColorAppearance
    {
        public byte AlphaLevel { get; set; } = 255;
        public Color ColorBegin { get; set; } = Color.SteelBlue;
        public Color ColorEnd { get; set; } = Color.DarkRed;
        public ColorModels ModelStyle { get; set; }
        public ColorScaling Scaling { get; set; }
    }
    public class DataAppearance { public bool UseMinMax { get; set; } public bool ZeroAligned { get; set; } }
    public class TooltipsAppearance { public Color HighlightFillColor { get; set; } public Color HighlightOutlineColor { get; set; } }
}

namespace Infragistics.Win.UltraWinChart
{
    public class UltraChart : Control, ISupportInitialize
    {
        private object dataSource; private DataTable watched;
        public event FillSceneGraphEventHandler FillSceneGraph;

        public UltraChart()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            BackColor = Color.White;
        }

        /// <summary>
        /// Whatever the ChartType, this stub draws the rows as scatter points, joined by lines when
        /// ConnectWithLines is set. Infragistics draws columns, bars, areas, lines or pies
        /// according to the type. Here ChartType only decides whether Data.ZeroAligned pulls zero
        /// into the axis ranges.
        /// </summary>
        public ChartType ChartType { get; set; } = ChartType.ColumnChart;
        public AxisAppearances Axis { get; } = new AxisAppearances();
        public ColorAppearance ColorModel { get; } = new ColorAppearance();
        public CompositeChartAppearance CompositeChart { get; } = new CompositeChartAppearance();
        public DataAppearance Data { get; } = new DataAppearance();
        /// <summary>
        /// Effects, Tooltips, and ColorModel's ModelStyle and Scaling are only stored here. This
        /// stub applies no gradient, tooltip highlight or color model, unlike Infragistics.
        /// </summary>
        public EffectsAppearance Effects { get; } = new EffectsAppearance();
        public LegendAppearance Legend { get; } = new LegendAppearance();
        public ScatterChartAppearance ScatterChart { get; set; } = new ScatterChartAppearance();
        public ChartTitle TitleTop { get; } = new ChartTitle();
        public ChartTitle TitleLeft { get; } = new ChartTitle { Visible = false };
        public ChartTitle TitleBottom { get; } = new ChartTitle();
        public ChartTitle TitleRight { get; } = new ChartTitle { Visible = false };
        public TooltipsAppearance Tooltips { get; } = new TooltipsAppearance();

        /// <summary>The table whose rows are drawn; the chart redraws when its rows change.</summary>
        public object DataSource
        {
            get => dataSource;
            set
            {
                if (watched != null) { watched.RowChanged -= OnData; watched.RowDeleted -= OnData; }
                dataSource = value;
                // Only a DataTable, or the table behind a DataView, is read. Other data sources
                // that Infragistics accepts, such as arrays or lists, draw nothing here. A
                // DataView's sort and row filter are not applied, because rows are taken from its
                // table.
                watched = value as DataTable ?? (value as DataView)?.Table;
                if (watched != null) { watched.RowChanged += OnData; watched.RowDeleted += OnData; }
                Invalidate();
            }
        }
        private void OnData(object s, DataRowChangeEventArgs e) => Invalidate();

        public void BeginInit() { }
        public void EndInit() { Invalidate(); }

        protected override void OnPaint(PaintEventArgs e) { base.OnPaint(e); Render(e.Graphics, ClientRectangle); }

        /// <summary>Writes the chart as drawn, in the given image format.</summary>
        public void SaveTo(Stream stream, ImageFormat format) { using (var b = ToBitmap()) b.Save(stream, format); }
        public void SaveTo(string fileName, ImageFormat format) { using (var b = ToBitmap()) b.Save(fileName, format); }

        /// <summary>Prints the chart on the default printer, scaled to the page's margins.</summary>
        public void PrintChart()
        {
            using (var doc = new PrintDocument())
            using (var bmp = ToBitmap())
            {
                doc.DocumentName = string.IsNullOrEmpty(TitleTop.Text) ? Name : TitleTop.Text;
                doc.PrintPage += (s, e) =>
                {
                    var m = e.MarginBounds;
                    double k = Math.Min((double)m.Width / bmp.Width, (double)m.Height / bmp.Height);
                    e.Graphics.DrawImage(bmp, m.X, m.Y, (int)(bmp.Width * k), (int)(bmp.Height * k));
                };
                doc.Print();
            }
        }

        private Bitmap ToBitmap()
        {
            var size = Width > 0 && Height > 0 ? Size : new Size(585, 310);
            // 24-bit and drawn without anti-aliasing, so the saved PNG stays small: the job file keeps it as base64 in one
            // record string of at most 32,767 characters.
            var b = new Bitmap(size.Width, size.Height, PixelFormat.Format24bppRgb);
            using (var g = Graphics.FromImage(b)) Render(g, new Rectangle(Point.Empty, size));
            return b;
        }

        private sealed class Series { public string Label; public readonly List<PointF> Points = new List<PointF>(); }

        /// <summary>The series to draw: the bound table's rows grouped by the group column, else the composite series.</summary>
        private List<Series> CollectSeries()
        {
            var result = new List<Series>();
            var table = watched;
            if (table != null)
            {
                var sc = ScatterChart;
                var byName = new Dictionary<string, Series>();
                foreach (DataRow r in table.Rows)
                {
                    if (r.RowState == DataRowState.Deleted || sc.ColumnX >= table.Columns.Count || sc.ColumnY >= table.Columns.Count) continue;
                    string name = sc.UseGroupByColumn && sc.GroupByColumn >= 0 && sc.GroupByColumn < table.Columns.Count ? Convert.ToString(r[sc.GroupByColumn]) : table.TableName;
                    if (!byName.TryGetValue(name, out var s)) { byName[name] = s = new Series { Label = name }; result.Add(s); }
                    if (r[sc.ColumnX] is DBNull || r[sc.ColumnY] is DBNull) continue;
                    s.Points.Add(new PointF(Convert.ToSingle(r[sc.ColumnX]), Convert.ToSingle(r[sc.ColumnY])));
                }
                return result;
            }
            // Composite series are drawn only when DataSource is not a table or view, and they are
            // drawn as plain XY scatter series. Infragistics needs chart areas and layers to draw
            // a composite chart, and this stub has neither.
            foreach (var s in CompositeChart.Series.List)
                if (s is XYSeries xy)
                {
                    var ser = new Series { Label = xy.Label ?? xy.Key };
                    foreach (XYDataPoint p in xy.Points) ser.Points.Add(new PointF((float)p.ValueX, (float)p.ValueY));
                    result.Add(ser);
                }
            return result;
        }

        private static void Range(AxisItem axis, IEnumerable<float> values, bool zero, out double min, out double max)
        {
            if (axis.RangeType == AxisRangeType.Custom && axis.RangeMax > axis.RangeMin) { min = axis.RangeMin; max = axis.RangeMax; return; }
            min = double.MaxValue; max = double.MinValue;
            foreach (var v in values) { min = Math.Min(min, v); max = Math.Max(max, v); }
            if (min > max) { min = 0; max = 1; }
            if (zero) { min = Math.Min(min, 0); max = Math.Max(max, 0); }
            if (max == min) max = min + 1;
        }

        private static double Step(AxisItem axis, double min, double max)
        {
            double span = max - min;
            if (axis.TickmarkStyle == AxisTickStyle.Percentage && axis.TickmarkInterval > 0) return span * axis.TickmarkInterval / 100.0;
            if (axis.TickmarkStyle == AxisTickStyle.DataInterval && axis.TickmarkInterval > 0) return axis.TickmarkInterval;
            double raw = span / 8, mag = Math.Pow(10, Math.Floor(Math.Log10(raw))), n = raw / mag;
            return (n < 1.5 ? 1 : n < 3 ? 2 : n < 7 ? 5 : 10) * mag;
        }

        private Color SeriesColor(int i, int count)
        {
            var a = ColorModel.ColorBegin; var b = ColorModel.ColorEnd;
            double t = count <= 1 ? 0 : (double)i / (count - 1);
            // Series colors always run linearly from ColorBegin to ColorEnd, with alpha raised to
            // at least 150. For example, with three series t is 0, 0.5 and 1, giving begin,
            // midpoint and end. This happens whatever ModelStyle is set to.
            return Color.FromArgb(Math.Max((int)ColorModel.AlphaLevel, 150), (int)(a.R + (b.R - a.R) * t), (int)(a.G + (b.G - a.G) * t), (int)(a.B + (b.B - a.B) * t));
        }

        private static Pen GridPen(GridlinesAppearance g)
        {
            var p = new Pen(Color.FromArgb(g.AlphaLevel, g.Color), Math.Max(1, g.Thickness));
            p.DashStyle = g.DrawStyle == LineDrawStyle.Dot ? DashStyle.Dot : g.DrawStyle == LineDrawStyle.Dash ? DashStyle.Dash
                : g.DrawStyle == LineDrawStyle.DashDot ? DashStyle.DashDot : g.DrawStyle == LineDrawStyle.DashDotDot ? DashStyle.DashDotDot : DashStyle.Solid;
            return p;
        }

        private void Render(Graphics g, Rectangle bounds)
        {
            g.SmoothingMode = SmoothingMode.None;
            using (var bg = new SolidBrush(BackColor)) g.FillRectangle(bg, bounds);
            var series = CollectSeries();
            var area = Rectangle.Inflate(bounds, -4, -4);
            var center = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center };

            if (TitleTop.Visible && !string.IsNullOrEmpty(TitleTop.Text))
            {
                var f = TitleTop.Font ?? Font;
                var r = new Rectangle(area.X, area.Y, area.Width, f.Height + 6);
                using (var br = new SolidBrush(TitleTop.FontColor)) g.DrawString(TitleTop.Text, f, br, r, new StringFormat { Alignment = TitleTop.HorizontalAlign, LineAlignment = StringAlignment.Center });
                area.Y += r.Height; area.Height -= r.Height;
            }
            if (Legend.Visible && series.Count > 0)
            {
                int w = area.Width * Math.Max(5, Legend.SpanPercentage) / 100;
                var lr = new Rectangle(area.Right - w, area.Y, w, area.Height);
                var f = Legend.Font ?? Font;
                int y = lr.Y + 4;
                for (int i = 0; i < series.Count; i++)
                {
                    using (var br = new SolidBrush(SeriesColor(i, series.Count))) g.FillRectangle(br, lr.X + 4, y + 3, 12, 10);
                    g.DrawString(series[i].Label, f, Brushes.Black, new RectangleF(lr.X + 20, y, lr.Width - 22, f.Height * 2 + 2));
                    y += (int)g.MeasureString(series[i].Label, f, lr.Width - 22).Height + 4;
                }
                if (Legend.BorderThickness > 0) g.DrawRectangle(Pens.Gray, lr.X, lr.Y, lr.Width - 1, y - lr.Y);
                area.Width -= w + 4;
            }
            if (TitleBottom.Visible && !string.IsNullOrEmpty(TitleBottom.Text))
            {
                var f = TitleBottom.Font ?? Font;
                var r = new Rectangle(area.X, area.Bottom - f.Height - 4, area.Width, f.Height + 4);
                // The bottom title is always centred and black, ignoring HorizontalAlign and
                // FontColor. TitleRight is never drawn even when made visible. Infragistics
                // honours all of these.
                g.DrawString(TitleBottom.Text, f, Brushes.Black, r, center);
                area.Height -= r.Height;
            }
            if (TitleLeft.Visible && !string.IsNullOrEmpty(TitleLeft.Text))
            {
                var f = TitleLeft.Font ?? Font;
                var state = g.Save();
                g.TranslateTransform(area.X + f.Height / 2f + 2, area.Y + area.Height / 2f);
                g.RotateTransform(-90);
                g.DrawString(TitleLeft.Text, f, Brushes.Black, new RectangleF(-area.Height / 2f, -f.Height / 2f, area.Height, f.Height + 2), center);
                g.Restore(state);
                area.X += f.Height + 4; area.Width -= f.Height + 4;
            }
            var plot = Rectangle.FromLTRB(area.X + (Axis.Y.Visible ? Axis.Y.Extent : 4), area.Y + 4, area.Right - 8, area.Bottom - (Axis.X.Visible ? Axis.X.Extent : 4));
            if (plot.Width < 10 || plot.Height < 10) return;
            var fill = !Axis.BackColor.IsEmpty ? Axis.BackColor : Axis.PE?.Fill ?? Color.Empty;
            if (!fill.IsEmpty) using (var br = new SolidBrush(fill)) g.FillRectangle(br, plot);

            var xs = new List<float>(); var ys = new List<float>();
            foreach (var s in series) foreach (var p in s.Points) { xs.Add(p.X); ys.Add(p.Y); }
            Range(Axis.X, xs, Data.ZeroAligned && ChartType != ChartType.ScatterChart, out double x0, out double x1);
            Range(Axis.Y, ys, Data.ZeroAligned && ChartType != ChartType.ScatterChart, out double y0, out double y1);
            float PX(double v) => (float)(plot.X + (v - x0) / (x1 - x0) * plot.Width);
            float PY(double v) => (float)(plot.Bottom - (v - y0) / (y1 - y0) * plot.Height);

            DrawAxis(g, Axis.X, x0, x1, true, plot, PX, PY);
            DrawAxis(g, Axis.Y, y0, y1, false, plot, PX, PY);

            // Handlers get the Graphics being drawn on and draw directly, after the axes and
            // before the points. Infragistics instead hands FillSceneGraph handlers a scene graph
            // of primitives to add to or change.
            FillSceneGraph?.Invoke(this, new FillSceneGraphEventArgs(g));
            var clip = g.Clip; g.SetClip(plot);
            int icon = ScatterChart.IconSize == SymbolIconSize.Large ? 10 : ScatterChart.IconSize == SymbolIconSize.Medium ? 8 : 6;
            for (int i = 0; i < series.Count; i++)
            {
                var color = SeriesColor(i, series.Count);
                var pts = series[i].Points.ConvertAll(p => new PointF(PX(p.X), PY(p.Y)));
                using (var pen = new Pen(color, 2))
                    if (ScatterChart.ConnectWithLines && pts.Count > 1) g.DrawLines(pen, pts.ToArray());
                using (var br = new SolidBrush(color))
                    foreach (var p in pts) g.FillEllipse(br, p.X - icon / 2f, p.Y - icon / 2f, icon, icon);
            }
            g.Clip = clip;
        }

        private void DrawAxis(Graphics g, AxisItem axis, double min, double max, bool horizontal, Rectangle plot, Func<double, float> px, Func<double, float> py)
        {
            if (!axis.Visible) return;
            double step = Step(axis, min, max);
            var font = axis.Labels.Font ?? Font;
            // MinorGridLines, StripLines, Margin, and the labels' Orientation and Layout are not
            // drawn or applied here, unlike Infragistics. Only major grid lines, the axis line and
            // horizontal labels appear.
            using (var grid = GridPen(axis.MajorGridLines))
            using (var br = new SolidBrush(axis.Labels.FontColor))
            using (var line = new Pen(axis.LineColor, Math.Max(1, axis.LineThickness)))
            {
                int n = (int)Math.Min(200, Math.Floor((max - min) / step + 1e-9));
                // Labels that would overlap are thinned out (every k-th tick keeps its label).
                float room = n == 0 ? 1 : Math.Abs(horizontal ? px(min + step) - px(min) : py(min) - py(min + step));
                float need = font.Height + 4;
                if (horizontal) for (int i = 0; i <= n; i++) need = Math.Max(need, g.MeasureString(axis.Labels.Format(min + i * step), font).Width + 6);
                int every = Math.Max(1, (int)Math.Ceiling(need / Math.Max(1f, room)));
                for (int i = 0; i <= n; i++)
                {
                    double v = min + i * step;
                    string text = i % every == 0 ? axis.Labels.Format(v) : "";
                    var sz = g.MeasureString(text, font);
                    if (horizontal)
                    {
                        float x = px(v);
                        if (axis.MajorGridLines.Visible) g.DrawLine(grid, x, plot.Top, x, plot.Bottom);
                        if (axis.Labels.Visible) g.DrawString(text, font, br, x - sz.Width / 2, plot.Bottom + 3);
                    }
                    else
                    {
                        float y = py(v);
                        if (axis.MajorGridLines.Visible) g.DrawLine(grid, plot.Left, y, plot.Right, y);
                        if (axis.Labels.Visible) g.DrawString(text, font, br, plot.Left - sz.Width - 3, y - sz.Height / 2);
                    }
                }
                if (horizontal) g.DrawLine(line, plot.Left, plot.Bottom, plot.Right, plot.Bottom);
                else g.DrawLine(line, plot.Left, plot.Top, plot.Left, plot.Bottom);
            }
        }
    }
}

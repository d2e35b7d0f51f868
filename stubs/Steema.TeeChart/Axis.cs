// Stand-in for TeeChart's axes (Steema.TeeChart.Axis, Axes and their labels, title and ticks): the
// settings keep what is set; an automatic axis takes its range from the series on it; the axis maps
// values to pixels of the last layout and paints its line, ticks, grid, labels and title.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;

namespace Steema.TeeChart
{
    public class TicksPen : ChartPen
    {
        public int Length { get; set; } = 4;
    }

    public class GridPen : ChartPen
    {
        public GridPen() { Color = Color.Gray; Style = System.Drawing.Drawing2D.DashStyle.Dot; }
        public bool UseStyling { get; set; }
    }

    public class AxisTitle : TextShape
    {
        public AxisTitle() { Transparent = true; }
        public string Caption { get { return Text; } set { Text = value; } }
        public int Angle { get; set; }
    }

    public class AxisLabels : TextShape
    {
        public AxisLabels() { Transparent = true; }
        public string ValueFormat { get; set; } = "#,##0.###";
        public string DateTimeFormat { get; set; } = "";
        public int Separation { get; set; } = 10;
        public AxisLabelStyle Style { get; set; } = AxisLabelStyle.Auto;
        public int Angle { get; set; }
        public bool MultiLine { get; set; }
        public bool AutoSize { get; set; } = true;
        /// <summary>Space in pixels kept for the labels; 0 measures them.</summary>
        public int CustomSize { get; set; }
        /// <summary>Values in exponent form (1E+03).</summary>
        public bool Exponent { get; set; }
    }

    public class Axis
    {
        bool autoMin = true, autoMax = true;
        double min, max;
        int start, end, position;

        public Axis(Chart chart) : this(chart, false, false) { }
        internal Axis(Chart chart, bool horizontal, bool otherSide)
        {
            Chart = chart; Horizontal = horizontal; OtherSide = otherSide;
        }

        public Chart Chart { get; internal set; }
        public bool Horizontal { get; set; }
        public bool OtherSide { get; set; }
        public bool Visible { get; set; } = true;
        bool inverted, logarithmic;
        public bool Inverted { get { return inverted; } set { inverted = value; Invalidate(); } }
        public bool Automatic { get { return autoMin && autoMax; } set { autoMin = autoMax = value; Invalidate(); } }
        public bool AutomaticMinimum { get { return autoMin; } set { autoMin = value; Invalidate(); } }
        public bool AutomaticMaximum { get { return autoMax; } set { autoMax = value; Invalidate(); } }
        public double Minimum { get { if (autoMin) { double a = 0, b = 0; AutoRange(ref a, ref b); return a; } return min; } set { min = value; Invalidate(); } }
        public double Maximum { get { if (autoMax) { double a = 0, b = 0; AutoRange(ref a, ref b); return b; } return max; } set { max = value; Invalidate(); } }
        public double Increment { get; set; }
        public AxisLabels Labels { get; } = new AxisLabels();
        public AxisTitle Title { get; } = new AxisTitle();
        public TicksPen Ticks { get; } = new TicksPen();
        public TicksPen MinorTicks { get; } = new TicksPen { Length = 2 };
        public ChartPen AxisPen { get; } = new ChartPen { Width = 2 };
        public GridPen Grid { get; } = new GridPen();
        public GridPen MinorGrid { get; } = new GridPen { Visible = false };
        public PositionUnits PositionUnits { get; set; } = PositionUnits.Percent;
        public double RelativePosition { get; set; }
        public double StartPosition { get; set; }
        public double EndPosition { get; set; } = 100;
        public int MinimumOffset { get; set; }
        public int MaximumOffset { get; set; }
        public bool LabelsAsSeriesTitles { get; set; }
        public bool Logarithmic { get { return logarithmic; } set { logarithmic = value; Invalidate(); } }
        public object Tag { get; set; }
        /// <summary>The largest X (Y) value of the series on this axis.</summary>
        public double MaxXValue { get { return SeriesOn().Where(s => s.Count > 0).Select(s => s.XValues.Maximum).DefaultIfEmpty(0).Max(); } }
        public double MaxYValue { get { return SeriesOn().Where(s => s.Count > 0).Select(s => s.YValues.Maximum).DefaultIfEmpty(0).Max(); } }

        /// <summary>Sets Minimum and Maximum to the range of the series on the axis.</summary>
        public void AdjustMaxMin()
        {
            double a = 0, b = 0; CalcMinMax(ref a, ref b); min = a; max = b; Invalidate();
        }

        /// <summary>Moves the range by offset.</summary>
        public void Scroll(double offset, bool checkLimits)
        {
            SetMinMax(Minimum + offset, Maximum + offset);
        }

        /// <summary>True when a series on this axis holds dates on it.</summary>
        public bool IsDateTime { get { return SeriesOn().Any(s => (Horizontal ? s.XValues : s.YValues).DateTime); } }
        public int IStartPos { get { Chart.EnsureLayout(); return start; } }
        public int IEndPos { get { Chart.EnsureLayout(); return end; } }

        /// <summary>Back to the settings of a new axis (position, range, pens and texts stay with the chart's layout).</summary>
        public void Init()
        {
            Visible = true; Inverted = false; Automatic = true; Increment = 0;
            StartPosition = 0; EndPosition = 100; RelativePosition = 0; MinimumOffset = MaximumOffset = 0;
            Labels.Style = AxisLabelStyle.Auto; Title.Text = "";
        }

        /// <summary>The width in pixels of the widest label of the last layout.</summary>
        public int MaxLabelsWidth()
        {
            using (var bmp = new Bitmap(1, 1))
            using (var g = Graphics.FromImage(bmp))
                return LabelValues(g).Select(l => Labels.MeasureText(g, l.Item2).Width).DefaultIfEmpty(0).Max();
        }

        public void SetMinMax(double minimum, double maximum)
        {
            Automatic = false; min = minimum; max = maximum; Invalidate();
        }

        void Invalidate() { if (Chart != null) Chart.Invalidate(); }

        internal IEnumerable<Series> SeriesOn()
        {
            if (Chart == null) return Enumerable.Empty<Series>();
            return Chart.Series.Where(s => s.Active && (Horizontal ? s.GetHorizAxis : s.GetVertAxis) == this);
        }
        internal bool HasSeries { get { return SeriesOn().Any(); } }

        /// <summary>The range of the values of the series on this axis (0..0 when there are none).</summary>
        public void CalcMinMax(ref double minimum, ref double maximum)
        {
            double lo = double.PositiveInfinity, hi = double.NegativeInfinity;
            foreach (var s in SeriesOn())
            {
                double a, b;
                if (s.ValueRange(Horizontal, out a, out b)) { lo = Math.Min(lo, a); hi = Math.Max(hi, b); }
            }
            if (lo > hi) { lo = hi = 0; }
            minimum = lo; maximum = hi;
        }

        void AutoRange(ref double a, ref double b)
        {
            CalcMinMax(ref a, ref b);
            if (!autoMin) a = min;
            if (!autoMax) b = max;
        }

        internal void SetGeometry(Rectangle cr)
        {
            if (Horizontal)
            {
                start = cr.Left + (int)(cr.Width * StartPosition / 100) + MinimumOffset;
                end = cr.Left + (int)(cr.Width * EndPosition / 100) - MaximumOffset;
                int off = (int)(PositionUnits == PositionUnits.Pixels ? RelativePosition : cr.Height * RelativePosition / 100);
                // A positive offset moves the axis into the plot, a negative one out into the margin
                position = OtherSide ? cr.Top + off : cr.Bottom - off;
            }
            else
            {
                start = cr.Top + (int)(cr.Height * StartPosition / 100) + MaximumOffset;
                end = cr.Top + (int)(cr.Height * EndPosition / 100) - MinimumOffset;
                int off = (int)(PositionUnits == PositionUnits.Pixels ? RelativePosition : cr.Width * RelativePosition / 100);
                position = OtherSide ? cr.Right - off : cr.Left + off;
            }
        }

        /// <summary>The pixel of value v along this axis.</summary>
        public int CalcPosValue(double v)
        {
            Chart.EnsureLayout();
            double lo, hi; Range(out lo, out hi);
            if (Log) { lo = Math.Log10(lo); hi = Math.Log10(hi); v = v > 0 ? Math.Log10(v) : lo; }
            double range = hi - lo;
            if (range == 0) range = 1;
            double f = (v - lo) / range;
            if (Inverted) f = 1 - f;
            double p = Horizontal ? start + f * (end - start) : end - f * (end - start);
            return (int)Math.Round(Math.Max(-1e6, Math.Min(1e6, double.IsNaN(p) ? 0 : p)));
        }
        public int CalcXPosValue(double v) { return CalcPosValue(v); }
        public int CalcYPosValue(double v) { return CalcPosValue(v); }

        /// <summary>The value at pixel p along this axis.</summary>
        public double CalcPosPoint(int p)
        {
            Chart.EnsureLayout();
            double lo, hi; Range(out lo, out hi);
            double size = end - start;
            if (size == 0) return lo;
            double f = Horizontal ? (p - start) / size : (end - p) / size;
            if (Inverted) f = 1 - f;
            if (Log) return Math.Pow(10, Math.Log10(lo) + f * (Math.Log10(hi) - Math.Log10(lo)));
            return lo + f * (hi - lo);
        }

        // Minimum and Maximum of an automatic axis scan the data; the pixel mapping keeps them until the chart changes.
        double cacheLo, cacheHi; int cacheVersion = -1;
        void Range(out double lo, out double hi)
        {
            if (cacheVersion != Chart.Version) { cacheLo = Minimum; cacheHi = Maximum; cacheVersion = Chart.Version; }
            lo = cacheLo; hi = cacheHi;
        }

        bool Log { get { double lo, hi; Range(out lo, out hi); return Logarithmic && lo > 0 && hi > 0; } }

        internal string FormatValue(double v)
        {
            if (IsDateTime)
            {
                var fmt = string.IsNullOrEmpty(Labels.DateTimeFormat) ? "g" : Labels.DateTimeFormat;
                try { return Utils.DateTime(v).ToString(fmt, CultureInfo.CurrentCulture); } catch (ArgumentException) { return ""; }
            }
            if (Labels.Exponent) return v.ToString("0.##E+0", CultureInfo.CurrentCulture);
            return v.ToString(string.IsNullOrEmpty(Labels.ValueFormat) ? "G" : Labels.ValueFormat, CultureInfo.CurrentCulture);
        }

        /// <summary>Label positions and texts: the points' labels of a labelled series (on its category axis: X, or Y for a HorizBar), else evenly spaced values.</summary>
        internal List<Tuple<double, string>> LabelValues(Graphics g)
        {
            var ret = new List<Tuple<double, string>>();
            double lo = Minimum, hi = Maximum;
            if (lo > hi) { var t = lo; lo = hi; hi = t; }
            var labelled = SeriesOn().Where(s => Horizontal != (s is HorizBar) && s.Labels.Any(l => !string.IsNullOrEmpty(l))).ToList();
            if (Labels.Style == AxisLabelStyle.Text || (Labels.Style == AxisLabelStyle.Auto && labelled.Count > 0))
            {
                // Each position takes the first label a series gives it (016's total and category bars each label their own)
                var points = labelled.SelectMany(s => Enumerable.Range(0, Math.Min(s.Count, s.Labels.Count)).Select(i => new { s, i, v = (Horizontal ? s.XValues : s.YValues)[i] }));
                foreach (var at in points.Where(p => p.v >= lo && p.v <= hi).GroupBy(p => p.v))
                {
                    var p = at.FirstOrDefault(x => !string.IsNullOrEmpty(x.s.Labels[x.i])) ?? at.First();
                    ret.Add(Tuple.Create(p.v, Chart.AxisLabelText(this, p.s, p.i, p.s.Labels[p.i])));
                }
                return ret;
            }
            if (Log)
            {
                for (double p = Math.Floor(Math.Log10(lo)); p <= Math.Log10(hi) + 1e-9 && ret.Count < 100; ++p)
                    if (Math.Pow(10, p) >= lo * (1 - 1e-9)) ret.Add(Tuple.Create(Math.Pow(10, p), Chart.AxisLabelText(this, null, -1, FormatValue(Math.Pow(10, p)))));
                return ret;
            }
            int size = Math.Abs(end - start);
            var sample = Labels.MeasureText(g, FormatValue(hi));
            int each = (Horizontal ? sample.Width : sample.Height) + Math.Max(2, Labels.Separation);
            int maxCount = Math.Max(1, size / Math.Max(1, each));
            double step = Increment > 0 && (hi - lo) / Increment <= maxCount ? Increment : NiceStep((hi - lo) / maxCount);
            if (step <= 0 || double.IsNaN(step) || double.IsInfinity(step)) { ret.Add(Tuple.Create(lo, Chart.AxisLabelText(this, null, -1, FormatValue(lo)))); return ret; }
            for (double v = Math.Ceiling(lo / step - 1e-9) * step; v <= hi + step * 1e-9 && ret.Count < 1000; v += step)
                ret.Add(Tuple.Create(v, Chart.AxisLabelText(this, null, -1, FormatValue(Math.Abs(v) < step * 1e-9 ? 0 : v))));
            return ret;
        }

        static double NiceStep(double raw)
        {
            if (raw <= 0) return 0;
            double p = Math.Pow(10, Math.Floor(Math.Log10(raw)));
            foreach (var k in new[] { 1, 2, 2.5, 5, 10 }) if (k * p >= raw) return k * p;
            return 10 * p;
        }

        internal int LabelSpace(Graphics g)
        {
            int t = Ticks.Visible ? Ticks.Length : 0;
            var s = Labels.Visible ? Labels.MeasureText(g, FormatValue(Maximum).Length >= FormatValue(Minimum).Length ? FormatValue(Maximum) : FormatValue(Minimum)) : Size.Empty;
            var ts = Title.Visible && Title.Text.Length > 0 ? Title.MeasureText(g, Title.Text) : Size.Empty;
            int ls = Labels.CustomSize > 0 ? Labels.CustomSize : Horizontal ? s.Height : s.Width;
            return t + 4 + ls + ts.Height;
        }

        internal void DrawGrid(Graphics g)
        {
            if (!Grid.Visible) return;
            var cr = Chart.ChartRect;
            using (var p = Grid.MakePen())
                foreach (var lv in LabelValues(g))
                {
                    int px = CalcPosValue(lv.Item1);
                    if (Horizontal) g.DrawLine(p, px, cr.Top, px, cr.Bottom); else g.DrawLine(p, cr.Left, px, cr.Right, px);
                }
        }

        internal void Draw(Graphics g)
        {
            if (AxisPen.Visible)
                using (var p = AxisPen.MakePen())
                    if (Horizontal) g.DrawLine(p, start, position, end, position); else g.DrawLine(p, position, start, position, end);
            int dir = Horizontal ? (OtherSide ? -1 : 1) : (OtherSide ? 1 : -1);
            int tl = Ticks.Visible ? Ticks.Length : 0;
            using (var tp = Ticks.MakePen())
            using (var f = Labels.Font.DrawingFont)
            using (var b = new SolidBrush(Labels.Font.Color))
                foreach (var lv in LabelValues(g))
                {
                    int px = CalcPosValue(lv.Item1);
                    if (Horizontal)
                    {
                        if (tl > 0) g.DrawLine(tp, px, position, px, position + dir * tl);
                        if (!Labels.Visible) continue;
                        var sz = g.MeasureString(lv.Item2 ?? "", f);
                        g.DrawString(lv.Item2 ?? "", f, b, px - sz.Width / 2, dir > 0 ? position + tl + 1 : position - tl - 1 - sz.Height);
                    }
                    else
                    {
                        if (tl > 0) g.DrawLine(tp, position, px, position + dir * tl, px);
                        if (!Labels.Visible) continue;
                        var sz = g.MeasureString(lv.Item2 ?? "", f);
                        g.DrawString(lv.Item2 ?? "", f, b, dir < 0 ? position - tl - 1 - sz.Width : position + tl + 1, px - sz.Height / 2);
                    }
                }
            if (Title.Visible && Title.Text.Length > 0)
            {
                var ts = Title.MeasureText(g, Title.Text);
                using (var f = Title.Font.DrawingFont)
                using (var b = new SolidBrush(Title.Font.Color))
                {
                    if (Horizontal)
                        g.DrawString(Title.Text, f, b, (start + end - ts.Width) / 2, OtherSide ? Chart.ChartBounds.Top + 2 : position + LabelSpace(g) - ts.Height);
                    else
                    {
                        var st = g.Save();
                        int x = OtherSide ? position + LabelSpace(g) - ts.Height : position - LabelSpace(g);
                        g.TranslateTransform(x, (start + end + ts.Width) / 2f);
                        g.RotateTransform(-90);
                        g.DrawString(Title.Text, f, b, 0, 0);
                        g.Restore(st);
                    }
                }
            }
        }
    }

    public class Axes
    {
        readonly Chart chart;
        internal Axes(Chart chart)
        {
            this.chart = chart;
            Left = new Axis(chart, false, false);
            Right = new Axis(chart, false, true);
            Top = new Axis(chart, true, true);
            Bottom = new Axis(chart, true, false);
            Depth = new Axis(chart, false, true) { Visible = false };
            DepthTop = new Axis(chart, false, true) { Visible = false };
        }
        public Axis Left { get; }
        public Axis Right { get; }
        public Axis Top { get; }
        public Axis Bottom { get; }
        public Axis Depth { get; }
        public Axis DepthTop { get; }
        public List<Axis> Custom { get; } = new List<Axis>();
        public bool Visible { get; set; } = true;
        public bool DrawBehind { get; set; } = true;
        /// <summary>Left, Top, Right, Bottom, Depth, DepthTop, then the custom axes.</summary>
        public int Count { get { return All.Count; } }
        public Axis this[int index] { get { return All[index]; } }
        internal List<Axis> All
        {
            get
            {
                var l = new List<Axis> { Left, Top, Right, Bottom, Depth, DepthTop };
                l.AddRange(Custom);
                // Custom axes that series are bound to without being in Custom.
                foreach (var s in chart.Series) foreach (var a in new[] { s.GetHorizAxis, s.GetVertAxis }) if (a != null && !l.Contains(a)) { a.Chart = chart; l.Add(a); }
                return l;
            }
        }
    }
}

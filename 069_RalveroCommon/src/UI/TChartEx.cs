using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Steema.TeeChart;
using Steema.TeeChart.Styles;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// The project's chart control: a TChart with named axes (X, Y, Y2), helpers that add series
    /// from value lists, a label that follows the mouse with the values under it, mouse-wheel zoom,
    /// per-axis limits, zoomability and scroll bars, and bitmaps of the chart for printing.
    /// </summary>
    public class TChartEx : TChart
    {
        /// <summary>The chart's series at the index</summary>
        public Series this[int index] => Series[index];

        readonly Label posLabel = new Label { AutoSize = true, Visible = false, BorderStyle = BorderStyle.FixedSingle };
        readonly HashSet<Series> dummySeries = new HashSet<Series>();
        readonly Dictionary<Steema.TeeChart.Axis, Range<double>> axisLimits = new Dictionary<Steema.TeeChart.Axis, Range<double>>();
        readonly Dictionary<Steema.TeeChart.Axis, bool> zoomables = new Dictionary<Steema.TeeChart.Axis, bool>();
        readonly Dictionary<Steema.TeeChart.Axis, DoubleScrollBar> scrollBars = new Dictionary<Steema.TeeChart.Axis, DoubleScrollBar>();
        /// <summary>The axes' ranges while a button is down (a zoom or pan by the mouse may be under way)</summary>
        Dictionary<Steema.TeeChart.Axis, Tuple<double, double>> rangesAtMouseDown = new Dictionary<Steema.TeeChart.Axis, Tuple<double, double>>();
        Point? leftDown, rightDown, lastMouse;
        bool showPosLabel;

        public TChartEx()
        {
            Controls.Add(posLabel);
            Zoomed += (s, e) => AfterViewChanged();
            UndoneZoom += (s, e) => AfterViewChanged();
            Scroll += (s, e) => AfterViewChanged();
        }

        public Steema.TeeChart.Axis XAxis { get { return Axes.Bottom; } }
        public Steema.TeeChart.Axis YAxis { get { return Axes.Left; } }
        public Steema.TeeChart.Axis Y2Axis { get { return Axes.Right; } }

        #region position label

        /// <summary>Shows, beside the mouse, the values under it (CreatePosStr).</summary>
        public bool ShowPosLabel
        {
            get { return showPosLabel; }
            set { showPosLabel = value; if (!value) posLabel.Visible = false; }
        }
        public Way2H PosLabelTextAlign { get; set; } = Way2H.Left;
        /// <summary>The label may go to the left of the mouse when it does not fit on the right.</summary>
        public bool CanMovePosLabelToHorizon { get; set; } = true;
        /// <summary>The label may go above the mouse when it does not fit below.</summary>
        public bool CanMovePosLabelToVertical { get; set; } = true;
        public Color PosLabelForeColor { get { return posLabel.ForeColor; } set { posLabel.ForeColor = value; } }
        public Color PosLabelBackColor { get { return posLabel.BackColor; } set { posLabel.BackColor = value; } }
        /// <summary>The label's text for a mouse position; null gives CreatePosInfo joined by JoinPosInfo.</summary>
        public Func<Point, string> CreatePosStr { get; set; }
        /// <summary>The label's top-left for a mouse position and the label's size; null puts it below right of the mouse.</summary>
        public Func<Point, Size, Point> CreatePosLabelLocation { get; set; }

        /// <summary>
        /// The X value under pt (titled by the X axis) and each shown series' value at that X,
        /// interpolated between its points.
        /// </summary>
        public void CreatePosInfo(Point pt, out List<string> labels, out List<string> values)
        {
            labels = new List<string>(); values = new List<string>();
            if (Series.Count == 0) { return; }
            double x = XAxis.CalcPosPoint(pt.X);
            labels.Add(XAxis.Title.Text.IsNullOrEmpty() ? "X" : XAxis.Title.Text);
            values.Add(XAxis.IsDateTime ? x.ToDateTimeForTChart().ToString("yyyy/MM/dd HH:mm:ss") : x.ToString(XAxis.Labels.ValueFormat));
            foreach (var series in GetSeriesList().Where(s => s.Active && s.ShowInLegend && s.Count > 0 && !(s is Circular) && !(s is Steema.TeeChart.Styles.Shape)))
            {
                double y = series.GetYByInterpolation(series.XScreenToValue(pt.X));
                labels.Add(series.Title ?? "");
                values.Add(y.IsValue() ? y.ToString(series.GetVertAxis.Labels.ValueFormat) : "");
            }
        }

        /// <summary>One "label : value" line per pair.</summary>
        public string JoinPosInfo(IEnumerable<string> labels, IEnumerable<string> values)
        {
            return string.Join(Environment.NewLine, labels.Zip(values, (l, v) => l + " : " + v));
        }

        /// <summary>Renews the label for the last mouse position (after the data changed).</summary>
        public void RefreshPosLabel()
        {
            if (!ShowPosLabel || !lastMouse.HasValue || !ClientRectangle.Contains(lastMouse.Value)) { posLabel.Visible = false; return; }
            var pt = lastMouse.Value;
            List<string> labels, values;
            string text;
            if (CreatePosStr != null) { text = CreatePosStr(pt); } else { CreatePosInfo(pt, out labels, out values); text = JoinPosInfo(labels, values); }
            if (text.IsNullOrEmpty()) { posLabel.Visible = false; return; }
            posLabel.TextAlign = PosLabelTextAlign == Way2H.Right ? ContentAlignment.TopRight : PosLabelTextAlign == Way2H.Center ? ContentAlignment.TopCenter : ContentAlignment.TopLeft;
            posLabel.Text = text;
            var size = posLabel.PreferredSize;
            Point loc;
            if (CreatePosLabelLocation != null) { loc = CreatePosLabelLocation(pt, size); }
            else
            {
                loc = new Point(pt.X + 16, pt.Y + 16);
                if (CanMovePosLabelToHorizon && loc.X + size.Width > ClientSize.Width) { loc.X = pt.X - 8 - size.Width; }
                if (CanMovePosLabelToVertical && loc.Y + size.Height > ClientSize.Height) { loc.Y = pt.Y - 8 - size.Height; }
            }
            posLabel.Location = loc;
            posLabel.Visible = true;
            posLabel.BringToFront();
        }

        #endregion

        #region mouse

        /// <summary>Mouse-wheel zoom of the zoomable axes: null follows Zoom.Allow.</summary>
        public bool? WheelZoomAllow { get; set; }

        /// <summary>How far the mouse went since the left button went down (0 when it is up).</summary>
        public double MouseLeftDownDistance { get { return Distance(leftDown); } }
        public double MouseRightDownDistance { get { return Distance(rightDown); } }

        double Distance(Point? from)
        {
            if (!from.HasValue || !lastMouse.HasValue) { return 0D; }
            double dx = lastMouse.Value.X - from.Value.X, dy = lastMouse.Value.Y - from.Value.Y;
            return Math.Sqrt(dx * dx + dy * dy);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            lastMouse = e.Location;
            if (e.Button == MouseButtons.Left) { leftDown = e.Location; }
            if (e.Button == MouseButtons.Right) { rightDown = e.Location; }
            rangesAtMouseDown = Axes.AllAxes().ToDictionary(a => a, a => Tuple.Create(a.Minimum, a.Maximum));
            base.OnMouseDown(e);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            lastMouse = e.Location;
            base.OnMouseMove(e);
            RefreshPosLabel();
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            lastMouse = e.Location;
            base.OnMouseUp(e);
            rangesAtMouseDown.Clear();
            // The distances stay readable in the Click handlers that follow MouseUp.
            BeginInvokeIfCreated(() => { if (e.Button == MouseButtons.Left) { leftDown = null; } if (e.Button == MouseButtons.Right) { rightDown = null; } });
        }

        void BeginInvokeIfCreated(Action action)
        {
            if (IsHandleCreated) { BeginInvoke(action); } else { action(); }
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            posLabel.Visible = false;
            base.OnMouseLeave(e);
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (!(WheelZoomAllow ?? Zoom.Allow)) { return; }
            // One notch forward shows 80% of the range around the mouse; backward 125%.
            double rate = e.Delta > 0 ? 0.8 : 1.25;
            foreach (var axis in Axes.AllAxes().Where(a => GetZoomable(a) && a.Visible))
            {
                double center = axis.CalcPosPoint(axis.Horizontal ? e.X : e.Y);
                axis.Automatic = false;
                axis.SetMinMax(center - (center - axis.Minimum) * rate, center + (axis.Maximum - center) * rate);
                axis.AdjustLimit();
            }
            UpdateScrollBars();
            Invalidate();
        }

        #endregion

        #region axes: limits, zoomability, scroll bars

        /// <summary>How far the axis may be scrolled or zoomed out (NaN: no limit).</summary>
        public Range<double> GetAxisLimit(Steema.TeeChart.Axis axis)
        {
            Range<double> ret;
            return axisLimits.TryGetValue(axis, out ret) ? ret : new Range<double>(double.NaN, double.NaN);
        }

        public void SetAxisLimit(Steema.TeeChart.Axis axis, Range<double> limit)
        {
            axisLimits[axis] = limit;
            UpdateScrollBars();
        }

        /// <summary>The chart's own axes zoom and scroll; axes added with AddAxis only once set zoomable.</summary>
        public bool GetZoomable(Steema.TeeChart.Axis axis)
        {
            bool ret;
            return zoomables.TryGetValue(axis, out ret) ? ret : !Axes.Custom.Contains(axis);
        }

        public void SetZoomable(Steema.TeeChart.Axis axis, bool zoomable)
        {
            zoomables[axis] = zoomable;
        }

        /// <summary>The scroll bar shows the axis' view within its limits and scrolls it.</summary>
        public void SetAxisScrollBar(Steema.TeeChart.Axis axis, DoubleScrollBar scrollBar)
        {
            scrollBars[axis] = scrollBar;
            scrollBar.ValueChanged += (s, e) =>
            {
                if (updatingScrollBars) { return; }
                double width = axis.Width();
                axis.Automatic = false;
                axis.SetMinMax(scrollBar.Value, scrollBar.Value + width);
                Invalidate();
            };
            UpdateScrollBars();
        }

        bool updatingScrollBars;
        void UpdateScrollBars()
        {
            updatingScrollBars = true;
            try
            {
                foreach (var pair in scrollBars)
                {
                    var axis = pair.Key;
                    var limit = GetAxisLimit(axis);
                    double min = limit.Min.IsValue() ? limit.Min : Math.Min(axis.Minimum, DataMin(axis));
                    double max = limit.Max.IsValue() ? limit.Max : Math.Max(axis.Maximum, DataMax(axis));
                    double width = axis.Width();
                    pair.Value.Minimum = min;
                    pair.Value.Maximum = Math.Max(min, max - width);
                    pair.Value.LargeChange = width;
                    pair.Value.SmallChange = width / 10D;
                    pair.Value.Value = Math.Min(Math.Max(axis.Minimum, pair.Value.Minimum), pair.Value.Maximum);
                }
            }
            finally { updatingScrollBars = false; }
        }

        static double DataMin(Steema.TeeChart.Axis axis) { double min = 0D, max = 0D; axis.CalcMinMax(ref min, ref max); return min; }
        static double DataMax(Steema.TeeChart.Axis axis) { double min = 0D, max = 0D; axis.CalcMinMax(ref min, ref max); return max; }

        /// <summary>After a zoom or scroll: axes that are not zoomable go back, the others stay in their limits.</summary>
        void AfterViewChanged()
        {
            foreach (var axis in Axes.AllAxes())
            {
                Tuple<double, double> range;
                if (!GetZoomable(axis) && rangesAtMouseDown.TryGetValue(axis, out range)) { axis.SetMinMax(range.Item1, range.Item2); }
                else { axis.AdjustLimit(); }
            }
            UpdateScrollBars();
        }

        /// <summary>A new vertical axis, drawn on the left like the Y axis.</summary>
        public Steema.TeeChart.Axis AddAxis()
        {
            var axis = new Steema.TeeChart.Axis(Chart);
            Axes.Custom.Add(axis);
            return axis;
        }

        #endregion

        #region series

        /// <summary>The series the chart shows (the dummy series that keep the axes drawn left out).</summary>
        public List<Series> GetSeriesList()
        {
            return Series.Where(s => !dummySeries.Contains(s)).ToList();
        }

        /// <summary>An empty series outside the legend: the axes it is bound to are drawn with no data.</summary>
        public FastLine AddDummySeries()
        {
            var ret = new FastLine { ShowInLegend = false };
            dummySeries.Add(ret);
            Series.Add(ret);
            return ret;
        }

        /// <summary>A series of type T with the points (numbers or dates), not yet in the chart.</summary>
        public T CreateAnyLineSeries<Tx, Ty, T>(IEnumerable<Tx> xValues, IEnumerable<Ty> yValues, Color color) where T : Series, new()
        {
            var ret = new T();
            ret.Color = color;
            ret.Add(xValues.ToArray(), yValues.ToArray());
            return ret;
        }

        public T AddAnyLineSeries<Tx, Ty, T>(IEnumerable<Tx> xValues, IEnumerable<Ty> yValues, Color color) where T : Series, new()
        {
            return AddSeries(CreateAnyLineSeries<Tx, Ty, T>(xValues, yValues, color));
        }

        public Line AddAnyLineSeries<Tx, Ty>(IEnumerable<Tx> xValues, IEnumerable<Ty> yValues, Color color)
        {
            return AddAnyLineSeries<Tx, Ty, Line>(xValues, yValues, color);
        }

        T AddSeries<T>(T series) where T : Series
        {
            Series.Add(series);
            return series;
        }

        public FastLine CreateLineSeries<Tx, Ty>(IEnumerable<Tx> xValues, IEnumerable<Ty> yValues, Color color)
        {
            return CreateAnyLineSeries<Tx, Ty, FastLine>(xValues, yValues, color);
        }

        public FastLine AddLineSeries<Tx, Ty>(IEnumerable<Tx> xValues, IEnumerable<Ty> yValues, Color color)
        {
            return AddSeries(CreateLineSeries(xValues, yValues, color));
        }

        /// <summary>A line with a marker on each point.</summary>
        public Line CreateLineAndPointsSeries<Tx, Ty>(IEnumerable<Tx> xValues, IEnumerable<Ty> yValues, Color color)
        {
            var ret = CreateAnyLineSeries<Tx, Ty, Line>(xValues, yValues, color);
            ret.Pointer.Visible = true;
            return ret;
        }

        public Line AddLineAndPointsSeries<Tx, Ty>(IEnumerable<Tx> xValues, IEnumerable<Ty> yValues, Color color)
        {
            return AddSeries(CreateLineAndPointsSeries(xValues, yValues, color));
        }

        public Area CreateAreaSeries<Tx, Ty>(IEnumerable<Tx> xValues, IEnumerable<Ty> yValues, Color color)
        {
            return CreateAnyLineSeries<Tx, Ty, Area>(xValues, yValues, color);
        }

        public Area AddAreaSeries<Tx, Ty>(IEnumerable<Tx> xValues, IEnumerable<Ty> yValues, Color color)
        {
            return AddSeries(CreateAreaSeries(xValues, yValues, color));
        }

        public Points CreatePointsSeries<Tx, Ty>(IEnumerable<Tx> xValues, IEnumerable<Ty> yValues, Color color)
        {
            return CreateAnyLineSeries<Tx, Ty, Points>(xValues, yValues, color);
        }

        public Points AddPointsSeries<Tx, Ty>(IEnumerable<Tx> xValues, IEnumerable<Ty> yValues, Color color)
        {
            return AddSeries(CreatePointsSeries(xValues, yValues, color));
        }

        /// <summary>A points series of the one point (x, y).</summary>
        public Points AddPointSeries<Tx, Ty>(Tx x, Ty y, Color color)
        {
            return AddPointsSeries(new[] { x }, new[] { y }, color);
        }

        /// <summary>Bars at xValues of height yValues, labelled on the X axis.</summary>
        public Bar AddBarSeries<Tx, Ty>(IEnumerable<Tx> xValues, IEnumerable<Ty> yValues, IEnumerable<string> labels, Color color)
        {
            var ret = CreateAnyLineSeries<Tx, Ty, Bar>(xValues, yValues, color);
            SetLabels(ret, labels);
            return AddSeries(ret);
        }

        /// <summary>Horizontal bars of length xValues at the heights yValues, labelled on the Y axis.</summary>
        public HorizBar AddHorizBarSeries<Tx, Ty>(IEnumerable<Tx> xValues, IEnumerable<Ty> yValues, IEnumerable<string> labels, Color color)
        {
            var ret = CreateAnyLineSeries<Tx, Ty, HorizBar>(xValues, yValues, color);
            SetLabels(ret, labels);
            return AddSeries(ret);
        }

        static void SetLabels(Series series, IEnumerable<string> labels)
        {
            var list = (labels ?? new string[0]).ToList();
            for (int i = 0; i < series.Count && i < list.Count; ++i) { series.Labels[i] = list[i]; }
        }

        /// <summary>A rectangle (or line) from (x0, y0) to (x1, y1) in axis values.</summary>
        public Steema.TeeChart.Styles.Shape AddShape(double x0, double y0, double x1, double y1, Color color, ShapeStyles style = ShapeStyles.Rectangle)
        {
            var ret = new Steema.TeeChart.Styles.Shape { Style = style, Color = color, ShowInLegend = false };
            ret.Pen.Color = color;
            ret.X0 = x0; ret.Y0 = y0; ret.X1 = x1; ret.Y1 = y1;
            return AddSeries(ret);
        }

        /// <summary>The text at (x, y) in axis values, with no frame or fill.</summary>
        public Steema.TeeChart.Styles.Shape AddText(double x, double y, string text, int fontSize)
        {
            var ret = AddShape(x, y, x, y, Color.Transparent);
            ret.Pen.Visible = false;
            ret.Text = new[] { text };
            ret.Font.Size = fontSize;
            return ret;
        }

        /// <summary>A donut of the values, one colour each.</summary>
        public Donut AddDonutSeries(IList<double> values, IList<Color> colors)
        {
            var ret = new Donut();
            for (int i = 0; i < values.Count; ++i) { ret.Add(values[i], "", i < colors.Count ? colors[i] : Color.Empty); }
            return AddSeries(ret);
        }

        /// <summary>The operation rate (percent) of each X index as a line with markers.</summary>
        public Line AddOperationRateLine(IEnumerable<double> rates)
        {
            var ys = rates.ToList();
            var ret = AddLineAndPointsSeries(Enumerable.Range(0, ys.Count), ys, Color.OrangeRed);
            ret.LinePen.Width = 2;
            return ret;
        }

        #endregion

        #region fonts

        /// <summary>Every text of the chart (axes, titles, legend) in the font.</summary>
        public void SetAllFontName(string fontName)
        {
            foreach (var font in AllFonts()) { font.Name = fontName; }
            posLabel.Font = new Font(fontName, posLabel.Font.Size);
        }

        public void SetAllFontSizeRate(float sizeRate)
        {
            foreach (var font in AllFonts()) { font.SizeFloat *= sizeRate; }
            posLabel.Font = new Font(posLabel.Font.FontFamily, posLabel.Font.Size * sizeRate);
        }

        IEnumerable<Steema.TeeChart.Drawing.ChartFont> AllFonts()
        {
            foreach (var axis in Axes.AllAxes()) { yield return axis.Labels.Font; yield return axis.Title.Font; }
            foreach (var title in new[] { Header, SubHeader, Footer, SubFooter }) { yield return title.Font; }
            yield return Legend.Font;
            yield return Legend.Title.Font;
        }

        #endregion

        #region bitmaps

        /// <summary>The chart drawn at its size times the rates.</summary>
        public Bitmap CreateBitmap(double widthRate = 1D, double heightRate = 1D)
        {
            return Bitmap((Width * widthRate).ToInt(), (Height * heightRate).ToInt());
        }

        /// <summary>The chart drawn for printing: as CreateBitmap, without the position label.</summary>
        public Bitmap CreateBitmapForPrint(double widthRate = 1D, double heightRate = 1D)
        {
            return RefreshForPrint(() => CreateBitmap(widthRate, heightRate));
        }

        /// <summary>Runs func with the chart in its print look (no position label), then restores it.</summary>
        public T RefreshForPrint<T>(Func<T> func)
        {
            bool show = ShowPosLabel;
            ShowPosLabel = false;
            try { return func(); }
            finally { ShowPosLabel = show; }
        }

        public void RefreshForPrint(Action action)
        {
            RefreshForPrint(() => { action(); return 0; });
        }

        #endregion
    }

    internal static class TChartExAxesMixIn
    {
        /// <summary>The chart's standard axes and the ones added with AddAxis.</summary>
        internal static IEnumerable<Steema.TeeChart.Axis> AllAxes(this Axes axes)
        {
            for (int i = 0; i < axes.Count; ++i) { yield return axes[i]; }
        }
    }
}

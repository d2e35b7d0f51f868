// Stand-in for TeeChart's series base (Steema.TeeChart.Styles.Series, ValueList, SeriesCollection,
// marks): a series keeps its points (x, y, label, colour, null flag), answers which point lies under
// a pixel, and paints itself and its marks on the axes it is bound to.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using Steema.TeeChart.Drawing;

namespace Steema.TeeChart.Styles
{
    public enum ValueListOrder { None, Ascending, Descending }
    public enum VerticalAxis { Left, Right, Custom }
    public enum MarksStyles { Label, LabelPercent, SeriesTitle }

    /// <summary>The point labels of a series.</summary>
    public class StringList : List<string>
    {
        public StringList() { }
        internal StringList(IEnumerable<string> items) : base(items) { }
        /// <summary>A point's label; "" past the labelled ones, and setting one there labels the points up to it.</summary>
        public new string this[int index]
        {
            get { return index < Count ? base[index] : ""; }
            set { while (Count <= index) Add(""); base[index] = value; }
        }
    }

    public class ValueList : IEnumerable<double>
    {
        List<double> values = new List<double>();
        internal ValueList(Series series, string name) { Series = series; Name = name; }
        internal Series Series { get; }
        internal string Name { get; set; }
        public string DataMember { get; set; }
        public bool DateTime { get; set; }
        public ValueListOrder Order { get; set; } = ValueListOrder.None;
        public int Count { get { return values.Count; } }
        public double this[int index] { get { return values[index]; } set { values[index] = value; Series.Changed(); } }
        internal double Maximum { get { return values.Where(v => !double.IsNaN(v)).DefaultIfEmpty(0).Max(); } }
        internal double Minimum { get { return values.Where(v => !double.IsNaN(v)).DefaultIfEmpty(0).Min(); } }
        public double First { get { return values[0]; } }
        public double Last { get { return values[values.Count - 1]; } }
        internal double Total { get { return values.Where(v => !double.IsNaN(v)).Sum(); } }
        /// <summary>All the values; setting replaces them.</summary>
        public double[] Value { get { return values.ToArray(); } set { values = new List<double>(value ?? new double[0]); Series.Changed(); } }
        internal void Insert(int i, double v) { values.Insert(i, v); }
        internal void Clear() { values.Clear(); }
        public IEnumerator<double> GetEnumerator() { return values.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>One point of a series, read and written through to it.</summary>
    public class SeriesXYPoint
    {
        readonly Series series; readonly int index;
        internal SeriesXYPoint(Series series, int index) { this.series = series; this.index = index; }
        public double X { get { return series.XValues[index]; } set { series.XValues[index] = value; } }
        public double Y { get { return series.YValues[index]; } set { series.YValues[index] = value; } }
    }

    public class SeriesMarks : TextShape
    {
        public SeriesMarks() { Visible = false; Brush.Color = Color.LightYellow; }
        public MarksStyles Style { get; set; } = MarksStyles.Label;
        public ChartPen Arrow { get; } = new ChartPen(Color.White);
        public int ArrowLength { get; set; } = 8;
        public bool MultiLine { get; set; }
        public Drawing.Shape Symbol { get; } = new Drawing.Shape { Visible = false };
        /// <summary>Back to the marks' first settings.</summary>
        public void Init()
        {
            Visible = false; Style = MarksStyles.Label; ArrowLength = 8; MultiLine = false;
            Positions.Clear();
        }
        /// <summary>Marks moved by hand (DragMarks), by point index.</summary>
        internal Dictionary<int, Point> Positions { get; } = new Dictionary<int, Point>();
    }

    public class GetSeriesMarkEventArgs : EventArgs
    {
        internal GetSeriesMarkEventArgs(int valueIndex, string markText) { ValueIndex = valueIndex; MarkText = markText; }
        public int ValueIndex { get; }
        public string MarkText { get; set; }
    }
    public delegate void GetSeriesMarkEventHandler(Series series, GetSeriesMarkEventArgs e);

    public class SeriesCollection : CollectionBase, IEnumerable<Series>
    {
        internal SeriesCollection(Chart chart) { Chart = chart; }
        internal Chart Chart { get; }
        public Series this[int index] { get { return (Series)List[index]; } }
        public Series Add(Series s) { if (!List.Contains(s)) List.Add(s); return s; }
        public void Remove(Series s) { List.Remove(s); }
        public int IndexOf(Series s) { return List.IndexOf(s); }
        /// <summary>Removes every series; the series objects stay usable either way.</summary>
        public void Clear(bool dispose) { Clear(); }
        protected override void OnInsertComplete(int index, object value) { var s = (Series)value; if (s.Chart != null && s.Chart != Chart) s.Chart.Series.Remove(s); s.chart = Chart; Chart.Invalidate(); }
        protected override void OnRemoveComplete(int index, object value) { ((Series)value).chart = null; Chart.Invalidate(); }
        protected override void OnClearComplete() { Chart.Invalidate(); }
        protected override void OnClear() { foreach (Series s in List) s.chart = null; }
        public new IEnumerator<Series> GetEnumerator() { return InnerList.Cast<Series>().ToList().GetEnumerator(); }
    }

    public abstract class Series : ICloneable
    {
        internal Chart chart;
        List<bool> nulls = new List<bool>();
        Color color = Color.Empty;

        protected Series() { XValues = new ValueList(this, "X"); YValues = new ValueList(this, "Y"); }

        /// <summary>The chart the series is in; setting it moves the series there.</summary>
        public Chart Chart
        {
            get { return chart; }
            set { if (value == chart) return; if (chart != null) chart.Series.Remove(this); if (value != null) value.Series.Add(this); }
        }
        public string Title { get; set; }
        public Color Color { get { return color.IsEmpty ? DefaultColor : color; } set { color = value; Changed(); } }
        bool active = true;
        public bool Active { get { return active; } set { active = value; Changed(); } }
        public bool Visible { get { return Active; } set { Active = value; } }
        public bool ShowInLegend { get; set; } = true;
        public bool ColorEach { get; set; }
        public object Tag { get; set; }
        internal string ValueFormat { get; set; } = "#,##0.###";
        public int Transparency { get; set; }
        /// <summary>NaN values are gaps in the line (points are null).</summary>
        public bool TreatNaNAsNull { get; set; } = true;
        public ValueList XValues { get; private set; }
        public ValueList YValues { get; private set; }
        public StringList Labels { get; set; } = new StringList();
        public string LabelMember { get; set; }
        public System.Windows.Forms.Cursor Cursor { get; set; }
        /// <summary>X, Y, then the series' other value lists.</summary>
        public virtual List<ValueList> ValuesLists { get { return new List<ValueList> { XValues, YValues }; } }
        internal List<Color> Colors { get; private set; } = new List<Color>();
        public SeriesMarks Marks { get; } = new SeriesMarks();
        VerticalAxis vertAxis = VerticalAxis.Left;
        public VerticalAxis VertAxis { get { return vertAxis; } set { vertAxis = value; Changed(); } }
        Axis customHoriz;
        public Axis CustomHorizAxis { get { return customHoriz; } set { customHoriz = value; Changed(); } }
        Axis customVert;
        /// <summary>Setting an axis here binds the series to it (VertAxis becomes Custom).</summary>
        public Axis CustomVertAxis { get { return customVert; } set { customVert = value; if (value != null) VertAxis = VerticalAxis.Custom; Changed(); } }
        public int Count { get { return YValues.Count; } }
        public SeriesXYPoint this[int index] { get { return new SeriesXYPoint(this, index); } }

        public event GetSeriesMarkEventHandler GetSeriesMark;
        public event EventHandler MouseEnter, MouseLeave;
        public event System.Windows.Forms.MouseEventHandler DblClick;
        internal void OnMouseEnter() { MouseEnter?.Invoke(this, EventArgs.Empty); }
        internal void OnMouseLeave() { MouseLeave?.Invoke(this, EventArgs.Empty); }
        internal void OnDblClick(System.Windows.Forms.MouseEventArgs e) { DblClick?.Invoke(this, e); }
        /// <summary>A click on one of the series' points (or bars).</summary>
        public event System.Windows.Forms.MouseEventHandler Click;
        internal void OnClick(System.Windows.Forms.MouseEventArgs e) { Click?.Invoke(this, e); }
        internal bool HasMouseEvents { get { return MouseEnter != null || MouseLeave != null || Cursor != null; } }

        Color DefaultColor
        {
            get
            {
                int i = chart == null ? 0 : Math.Max(0, chart.Series.IndexOf(this));
                Color[] palette = { Color.Red, Color.Green, Color.Yellow, Color.Blue, Color.White, Color.Gray, Color.Fuchsia, Color.Teal, Color.Navy, Color.Maroon, Color.Lime, Color.Olive, Color.Purple, Color.Silver, Color.Aqua, Color.Black };
                return palette[i % palette.Length];
            }
        }

        public Axis GetHorizAxis
        {
            get
            {
                if (chart == null) return null;
                return CustomHorizAxis ?? chart.Axes.Bottom;
            }
        }
        public Axis GetVertAxis
        {
            get
            {
                if (chart == null) return null;
                if (VertAxis == VerticalAxis.Custom && customVert != null) return customVert;
                return VertAxis == VerticalAxis.Right ? chart.Axes.Right : chart.Axes.Left;
            }
        }

        internal void Changed() { if (chart != null) chart.Invalidate(); }
        public void Repaint() { Changed(); }

        /// <summary>Adds a point; x goes in order when XValues.Order asks for it. Returns its index.</summary>
        public int Add(double x, double y, string text, Color color)
        {
            int i = Count;
            if (XValues.Order == ValueListOrder.Ascending) { while (i > 0 && XValues[i - 1] > x) --i; }
            else if (XValues.Order == ValueListOrder.Descending) { while (i > 0 && XValues[i - 1] < x) --i; }
            XValues.Insert(i, x); YValues.Insert(i, y);
            // Labels grow with the first labelled point, so that Labels.AddRange after unlabelled points labels them.
            if (!string.IsNullOrEmpty(text) || i < Labels.Count) { while (Labels.Count < i) Labels.Add(""); Labels.Insert(i, text ?? ""); }
            Colors.Insert(i, color); nulls.Insert(i, double.IsNaN(y));
            AddExtra(i);
            Changed();
            return i;
        }
        public int Add(double x, double y) { return Add(x, y, "", Color.Empty); }
        public int Add(double x, double y, Color color) { return Add(x, y, "", color); }
        public int Add(double x, double y, string text) { return Add(x, y, text, Color.Empty); }
        public int Add(double y) { return Add(Count, y, "", Color.Empty); }
        public int Add(double y, string text) { return Add(Count, y, text, Color.Empty); }
        public int Add(double y, string text, Color color) { return Add(Count, y, text, color); }
        /// <summary>Adds the points of two arrays of numbers or dates.</summary>
        public void Add(Array xValues, Array yValues)
        {
            for (int i = 0; i < yValues.Length; ++i) Add(ToDouble(xValues.GetValue(i), XValues), ToDouble(yValues.GetValue(i), YValues));
        }
        static double ToDouble(object v, ValueList list)
        {
            if (v is System.DateTime) { list.DateTime = true; return Utils.DateTime((System.DateTime)v); }
            return Convert.ToDouble(v, CultureInfo.InvariantCulture);
        }
        public int Add(System.DateTime x, double y) { XValues.DateTime = true; return Add(Utils.DateTime(x), y); }
        public int Add(System.DateTime x, double y, Color color) { XValues.DateTime = true; return Add(Utils.DateTime(x), y, "", color); }
        public int Add(System.DateTime x, double y, string text, Color color) { XValues.DateTime = true; return Add(Utils.DateTime(x), y, text, color); }

        /// <summary>Where a series with more value lists puts its extra values for point i.</summary>
        internal virtual void AddExtra(int i) { }
        internal virtual void ClearExtra() { }

        public void Clear()
        {
            XValues.Clear(); YValues.Clear(); ClearExtra();
            Labels.Clear(); Colors.Clear(); nulls.Clear(); Marks.Positions.Clear();
            Changed();
        }
        /// <summary>Point index stays, but the point is not drawn.</summary>
        public void SetNull(int index) { nulls[index] = true; Changed(); }
        internal bool IsNull(int index) { return nulls[index] || double.IsNaN(XValues[index]) || double.IsNaN(YValues[index]); }

        public Color ValueColor(int i)
        {
            var c = i < Colors.Count ? Colors[i] : Color.Empty;
            if (!c.IsEmpty) return c;
            if (ColorEach) { Color[] p = { Color.Red, Color.Green, Color.Yellow, Color.Blue, Color.White, Color.Gray, Color.Fuchsia, Color.Teal, Color.Navy, Color.Maroon, Color.Lime, Color.Olive, Color.Purple, Color.Silver, Color.Aqua, Color.Black }; return p[i % p.Length]; }
            return Color;
        }
        internal Color Fade(Color c) { return Transparency > 0 ? Color.FromArgb(c.A * (100 - Transparency) / 100, c) : c; }

        public int CalcXPos(int index) { return GetHorizAxis.CalcPosValue(XValues[index]); }
        internal int CalcYPos(int index) { return GetVertAxis.CalcPosValue(YValues[index]); }
        internal int CalcXPosValue(double v) { return GetHorizAxis.CalcPosValue(v); }
        internal int CalcYPosValue(double v) { return GetVertAxis.CalcPosValue(v); }
        public double XScreenToValue(int px) { return GetHorizAxis.CalcPosPoint(px); }
        public double YScreenToValue(int px) { return GetVertAxis.CalcPosPoint(px); }
        public double MinXValue() { return XValues.Minimum; }
        public double MaxXValue() { return XValues.Maximum; }

        /// <summary>The range of this series' values along the horizontal or vertical axis.</summary>
        internal virtual bool ValueRange(bool horizontal, out double min, out double max)
        {
            min = double.PositiveInfinity; max = double.NegativeInfinity;
            var vl = horizontal ? XValues : YValues;
            for (int i = 0; i < Count; ++i)
            {
                if (IsNull(i)) continue;
                min = Math.Min(min, vl[i]); max = Math.Max(max, vl[i]);
            }
            return min <= max;
        }

        /// <summary>The index of the point under pixel (x, y), or -1.</summary>
        public virtual int Clicked(int x, int y)
        {
            if (chart == null) return -1;
            for (int i = Count - 1; i >= 0; --i)
            {
                if (IsNull(i)) continue;
                if (Math.Abs(CalcXPos(i) - x) <= 4 && Math.Abs(CalcYPos(i) - y) <= 4) return i;
            }
            return -1;
        }

        internal abstract void Draw(Graphics g);

        internal string MarkText(int i)
        {
            double total = YValues.Total;
            string label = i < Labels.Count ? Labels[i] : "", value = YValues[i].ToString(ValueFormat, CultureInfo.CurrentCulture);
            string pct = total == 0 ? "" : (YValues[i] / total).ToString("0.##%", CultureInfo.CurrentCulture);
            string t;
            switch (Marks.Style)
            {
                case MarksStyles.LabelPercent: t = string.IsNullOrEmpty(label) ? pct : label + " " + pct; break;
                case MarksStyles.SeriesTitle: t = Title ?? ""; break;
                default: t = string.IsNullOrEmpty(label) ? value : label; break;
            }
            if (GetSeriesMark != null) { var e = new GetSeriesMarkEventArgs(i, t); GetSeriesMark(this, e); t = e.MarkText; }
            return t;
        }

        /// <summary>Where the mark of point i is anchored.</summary>
        internal virtual Point MarkAnchor(int i) { return new Point(CalcXPos(i), CalcYPos(i)); }

        /// <summary>The box of the mark of point i (moved marks keep their place).</summary>
        internal Rectangle MarkBounds(Graphics g, int i, string text)
        {
            var s = Marks.MeasureText(g, text); s.Width += 4; s.Height += 2;
            Point p;
            if (Marks.Positions.TryGetValue(i, out p)) return new Rectangle(p, s);
            var a = MarkAnchor(i);
            return new Rectangle(a.X - s.Width / 2, a.Y - Marks.ArrowLength - s.Height, s.Width, s.Height);
        }

        internal void DrawMarks(Graphics g)
        {
            for (int i = 0; i < Count; ++i)
            {
                if (IsNull(i)) continue;
                string t = MarkText(i);
                if (string.IsNullOrEmpty(t)) continue;
                var r = MarkBounds(g, i, t);
                var a = MarkAnchor(i);
                if (Marks.Arrow.Visible && Marks.ArrowLength > 0) using (var p = Marks.Arrow.MakePen()) g.DrawLine(p, a.X, a.Y, r.Left + r.Width / 2, r.Bottom);
                Marks.DrawText(g, t, r, StringAlignment.Center, StringAlignment.Center);
            }
        }

        /// <summary>A copy with the same settings and points, in no chart.</summary>
        public virtual object Clone()
        {
            var s = (Series)MemberwiseClone();
            s.chart = null;
            s.GetSeriesMark = null; s.MouseEnter = s.MouseLeave = null; s.DblClick = null;
            var x = new ValueList(s, XValues.Name) { DateTime = XValues.DateTime, Order = XValues.Order };
            var y = new ValueList(s, YValues.Name) { DateTime = YValues.DateTime, Order = YValues.Order };
            for (int i = 0; i < Count; ++i) { x.Insert(i, XValues[i]); y.Insert(i, YValues[i]); }
            s.XValues = x; s.YValues = y;
            s.Labels = new StringList(Labels); s.Colors = new List<Color>(Colors); s.nulls = new List<bool>(nulls);
            CloneExtra(s);
            return s;
        }
        internal virtual void CloneExtra(Series copy) { }
    }
}

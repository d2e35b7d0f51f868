// Stand-in for TeeChart's chart core (Steema.TeeChart.Chart and the parts it owns: aspect, walls,
// titles, panel, legend, zoom and scroll settings). The parts keep what is set; Chart.Draw paints
// the panel, walls, axes, series, tools, legend and titles simply with GDI+.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;

namespace Steema.TeeChart
{
    public enum PositionUnits { Percent, Pixels }
    public enum PanelMarginUnits { Percent, Pixels }
    public enum ScrollModes { None, Horizontal, Vertical, Both }
    public enum LegendStyles { Auto, Series, Values }
    public enum LegendAlignments { Right, Top, Bottom }
    public enum ZoomDirections { Horizontal, Vertical, Both }
    public enum AxisLabelStyle { Auto, Value, Text }

    /// <summary>What a chart part can reach: the control that shows the chart.</summary>
    public interface IChart
    {
        void Invalidate();
    }

    public class Aspect
    {
        public bool View3D { get; set; } = true;
        public bool Orthogonal { get; set; } = true;
        public int Chart3DPercent { get; set; } = 15;
        public bool ZoomText { get; set; } = true;
        public int Perspective { get; set; } = 15;
        public double RotationFloat { get; set; } = 345;
        public int Rotation { get { return (int)RotationFloat; } set { RotationFloat = value; } }
    }

    public class Wall : Drawing.Shape
    {
        internal Wall(Color color) { Brush.Color = color; }
    }

    public class Walls
    {
        public bool Visible { get; set; } = true;
        public Wall Back { get; } = new Wall(Color.Silver) { Transparent = true };
        public Wall Left { get; } = new Wall(Color.LightYellow);
        public Wall Right { get; } = new Wall(Color.Silver);
        public Wall Bottom { get; } = new Wall(Color.White);
    }

    /// <summary>A chart title (header, footer, sub-header, sub-footer).</summary>
    public class Header : TextShape
    {
        public Header() { Transparent = true; Font.Color = Color.Blue; }
    }

    public class TeePanel : Drawing.Shape
    {
        public TeePanel() { Brush.Color = Color.White; Pen.Visible = false; }
        public PanelMarginUnits MarginUnits { get; set; } = PanelMarginUnits.Percent;
        public double MarginLeft { get; set; } = 3;
        public double MarginTop { get; set; } = 4;
        public double MarginRight { get; set; } = 3;
        public double MarginBottom { get; set; } = 4;
        public Gradient Gradient { get { return Brush.Gradient; } }
    }

    public class LegendSymbol
    {
        public int Width { get; set; } = 20;
    }

    public class Legend : TextShape
    {
        public Legend() { Shadow.Visible = true; }
        public LegendStyles LegendStyle { get; set; } = LegendStyles.Auto;
        public LegendAlignments Alignment { get; set; } = LegendAlignments.Right;
        public TextShape Title { get; } = new TextShape { Visible = false, Transparent = true };
        public LegendSymbol Symbol { get; } = new LegendSymbol();
        public int TextSymbolGap { get; set; } = 2;
        public int TopLeftPos { get; set; } = 10;
        public bool Inverted { get; set; }
        /// <summary>Each series row gets a check box that switches the series on and off.</summary>
        public bool CheckBoxes { get; set; }
        /// <summary>Row texts in their series' colour.</summary>
        public bool FontSeriesColor { get; set; }
        public bool ResizeChart { get; set; } = true;
        public int HorizMargin { get; set; }
        public int VertMargin { get; set; }
        public int VertSpacing { get; set; }
        public bool ColumnWidthAuto { get; set; } = true;
        public int[] ColumnWidths { get; set; } = new int[0];
        /// <summary>The rows of the last paint.</summary>
        public List<LegendItem> Items { get; } = new List<LegendItem>();
    }

    public class LegendItem
    {
        public Rectangle SymbolRectangle { get; set; }
        /// <summary>The row's series (rows of the series style).</summary>
        internal Series Series { get; set; }
        internal Rectangle Row { get; set; }
    }

    /// <summary>The box of a legend symbol being drawn.</summary>
    public class SymbolDrawEventArgs : EventArgs
    {
        internal SymbolDrawEventArgs(Rectangle rect) { Rect = rect; }
        public Rectangle Rect { get; }
    }

    /// <summary>The axis ranges of a chart at one moment, kept by the zoom history.</summary>
    public class ZoomSnapshot
    {
        internal readonly List<Tuple<bool, bool, double, double>> Ranges = new List<Tuple<bool, bool, double, double>>();
        internal ZoomSnapshot(Chart chart)
        {
            foreach (var a in chart.Axes.All) Ranges.Add(Tuple.Create(a.AutomaticMinimum, a.AutomaticMaximum, a.Minimum, a.Maximum));
        }
        internal void Restore(Chart chart)
        {
            var all = chart.Axes.All;
            for (int i = 0; i < all.Count && i < Ranges.Count; ++i)
            {
                all[i].AutomaticMinimum = Ranges[i].Item1; all[i].AutomaticMaximum = Ranges[i].Item2;
                if (!Ranges[i].Item1) all[i].Minimum = Ranges[i].Item3;
                if (!Ranges[i].Item2) all[i].Maximum = Ranges[i].Item4;
            }
        }
    }

    public class Zoom
    {
        readonly Chart chart;
        ZoomSnapshot unzoomed;
        internal Zoom(Chart chart) { this.chart = chart; }
        public bool Allow { get; set; } = true;
        public bool Animated { get; set; }
        public int AnimatedSteps { get; set; } = 8;
        public bool History { get; set; } = true;
        public int MinPixels { get; set; } = 16;
        public ChartPen Pen { get; } = new ChartPen(Color.Black);
        public ChartBrush Brush { get; } = new ChartBrush(Color.LightBlue) { Visible = false };
        public ZoomDirections Direction { get; set; } = ZoomDirections.Both;
        public System.Windows.Forms.MouseButtons MouseButton { get; set; } = System.Windows.Forms.MouseButtons.Left;
        /// <summary>The ranges before each zoom, latest last.</summary>
        public List<ZoomSnapshot> HistorySteps { get; set; } = new List<ZoomSnapshot>();
        public bool Zoomed { get { return HistorySteps.Count > 0; } }

        /// <summary>Sets the axes to the values under the pixel rectangle, keeping the former ranges in the history.</summary>
        public void ZoomRect(Rectangle r)
        {
            chart.EnsureLayout();
            var snap = new ZoomSnapshot(chart);
            if (HistorySteps.Count == 0) unzoomed = snap;
            if (History) HistorySteps.Add(snap);
            foreach (var a in chart.Axes.All)
            {
                if (a.Horizontal ? Direction == ZoomDirections.Vertical : Direction == ZoomDirections.Horizontal) continue;
                double v0 = a.CalcPosPoint(a.Horizontal ? r.Left : r.Bottom), v1 = a.CalcPosPoint(a.Horizontal ? r.Right : r.Top);
                a.SetMinMax(Math.Min(v0, v1), Math.Max(v0, v1));
            }
            chart.Invalidate();
            chart.OnZoomed();
        }

        /// <summary>Goes back one zoom step; with no step left, back to the ranges before the first zoom.</summary>
        public void Undo()
        {
            if (HistorySteps.Count > 0)
            {
                var last = HistorySteps[HistorySteps.Count - 1];
                HistorySteps.RemoveAt(HistorySteps.Count - 1);
                last.Restore(chart);
            }
            else if (unzoomed != null) { unzoomed.Restore(chart); }
            unzoomed = HistorySteps.Count == 0 ? null : unzoomed;
            chart.Invalidate();
            chart.OnUndoneZoom();
        }

        /// <summary>Repaints the chart in its current (zoomed) ranges.</summary>
        public void Draw() { chart.Invalidate(); }
    }

    public class Scroll
    {
        public ScrollModes Allow { get; set; } = ScrollModes.Both;
        public System.Windows.Forms.MouseButtons MouseButton { get; set; } = System.Windows.Forms.MouseButtons.Right;
    }

    public class GetAxisLabelEventArgs : EventArgs
    {
        internal GetAxisLabelEventArgs(string labelText) { LabelText = labelText; }
        public string LabelText { get; set; }
    }
    public delegate void GetAxisLabelEventHandler(object sender, GetAxisLabelEventArgs e);
    public delegate void PaintChartEventHandler(object sender, Graphics3D g);

    /// <summary>The chart itself, without the control: its parts, its data, and how it paints.</summary>
    public class Chart
    {
        Rectangle bounds = new Rectangle(0, 0, 400, 250);
        bool laidOut;

        public Chart()
        {
            Axes = new Axes(this);
            Series = new SeriesCollection(this);
            Tools = new ToolsCollection(this);
            Zoom = new Zoom(this);
            Graphics3D = new Graphics3D();
        }

        public IChart Parent { get; set; }
        internal Aspect Aspect { get; } = new Aspect();
        internal Axes Axes { get; }
        public SeriesCollection Series { get; }
        public ToolsCollection Tools { get; }
        internal Walls Walls { get; } = new Walls();
        public Header Header { get; } = new Header();
        internal Header SubHeader { get; } = new Header { Visible = false };
        internal Header Footer { get; } = new Header { Visible = false };
        internal Header SubFooter { get; } = new Header { Visible = false };
        internal TeePanel Panel { get; } = new TeePanel();
        internal Legend Legend { get; } = new Legend();
        internal Zoom Zoom { get; }
        internal Scroll Panning { get; } = new Scroll();
        public Graphics3D Graphics3D { get; }
        /// <summary>The plot area of the last paint.</summary>
        internal Rectangle ChartRect { get; private set; }
        internal Rectangle ChartBounds { get { return bounds; } }
        public int Width { get { return bounds.Width; } set { bounds.Width = value; laidOut = false; } }
        public int Height { get { return bounds.Height; } set { bounds.Height = value; laidOut = false; } }

        internal event GetAxisLabelEventHandler GetAxisLabel;
        internal event PaintChartEventHandler BeforeDraw, AfterDraw;
        internal event EventHandler Zoomed, UndoneZoom, Scrolled;
        internal void OnZoomed() { Zoomed?.Invoke(SenderObj, EventArgs.Empty); }
        internal void OnUndoneZoom() { UndoneZoom?.Invoke(SenderObj, EventArgs.Empty); }
        internal void OnScroll() { Scrolled?.Invoke(SenderObj, EventArgs.Empty); }
        object SenderObj { get { return (object)Parent ?? this; } }

        internal string AxisLabelText(Axis axis, Series series, int index, string text)
        {
            if (GetAxisLabel == null) return text;
            var e = new GetAxisLabelEventArgs(text);
            GetAxisLabel(SenderObj, e);
            return e.LabelText;
        }

        /// <summary>Counts the changes of data and ranges (the axes' pixel mapping follows it).</summary>
        internal int Version { get; private set; }
        internal void Invalidate() { ++Version; if (Parent != null) Parent.Invalidate(); }

        internal void EnsureLayout()
        {
            if (laidOut) return;
            using (var bmp = new Bitmap(1, 1))
            using (var g = System.Drawing.Graphics.FromImage(bmp)) Layout(g, bounds);
        }

        /// <summary>Sets the plot area and the axis geometry for a paint into r.</summary>
        internal void Layout(System.Drawing.Graphics g, Rectangle r)
        {
            bounds = r; laidOut = true; ++Version;
            Func<double, int, int> m = (v, size) => (int)(Panel.MarginUnits == PanelMarginUnits.Pixels ? v : size * v / 100.0);
            var cr = Rectangle.FromLTRB(r.Left + m(Panel.MarginLeft, r.Width), r.Top + m(Panel.MarginTop, r.Height),
                                        r.Right - m(Panel.MarginRight, r.Width), r.Bottom - m(Panel.MarginBottom, r.Height));
            foreach (var t in new[] { Header, SubHeader })
                if (t.Visible && t.Text.Length > 0) { int h = t.MeasureText(g, t.Text).Height; cr.Y += h; cr.Height -= h; }
            foreach (var t in new[] { Footer, SubFooter })
                if (t.Visible && t.Text.Length > 0) cr.Height -= t.MeasureText(g, t.Text).Height;
            var items = LegendItems();
            if (Legend.Visible && items.Count > 0)
            {
                var size = LegendSize(g, items);
                switch (Legend.Alignment)
                {
                    case LegendAlignments.Right: cr.Width -= size.Width + 8; break;
                    case LegendAlignments.Top: cr.Y += size.Height + 4; cr.Height -= size.Height + 4; break;
                    case LegendAlignments.Bottom: cr.Height -= size.Height + 4; break;
                }
            }
            bool pieOnly = Series.Count > 0 && Series.All(s => s is Circular);
            if (Axes.Visible && !pieOnly)
            {
                // Only the standard axes take room here: custom axes stand in the panel margins the code leaves for them
                foreach (var a in Axes.All.Take(6).Where(a => a.Visible && a.HasSeries))
                {
                    int space = a.LabelSpace(g);
                    if (a.Horizontal) { if (a.OtherSide) { cr.Y += space; cr.Height -= space; } else cr.Height -= space; }
                    else { if (a.OtherSide) cr.Width -= space; else { cr.X += space; cr.Width -= space; } }
                }
            }
            if (cr.Width < 1) cr.Width = 1;
            if (cr.Height < 1) cr.Height = 1;
            ChartRect = cr;
            foreach (var a in Axes.All) a.SetGeometry(cr);
        }

        /// <summary>Paints the whole chart into r of g.</summary>
        public void Draw(System.Drawing.Graphics g, Rectangle r)
        {
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
            Layout(g, r);
            Graphics3D.Graphics = g;
            if (!Panel.Transparent) Panel.PaintBox(g, r);
            BeforeDraw?.Invoke(SenderObj, Graphics3D);
            var cr = ChartRect;
            bool pieOnly = Series.Count > 0 && Series.All(s => s is Circular);
            if (Walls.Visible && !pieOnly && !Walls.Back.Transparent) Walls.Back.PaintBox(g, cr);
            var clip = g.Clip;
            g.SetClip(cr);
            foreach (var t in Tools.Cast<Tool>().Where(t => t.Active && t.Behind)) t.Draw(g);
            if (Axes.Visible && !pieOnly) foreach (var a in Axes.All.Where(a => a.Visible && a.HasSeries)) a.DrawGrid(g);
            foreach (var s in Series.Where(s => s.Active)) s.Draw(g);
            g.Clip = clip;
            if (Axes.Visible && !pieOnly) foreach (var a in Axes.All.Where(a => a.Visible && a.HasSeries)) a.Draw(g);
            foreach (var s in Series.Where(s => s.Active && s.Marks.Visible)) s.DrawMarks(g);
            foreach (var t in Tools.Cast<Tool>().Where(t => t.Active && !t.Behind)) t.Draw(g);
            DrawLegend(g);
            DrawTitles(g, r);
            AfterDraw?.Invoke(SenderObj, Graphics3D);
        }

        void DrawTitles(System.Drawing.Graphics g, Rectangle r)
        {
            int top = r.Top + 2, bottom = r.Bottom - 2;
            foreach (var t in new[] { Header, SubHeader })
            {
                if (!t.Visible || t.Text.Length == 0) continue;
                int h = t.MeasureText(g, t.Text).Height;
                t.DrawText(g, t.Text, new Rectangle(r.Left + 2, top, r.Width - 4, h), t.TextAlign, StringAlignment.Center);
                top += h;
            }
            foreach (var t in new[] { Footer, SubFooter })
            {
                if (!t.Visible || t.Text.Length == 0) continue;
                int h = t.MeasureText(g, t.Text).Height;
                bottom -= h;
                t.DrawText(g, t.Text, new Rectangle(r.Left + 2, bottom, r.Width - 4, h), t.TextAlign, StringAlignment.Center);
            }
        }

        /// <summary>The legend's rows: text and colour.</summary>
        internal List<Tuple<string, Color, Series>> LegendItems()
        {
            var ret = new List<Tuple<string, Color, Series>>();
            var shown = Series.Where(s => s.ShowInLegend && (s.Active || Legend.CheckBoxes)).ToList();
            var style = Legend.LegendStyle;
            if (style == LegendStyles.Auto) style = shown.Count == 1 && shown[0] is Circular ? LegendStyles.Values : LegendStyles.Series;
            if (style == LegendStyles.Series)
                foreach (var s in shown) ret.Add(Tuple.Create(s.Title ?? "", s.Color, s));
            else if (shown.Count > 0)
            {
                var s = shown[0];
                for (int i = 0; i < s.Count; ++i)
                {
                    string txt = s.Labels.Count > i && !string.IsNullOrEmpty(s.Labels[i]) ? s.Labels[i] : s.YValues[i].ToString(s.ValueFormat);
                    ret.Add(Tuple.Create(txt, s.ValueColor(i), (Series)null));
                }
            }
            if (Legend.Inverted) ret.Reverse();
            // Only the rows that fit in the chart's height are shown.
            int rows = Math.Max(1, bounds.Height / 12);
            return ret.Count > rows ? ret.GetRange(0, rows) : ret;
        }

        Size LegendSize(System.Drawing.Graphics g, List<Tuple<string, Color, Series>> items)
        {
            int w = 0, h = 0, lh = Legend.MeasureText(g, "Ag").Height;
            bool horiz = Legend.Alignment == LegendAlignments.Top || Legend.Alignment == LegendAlignments.Bottom;
            foreach (var it in items)
            {
                int iw = Legend.MeasureText(g, it.Item1).Width + Legend.Symbol.Width + Legend.TextSymbolGap + 8 + (Legend.CheckBoxes ? lh : 0);
                if (horiz) { w += iw; h = lh + 4; } else { w = Math.Max(w, iw); h += lh; }
            }
            return new Size(w, h + 4);
        }

        void DrawLegend(System.Drawing.Graphics g)
        {
            var items = LegendItems();
            Legend.Items.Clear();
            if (!Legend.Visible || items.Count == 0) return;
            var size = LegendSize(g, items);
            bool horiz = Legend.Alignment == LegendAlignments.Top || Legend.Alignment == LegendAlignments.Bottom;
            var cr = ChartRect;
            int x = Legend.Alignment == LegendAlignments.Right ? cr.Right + 6 : cr.Left + (cr.Width - size.Width) / 2;
            int y = Legend.Alignment == LegendAlignments.Top ? cr.Top - size.Height - 2 : Legend.Alignment == LegendAlignments.Bottom ? bounds.Bottom - size.Height - 2 : cr.Top;
            var box = new Rectangle(x, y, size.Width, size.Height);
            Legend.PaintBox(g, box);
            int lh = Legend.MeasureText(g, "Ag").Height, cx = x + 4, cy = y + 2;
            using (var f = Legend.Font.DrawingFont)
                foreach (var it in items)
                {
                    int x0 = cx;
                    if (Legend.CheckBoxes)
                    {
                        var cb = new Rectangle(cx, cy + 2, lh - 4, lh - 4);
                        g.FillRectangle(Brushes.White, cb); g.DrawRectangle(Pens.Black, cb);
                        if (it.Item3 != null && it.Item3.Active) { g.DrawLine(Pens.Black, cb.Left + 2, cb.Top + cb.Height / 2, cb.Left + cb.Width / 2, cb.Bottom - 2); g.DrawLine(Pens.Black, cb.Left + cb.Width / 2, cb.Bottom - 2, cb.Right - 2, cb.Top + 2); }
                        cx += lh;
                    }
                    var sr = new Rectangle(cx, cy + lh / 4, Legend.Symbol.Width, lh / 2);
                    using (var b = new SolidBrush(it.Item2)) g.FillRectangle(b, sr);
                    using (var tb = new SolidBrush(Legend.FontSeriesColor ? it.Item2 : Legend.Font.Color))
                        g.DrawString(it.Item1, f, tb, cx + Legend.Symbol.Width + Legend.TextSymbolGap, cy);
                    int w = Legend.MeasureText(g, it.Item1).Width + Legend.Symbol.Width + Legend.TextSymbolGap + 8;
                    Legend.Items.Add(new LegendItem { SymbolRectangle = sr, Series = it.Item3, Row = new Rectangle(x0, cy, cx - x0 + w, lh) });
                    if (horiz) cx += w; else { cx = x0; cy += lh; }
                }
        }
    }
}

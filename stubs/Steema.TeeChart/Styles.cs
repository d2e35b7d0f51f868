// Stand-in for TeeChart's series styles (Steema.TeeChart.Styles: lines, points, areas, bars, error
// bars, pies, donuts, shapes, arrows): each keeps its settings and paints its points simply.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using Steema.TeeChart.Drawing;

namespace Steema.TeeChart.Styles
{
    public enum PointerStyles { Rectangle, Circle, DiagCross, Diamond, Nothing }
    public enum BarStyles { Rectangle }
    public enum MultiAreas { None, Stacked }
    public enum CustomStack { None, Stack, Stack100 }
    public enum ShapeTextHorizAlign { Left, Center, Right }
    public enum ShapeTextVertAlign { Top, Center, Bottom }
    public enum MultiBars { Side, SideAll, Stacked, Stacked100, Stack = Stacked }
    public enum ShapeStyles { Rectangle, Line }
    public enum PieOtherStyles { None }
    public enum MultiPies { Automatic }
    public enum ErrorStyles { Top, Bottom }

    public class SeriesPointer
    {
        public bool Visible { get; set; } = true;
        public PointerStyles Style { get; set; } = PointerStyles.Rectangle;
        public int HorizSize { get; set; } = 4;
        public int VertSize { get; set; } = 4;
        public void SetSize(int size) { HorizSize = VertSize = size; }
        public ChartBrush Brush { get; } = new ChartBrush { Color = Color.Empty };
        public ChartPen Pen { get; } = new ChartPen();
        public bool Dark3D { get; set; } = true;
        public bool Draw3D { get; set; } = true;
        public bool InflateMargins { get; set; } = true;

        internal void Draw(Graphics g, int x, int y, Color color)
        {
            if (!Visible || Style == PointerStyles.Nothing) return;
            var r = new Rectangle(x - HorizSize, y - VertSize, HorizSize * 2, VertSize * 2);
            using (var b = new SolidBrush(Brush.Color.IsEmpty ? color : Brush.Color))
            using (var p = Pen.MakePen())
            {
                switch (Style)
                {
                    case PointerStyles.Circle:
                        g.FillEllipse(b, r); if (Pen.Visible) g.DrawEllipse(p, r); break;
                    case PointerStyles.Diamond:
                        var m = new[] { new Point(x, r.Top), new Point(r.Right, y), new Point(x, r.Bottom), new Point(r.Left, y) }; g.FillPolygon(b, m); if (Pen.Visible) g.DrawPolygon(p, m); break;
                    case PointerStyles.DiagCross:
                        using (var cp = new Pen(b.Color)) { g.DrawLine(cp, r.Left, r.Top, r.Right, r.Bottom); g.DrawLine(cp, r.Left, r.Bottom, r.Right, r.Top); } break;
                    default:
                        g.FillRectangle(b, r); if (Pen.Visible) g.DrawRectangle(p, r); break;
                }
            }
        }
    }

    /// <summary>Series drawn through their points in order: lines, fast lines, points, areas.</summary>
    public abstract class BaseLine : Series
    {
        protected BaseLine() { }
        public ChartPen LinePen { get; } = new ChartPen { Color = Color.Empty };
        public bool Stairs { get; set; }

        internal List<List<Point>> Runs()
        {
            var runs = new List<List<Point>>(); List<Point> cur = null;
            for (int i = 0; i < Count; ++i)
            {
                if (IsNull(i)) { cur = null; continue; }
                if (cur == null) { cur = new List<Point>(); runs.Add(cur); }
                var p = new Point(CalcXPos(i), CalcYPos(i));
                int n = cur.Count;
                // Points that fall in the same pixel column as the two before widen that column's segment instead of adding to it.
                if (!Stairs && n >= 2 && cur[n - 1].X == p.X && cur[n - 2].X == p.X)
                {
                    bool firstLower = cur[n - 2].Y <= cur[n - 1].Y;
                    int lo = Math.Min(cur[n - 2].Y, cur[n - 1].Y), hi = Math.Max(cur[n - 2].Y, cur[n - 1].Y);
                    lo = Math.Min(lo, p.Y); hi = Math.Max(hi, p.Y);
                    cur[n - 2] = new Point(p.X, firstLower ? lo : hi); cur[n - 1] = new Point(p.X, firstLower ? hi : lo);
                    continue;
                }
                if (Stairs && n > 0) cur.Add(new Point(p.X, cur[n - 1].Y));
                cur.Add(p);
            }
            return runs;
        }

        internal void DrawLines(Graphics g)
        {
            if (!LinePen.Visible) return;
            using (var p = LinePen.MakePen())
            {
                p.Color = Fade(LinePen.Color.IsEmpty ? Color : LinePen.Color);
                foreach (var run in Runs()) if (run.Count > 1) g.DrawLines(p, run.ToArray());
            }
        }

        public override int Clicked(int x, int y)
        {
            int i = base.Clicked(x, y);
            if (i >= 0 || this is Points) return i;
            for (int k = 0; k + 1 < Count; ++k)
            {
                if (IsNull(k) || IsNull(k + 1)) continue;
                double x0 = CalcXPos(k), y0 = CalcYPos(k), x1 = CalcXPos(k + 1), y1 = CalcYPos(k + 1);
                double dx = x1 - x0, dy = y1 - y0, len = dx * dx + dy * dy;
                double t = len == 0 ? 0 : Math.Max(0, Math.Min(1, ((x - x0) * dx + (y - y0) * dy) / len));
                double ex = x0 + t * dx - x, ey = y0 + t * dy - y;
                if (ex * ex + ey * ey <= 9) return t < 0.5 ? k : k + 1;
            }
            return -1;
        }
    }

    public class FastLine : BaseLine
    {
        public FastLine() { }
        public bool AutoRepaint { get; set; } = true;
        internal override void Draw(Graphics g) { DrawLines(g); }
    }

    public class CustomPoint : BaseLine
    {
        public CustomPoint() { }
        public SeriesPointer Pointer { get; } = new SeriesPointer();
        internal override void Draw(Graphics g) { DrawPointers(g); }
        internal void DrawPointers(Graphics g)
        {
            if (!Pointer.Visible) return;
            for (int i = 0; i < Count; ++i) if (!IsNull(i)) Pointer.Draw(g, CalcXPos(i), CalcYPos(i), Fade(ValueColor(i)));
        }
    }

    public class Line : CustomPoint
    {
        public Line() { Pointer.Visible = false; }
        internal override void Draw(Graphics g) { DrawLines(g); DrawPointers(g); }
    }

    public class Points : CustomPoint
    {
        public Points() { }
        internal override void Draw(Graphics g) { DrawPointers(g); }
    }

    /// <summary>A line filled down to zero, or stacked on the stacked areas before it.</summary>
    public class Area : Line
    {
        public Area() { }
        /// <summary>Vertical lines from each point down to the area's bottom.</summary>
        public ChartPen AreaLines { get; } = new ChartPen { Visible = false };
        public MultiAreas MultiArea { get; set; } = MultiAreas.None;
        public CustomStack Stacked { get; set; } = CustomStack.None;

        bool IsStacked { get { return MultiArea != MultiAreas.None || Stacked != CustomStack.None; } }
        bool Is100 { get { return Stacked == CustomStack.Stack100; } }
        List<Area> Stack() { return chart == null ? new List<Area> { this } : chart.Series.OfType<Area>().Where(s => s.Active && s.IsStacked && s.GetVertAxis == GetVertAxis).ToList(); }

        /// <summary>Bottom and top of point i (stacked areas start where the ones before end).</summary>
        void Span(int i, out double lo, out double hi)
        {
            if (!IsStacked) { lo = 0; hi = YValues[i]; return; }
            double below = 0, total = 0;
            var stack = Stack();
            foreach (var s in stack) { if (i >= s.Count || s.IsNull(i)) continue; if (stack.IndexOf(s) < stack.IndexOf(this)) below += s.YValues[i]; total += s.YValues[i]; }
            lo = below; hi = below + YValues[i];
            if (Is100) { lo = total == 0 ? 0 : lo * 100 / total; hi = total == 0 ? 0 : hi * 100 / total; }
        }

        internal override bool ValueRange(bool horizontal, out double min, out double max)
        {
            if (horizontal || !IsStacked) return base.ValueRange(horizontal, out min, out max);
            min = 0; max = double.NegativeInfinity;
            for (int i = 0; i < Count; ++i) { if (IsNull(i)) continue; double lo, hi; Span(i, out lo, out hi); min = Math.Min(min, lo); max = Math.Max(max, hi); }
            return max >= min;
        }

        internal override Point MarkAnchor(int i) { double lo, hi; Span(i, out lo, out hi); return new Point(CalcXPos(i), CalcYPosValue(hi)); }

        internal override void Draw(Graphics g)
        {
            var a = GetVertAxis;
            var top = new List<Point>(); var bottom = new List<Point>();
            using (var b = new SolidBrush(Fade(Color)))
            using (var p = LinePen.MakePen())
            {
                p.Color = Fade(LinePen.Color.IsEmpty ? Color : LinePen.Color);
                Action flush = () =>
                {
                    if (top.Count > 1)
                    {
                        var poly = new List<Point>(top); bottom.Reverse(); poly.AddRange(bottom);
                        g.FillPolygon(b, poly.ToArray());
                        if (LinePen.Visible) g.DrawLines(p, top.ToArray());
                    }
                    top.Clear(); bottom.Clear();
                };
                for (int i = 0; i < Count; ++i)
                {
                    if (IsNull(i)) { flush(); continue; }
                    double lo, hi; Span(i, out lo, out hi);
                    int x = CalcXPos(i);
                    top.Add(new Point(x, a.CalcPosValue(hi)));
                    bottom.Add(new Point(x, a.CalcPosValue(IsStacked ? lo : Math.Max(a.Minimum, Math.Min(a.Maximum, 0)))));
                    if (AreaLines.Visible) using (var lp = AreaLines.MakePen()) g.DrawLine(lp, top[top.Count - 1], bottom[bottom.Count - 1]);
                }
                flush();
            }
            DrawPointers(g);
        }

        /// <summary>A point on the line, else the nearer end of the stretch whose fill holds (x, y).</summary>
        public override int Clicked(int x, int y)
        {
            int i = base.Clicked(x, y);
            if (i >= 0 || chart == null) return i;
            var a = GetVertAxis;
            Func<int, bool, int> edge = (k, top) =>
            {
                double lo, hi; Span(k, out lo, out hi);
                return a.CalcPosValue(top ? hi : IsStacked ? lo : Math.Max(a.Minimum, Math.Min(a.Maximum, 0)));
            };
            for (int k = 0; k + 1 < Count; ++k)
            {
                int x0 = CalcXPos(k), x1 = CalcXPos(k + 1);
                if (IsNull(k) || IsNull(k + 1) || x0 == x1 || x < Math.Min(x0, x1) || x > Math.Max(x0, x1)) continue;
                double t = (double)(x - x0) / (x1 - x0);
                double top = edge(k, true) + t * (edge(k + 1, true) - edge(k, true)), bottom = edge(k, false) + t * (edge(k + 1, false) - edge(k, false));
                if (y >= Math.Min(top, bottom) && y <= Math.Max(top, bottom)) return t < 0.5 ? k : k + 1;
            }
            return -1;
        }
    }

    /// <summary>Bars from the origin to each value; vertical, or horizontal (HorizBar).</summary>
    public abstract class CustomBar : Series
    {
        protected CustomBar() { ColorEach = false; }
        public int BarWidthPercent { get; set; } = 70;
        public MultiBars MultiBar { get; set; } = MultiBars.Side;
        public BarStyles BarStyle { get; set; } = BarStyles.Rectangle;
        const double Origin = 0;
        const bool UseOrigin = true;
        public ChartPen Pen { get; } = new ChartPen();
        /// <summary>Bar width in pixels; 0 takes BarWidthPercent.</summary>
        public int CustomBarWidth { get; set; }
        public bool SideMargins { get; set; } = true;
        public bool AutoMarkPosition { get; set; } = true;
        /// <summary>Stacked bars stack only on bars of the same group.</summary>
        public int StackGroup { get; set; }

        internal virtual bool IsHorizontal { get { return false; } }

        // Categories run along the horizontal axis for vertical bars, along the vertical one for horizontal bars.
        double Cat(int i) { return IsHorizontal ? YValues[i] : XValues[i]; }
        double Val(int i) { return IsHorizontal ? XValues[i] : YValues[i]; }
        Axis CatAxis { get { return IsHorizontal ? GetVertAxis : GetHorizAxis; } }
        Axis ValAxis { get { return IsHorizontal ? GetHorizAxis : GetVertAxis; } }

        List<CustomBar> Siblings()
        {
            // Error whiskers take no bar's place: they stand on the middle of their category
            if (chart == null || this is Error) return new List<CustomBar> { this };
            return chart.Series.OfType<CustomBar>().Where(s => s.Active && s.IsHorizontal == IsHorizontal && s.CatAxis == CatAxis && !(s is Error)).ToList();
        }

        bool IsStacked { get { return MultiBar == MultiBars.Stacked || MultiBar == MultiBars.Stacked100; } }

        /// <summary>Start and end of bar i along the value axis (stacked bars start where the bars before them at the same category end).</summary>
        void Span(int i, out double lo, out double hi)
        {
            lo = UseOrigin ? Origin : 0;
            if (!IsStacked) { hi = Val(i); return; }
            double below = 0, total = 0; bool before = true;
            foreach (var s in Siblings().Where(s => s.StackGroup == StackGroup))
            {
                if (s == this) before = false;
                for (int j = 0; j < s.Count; ++j)
                {
                    if (s.IsNull(j) || s.Cat(j) != Cat(i)) continue;
                    total += s.Val(j);
                    if (before) below += s.Val(j);
                }
            }
            lo = below; hi = below + Val(i);
            if (MultiBar == MultiBars.Stacked100) { lo = total == 0 ? 0 : lo * 100 / total; hi = total == 0 ? 0 : hi * 100 / total; }
        }

        internal override bool ValueRange(bool horizontal, out double min, out double max)
        {
            if (!base.ValueRange(horizontal, out min, out max)) return false;
            if (horizontal == IsHorizontal)
            {
                if (UseOrigin) { min = Math.Min(min, Origin); max = Math.Max(max, Origin); }
                if (IsStacked) for (int i = 0; i < Count; ++i) { if (IsNull(i)) continue; double lo, hi; Span(i, out lo, out hi); min = Math.Min(min, Math.Min(lo, hi)); max = Math.Max(max, Math.Max(lo, hi)); }
            }
            else { double step = CatStep(); min -= step / 2; max += step / 2; }
            return true;
        }

        double CatStep()
        {
            var cats = Enumerable.Range(0, Count).Where(i => !IsNull(i)).Select(Cat).Distinct().OrderBy(v => v).ToList();
            double step = double.MaxValue;
            for (int i = 1; i < cats.Count; ++i) step = Math.Min(step, cats[i] - cats[i - 1]);
            return step == double.MaxValue || step <= 0 ? 1 : step;
        }

        internal Rectangle BarRect(int i)
        {
            var sib = Siblings();
            var groups = sib.Select(s => s.IsStacked ? s.StackGroup : -1 - sib.IndexOf(s)).Distinct().ToList();
            int n = Math.Max(1, groups.Count);
            int k = n == 1 ? 0 : Math.Max(0, groups.IndexOf(IsStacked ? StackGroup : -1 - sib.IndexOf(this)));
            double step = CatStep();
            int c0 = CatAxis.CalcPosValue(Cat(i) - step / 2), c1 = CatAxis.CalcPosValue(Cat(i) + step / 2);
            double whole = CustomBarWidth > 0 ? CustomBarWidth * n : Math.Abs(c1 - c0) * BarWidthPercent / 100.0, each = whole / n;
            double from = Math.Min(c0, c1) + (Math.Abs(c1 - c0) - whole) / 2 + k * each;
            double lo, hi; Span(i, out lo, out hi);
            int v0 = ValAxis.CalcPosValue(UseOrigin || IsStacked ? lo : ValAxis.Minimum), v1 = ValAxis.CalcPosValue(hi);
            int a = (int)from, b = Math.Max((int)(from + each), a + 1);
            return IsHorizontal ? Rectangle.FromLTRB(Math.Min(v0, v1), a, Math.Max(v0, v1), b) : Rectangle.FromLTRB(a, Math.Min(v0, v1), b, Math.Max(v0, v1));
        }

        internal override Point MarkAnchor(int i)
        {
            var r = BarRect(i);
            return IsHorizontal ? new Point(r.Right, r.Top + r.Height / 2) : new Point(r.Left + r.Width / 2, Val(i) >= Origin ? r.Top : r.Bottom);
        }

        internal override void Draw(Graphics g)
        {
            for (int i = 0; i < Count; ++i)
            {
                if (IsNull(i)) continue;
                var r = BarRect(i);
                using (var b = new SolidBrush(Fade(ValueColor(i)))) g.FillRectangle(b, r);
                if (Pen.Visible) using (var p = Pen.MakePen()) g.DrawRectangle(p, r);
            }
        }

        public override int Clicked(int x, int y)
        {
            if (chart == null) return -1;
            for (int i = Count - 1; i >= 0; --i) { if (IsNull(i)) continue; var r = BarRect(i); r.Inflate(1, 1); if (r.Contains(x, y)) return i; }
            return -1;
        }
    }

    public class Bar : CustomBar
    {
        public Bar() { }
    }

    public class HorizBar : CustomBar
    {
        public HorizBar() { }
        internal override bool IsHorizontal { get { return true; } }
        public int BarHeightPercent { get { return BarWidthPercent; } set { BarWidthPercent = value; } }
    }

    /// <summary>Bars with an error whisker of ErrorValues above (or around) each value.</summary>
    public class ErrorBar : Bar
    {
        public ErrorBar() { ErrorValues = new ValueList(this, "Error"); }
        public ValueList ErrorValues { get; private set; }
        public ErrorStyles ErrorStyle { get; set; } = ErrorStyles.Top;
        public int ErrorWidth { get; set; } = 100;
        public ChartPen ErrorPen { get; } = new ChartPen();
        internal override void AddExtra(int i) { ErrorValues.Insert(i, 0); }
        internal override void ClearExtra() { ErrorValues.Clear(); }
        internal override void CloneExtra(Series copy)
        {
            var e = (ErrorBar)copy; e.ErrorValues = new ValueList(e, "Error");
            for (int i = 0; i < ErrorValues.Count; ++i) e.ErrorValues.Insert(i, ErrorValues[i]);
        }

        internal override bool ValueRange(bool horizontal, out double min, out double max)
        {
            if (!base.ValueRange(horizontal, out min, out max)) return false;
            if (!horizontal)
                for (int i = 0; i < Count; ++i) if (!IsNull(i)) { if (ErrorStyle == ErrorStyles.Bottom) min = Math.Min(min, YValues[i] - ErrorOf(i)); else max = Math.Max(max, YValues[i] + ErrorOf(i)); }
            return true;
        }

        /// <summary>The whisker's length of point i</summary>
        internal virtual double ErrorOf(int i) { return ErrorValues[i]; }
        internal virtual bool DrawsBars { get { return true; } }

        internal override void Draw(Graphics g)
        {
            if (DrawsBars) base.Draw(g);
            using (var p = ErrorPen.MakePen())
                for (int i = 0; i < Count; ++i)
                {
                    if (IsNull(i) || !ErrorPen.Visible) continue;
                    var r = BarRect(i);
                    int cx = r.Left + r.Width / 2, hw = r.Width * ErrorWidth / 200;
                    int y = CalcYPosValue(YValues[i]);
                    bool up = ErrorStyle == ErrorStyles.Top, down = ErrorStyle == ErrorStyles.Bottom;
                    if (up) { int y1 = CalcYPosValue(YValues[i] + ErrorOf(i)); g.DrawLine(p, cx, y, cx, y1); g.DrawLine(p, cx - hw, y1, cx + hw, y1); }
                    if (down) { int y1 = CalcYPosValue(YValues[i] - ErrorOf(i)); g.DrawLine(p, cx, y, cx, y1); g.DrawLine(p, cx - hw, y1, cx + hw, y1); }
                }
        }
    }

    /// <summary>Error whiskers without bars: each point's error, by its size, above or below (ErrorStyle) its value.</summary>
    public class Error : ErrorBar
    {
        public int Add(double x, double y, double error) { int i = Add(x, y); ErrorValues[i] = error; return i; }
        internal override double ErrorOf(int i) { return Math.Abs(ErrorValues[i]); }
        internal override bool DrawsBars { get { return false; } }
    }

    /// <summary>Series drawn as a circle in the plot area: pies and donuts.</summary>
    public abstract class Circular : Series
    {
        protected Circular() { ColorEach = true; }
        public bool Circled { get; set; } = true;
        public int RotationAngle { get; set; }
        public ChartBrush Brush { get; } = new ChartBrush { Color = Color.Empty };
        public bool UniqueCustomRadius { get; set; } = true;
        public int CircleXCenter { get { var r = CircleRect; return r.Left + r.Width / 2; } }
        public int CircleYCenter { get { var r = CircleRect; return r.Top + r.Height / 2; } }
        public int XRadius { get { return CircleRect.Width / 2; } }
        internal int YRadius { get { return CircleRect.Height / 2; } }

        internal Rectangle CircleRect
        {
            get
            {
                if (chart == null) return Rectangle.Empty;
                chart.EnsureLayout();
                var cr = chart.ChartRect;
                if (Marks.Visible) cr.Inflate(-cr.Width / 8, -cr.Height / 8);
                if (!Circled) return cr;
                int d = Math.Min(cr.Width, cr.Height);
                return new Rectangle(cr.Left + (cr.Width - d) / 2, cr.Top + (cr.Height - d) / 2, d, d);
            }
        }

        internal override bool ValueRange(bool horizontal, out double min, out double max) { min = max = 0; return false; }

        /// <summary>Start angle and sweep (degrees, clockwise from three o'clock) of each slice.</summary>
        internal List<Tuple<int, float, float>> Slices()
        {
            var ret = new List<Tuple<int, float, float>>();
            double total = Enumerable.Range(0, Count).Where(i => !IsNull(i)).Sum(i => Math.Abs(YValues[i]));
            if (total <= 0) return ret;
            float a = -RotationAngle;
            for (int i = 0; i < Count; ++i)
            {
                if (IsNull(i)) continue;
                float sweep = (float)(Math.Abs(YValues[i]) / total * 360);
                ret.Add(Tuple.Create(i, a, sweep)); a += sweep;
            }
            return ret;
        }

        internal virtual int HolePercent { get { return 0; } }

        /// <summary>The slices' angles (radians, clockwise from three o'clock), one a point.</summary>
        public PieAngle[] Angles
        {
            get
            {
                var ret = Enumerable.Range(0, Count).Select(i => new PieAngle()).ToArray();
                foreach (var s in Slices())
                    ret[s.Item1] = new PieAngle { StartAngle = Norm(s.Item2 * Math.PI / 180), EndAngle = Norm((s.Item2 + s.Item3) * Math.PI / 180) };
                return ret;
            }
        }
        static double Norm(double a) { a %= 2 * Math.PI; return a < 0 ? a + 2 * Math.PI : a; }

        /// <summary>The angle (as in Angles) of pixel (x, y) seen from the centre.</summary>
        public double PointToAngle(int x, int y) { return Norm(Math.Atan2(y - CircleYCenter, x - CircleXCenter)); }

        /// <summary>The pixel at angle and radii from the centre.</summary>
        public void AngleToPos(double angle, double aXRadius, double aYRadius, out int x, out int y)
        {
            x = CircleXCenter + (int)Math.Round(aXRadius * Math.Cos(angle));
            y = CircleYCenter + (int)Math.Round(aYRadius * Math.Sin(angle));
        }

        internal override void Draw(Graphics g)
        {
            var r = CircleRect;
            if (r.Width < 2 || r.Height < 2) return;
            foreach (var s in Slices())
            {
                if (s.Item3 <= 0) continue;
                var c = Fade(ValueColor(s.Item1));
                using (var b = Brush.Solid ? (System.Drawing.Brush)new SolidBrush(c) : new HatchBrush(Brush.Style, c, Color.White)) g.FillPie(b, r, s.Item2, s.Item3);
                g.DrawPie(Pens.White, r, s.Item2, s.Item3);
            }
            if (HolePercent > 0)
            {
                var h = r; h.Inflate(-r.Width * (100 - HolePercent) / 200, -r.Height * (100 - HolePercent) / 200);
                var back = chart.Panel.Transparent ? Color.White : chart.Panel.Color;
                using (var b = new SolidBrush(back)) g.FillEllipse(b, h);
            }
        }

        internal override Point MarkAnchor(int i)
        {
            var s = Slices().FirstOrDefault(t => t.Item1 == i);
            if (s == null) return new Point(CircleXCenter, CircleYCenter);
            double ang = (s.Item2 + s.Item3 / 2) * Math.PI / 180;
            return new Point(CircleXCenter + (int)(XRadius * Math.Cos(ang)), CircleYCenter + (int)(YRadius * Math.Sin(ang)));
        }

        public override int Clicked(int x, int y)
        {
            if (chart == null || XRadius <= 0 || YRadius <= 0) return -1;
            double dx = (x - CircleXCenter) / (double)XRadius, dy = (y - CircleYCenter) / (double)YRadius, d = Math.Sqrt(dx * dx + dy * dy);
            if (d > 1 || d < HolePercent / 100.0) return -1;
            double ang = Math.Atan2(dy, dx) * 180 / Math.PI;
            foreach (var s in Slices())
            {
                double rel = ((ang - s.Item2) % 360 + 360) % 360;
                if (rel <= s.Item3) return s.Item1;
            }
            return -1;
        }
    }

    public class PieAngle
    {
        internal double StartAngle { get; set; }
        internal double EndAngle { get; set; }
        /// <summary>True when angle lies in this slice.</summary>
        public bool Contains(double angle)
        {
            return StartAngle <= EndAngle ? angle >= StartAngle && angle < EndAngle : angle >= StartAngle || angle < EndAngle;
        }
    }

    public class PieMarks
    {
        public int LegSize { get; set; }
        public bool VertCenter { get; set; }
    }

    public class PieOtherSlice
    {
        public Color Color { get; set; } = Color.Empty;
        public PieOtherStyles Style { get; set; } = PieOtherStyles.None;
        public double Value { get; set; }
        public string Text { get; set; } = "";
    }

    public class Pie : Circular
    {
        public Pie() { }
        public PieOtherSlice OtherSlice { get; } = new PieOtherSlice();
        public MultiPies MultiPie { get; set; } = MultiPies.Automatic;
        public PieMarks MarksPie { get; } = new PieMarks();
    }

    public class Donut : Pie
    {
        public Donut() { }
        internal override int HolePercent { get { return 50; } }
    }

    /// <summary>A box (rectangle, circle, line...) between (X0, Y0) and (X1, Y1) with a text inside: the series' two points.</summary>
    public class Shape : Series
    {
        public Shape() { }
        public ShapeStyles Style { get; set; } = ShapeStyles.Rectangle;
        public ChartPen Pen { get; } = new ChartPen();
        public ChartFont Font { get; } = new ChartFont();
        private string[] text = new string[0];
        /// <summary>The text lines drawn in the shape (null clears them)</summary>
        public string[] Text { get => text; set => text = value ?? new string[0]; }
        /// <summary>Where the text stands against the shape's box: a Right text ends at its right edge, a Bottom one at its bottom</summary>
        public ShapeTextHorizAlign HorizAlignment { get; set; } = ShapeTextHorizAlign.Center;
        public ShapeTextVertAlign VertAlignment { get; set; } = ShapeTextVertAlign.Center;

        void Ensure() { while (Count < 2) Add(0, 0); }
        public double X0 { get { Ensure(); return XValues[0]; } set { Ensure(); XValues[0] = value; } }
        public double Y0 { get { Ensure(); return YValues[0]; } set { Ensure(); YValues[0] = value; } }
        public double X1 { get { Ensure(); return XValues[1]; } set { Ensure(); XValues[1] = value; } }
        public double Y1 { get { Ensure(); return YValues[1]; } set { Ensure(); YValues[1] = value; } }

        internal Rectangle Bounds()
        {
            int x0 = CalcXPosValue(X0), x1 = CalcXPosValue(X1), y0 = CalcYPosValue(Y0), y1 = CalcYPosValue(Y1);
            return Rectangle.FromLTRB(Math.Min(x0, x1), Math.Min(y0, y1), Math.Max(x0, x1), Math.Max(y0, y1));
        }

        internal override void Draw(Graphics g)
        {
            if (Count < 2) return;
            var r = Bounds();
            var c = Fade(Color);
            using (var b = new SolidBrush(c))
            using (var p = Pen.MakePen())
            {
                switch (Style)
                {
                    case ShapeStyles.Line: g.DrawLine(p, CalcXPosValue(X0), CalcYPosValue(Y0), CalcXPosValue(X1), CalcYPosValue(Y1)); break;
                    default: g.FillRectangle(b, r); if (Pen.Visible) g.DrawRectangle(p, r); break;
                }
            }
            if (Text.Length > 0)
                using (var f = Font.DrawingFont) using (var tb = new SolidBrush(Font.Color))
                {
                    var s = string.Join(Environment.NewLine, Text);
                    var size = g.MeasureString(s, f);
                    float Place(float lo, float span, float len, int align) => align == 0 ? lo : align == 2 ? lo + span - len : lo + (span - len) / 2;
                    g.DrawString(s, f, tb, Place(r.Left, r.Width, size.Width, (int)HorizAlignment), Place(r.Top, r.Height, size.Height, (int)VertAlignment));
                }
        }

        public override int Clicked(int x, int y)
        {
            if (chart == null || Count < 2) return -1;
            var r = Bounds(); r.Inflate(2, 2);
            return r.Contains(x, y) ? 0 : -1;
        }
    }


    /// <summary>Arrows from (x0, y0) to (x1, y1): start in X/YValues, end in EndX/EndYValues.</summary>
    public class Arrow : Points
    {
        double pendingX, pendingY;
        public Arrow() { EndXValues = new ValueList(this, "EndX"); EndYValues = new ValueList(this, "EndY"); }
        internal ValueList EndXValues { get; private set; }
        internal ValueList EndYValues { get; private set; }
        public override List<ValueList> ValuesLists { get { return new List<ValueList> { XValues, YValues, EndXValues, EndYValues }; } }
        public int ArrowWidth { get { return Pointer.HorizSize; } set { Pointer.HorizSize = value; } }
        public int ArrowHeight { get { return Pointer.VertSize; } set { Pointer.VertSize = value; } }

        public int Add(double x0, double y0, double x1, double y1, Color color) { pendingX = x1; pendingY = y1; return Add(x0, y0, "", color); }
        internal override void AddExtra(int i) { EndXValues.Insert(i, pendingX); EndYValues.Insert(i, pendingY); }
        internal override void ClearExtra() { EndXValues.Clear(); EndYValues.Clear(); }
        internal override void CloneExtra(Series copy)
        {
            var a = (Arrow)copy; a.EndXValues = new ValueList(a, "EndX"); a.EndYValues = new ValueList(a, "EndY");
            for (int i = 0; i < EndXValues.Count; ++i) { a.EndXValues.Insert(i, EndXValues[i]); a.EndYValues.Insert(i, EndYValues[i]); }
        }

        internal override bool ValueRange(bool horizontal, out double min, out double max)
        {
            if (!base.ValueRange(horizontal, out min, out max)) return false;
            var end = horizontal ? EndXValues : EndYValues;
            foreach (var v in end) { min = Math.Min(min, v); max = Math.Max(max, v); }
            return true;
        }

        internal override void Draw(Graphics g)
        {
            for (int i = 0; i < Count; ++i)
            {
                if (IsNull(i)) continue;
                using (var p = new Pen(Fade(ValueColor(i)), Math.Max(1, Pointer.Pen.Width)))
                {
                    p.CustomEndCap = new AdjustableArrowCap(Math.Max(1, ArrowWidth / 2f), Math.Max(1, ArrowHeight / 2f));
                    g.DrawLine(p, CalcXPos(i), CalcYPos(i), CalcXPosValue(EndXValues[i]), CalcYPosValue(EndYValues[i]));
                }
            }
        }
    }
}

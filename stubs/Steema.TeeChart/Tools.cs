// Stand-in for TeeChart's chart tools (Steema.TeeChart.Tools: colour lines and bands, annotations,
// dragging marks, nearest point): each keeps its settings and paints itself on the chart.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;

namespace Steema.TeeChart.Tools
{
    public abstract class Tool
    {
        internal Chart chart;
        public bool Active { get; set; } = true;
        internal virtual bool Behind { get { return false; } }
        internal virtual void Draw(Graphics g) { }
        /// <summary>Mouse handling of the tool; true when it took the press.</summary>
        internal virtual bool MouseDown(MouseEventArgs e) { return false; }
        internal virtual bool MouseMove(MouseEventArgs e) { return false; }
        internal virtual void MouseUp(MouseEventArgs e) { }
    }

    /// <summary>The chart's tools (a non-generic list).</summary>
    public class ToolsCollection : CollectionBase
    {
        internal ToolsCollection(Chart chart) { Chart = chart; }
        internal Chart Chart { get; }
        public Tool this[int index] { get { return (Tool)List[index]; } }
        public Tool Add(Tool tool) { if (!List.Contains(tool)) List.Add(tool); return tool; }
        internal void Remove(Tool tool) { List.Remove(tool); }
        protected override void OnInsertComplete(int index, object value) { var t = (Tool)value; if (t.chart != null && t.chart != Chart) t.chart.Tools.Remove(t); t.chart = Chart; Chart.Invalidate(); }
        protected override void OnRemoveComplete(int index, object value) { ((Tool)value).chart = null; Chart.Invalidate(); }
        protected override void OnClear() { foreach (Tool t in List) t.chart = null; }
        protected override void OnClearComplete() { Chart.Invalidate(); }
    }

    /// <summary>A line across the plot area at Value of Axis.</summary>
    public class ColorLine : Tool
    {
        public Axis Axis { get; set; }
        public double Value { get; set; }
        public ChartPen Pen { get; } = new ChartPen(Color.Red);
        public bool AllowDrag { get; set; } = true;
        public bool DrawBehind { get; set; }
        public bool Draw3D { get; set; } = true;
        internal override bool Behind { get { return DrawBehind; } }

        internal override void Draw(Graphics g)
        {
            if (Axis == null || chart == null || !Pen.Visible) return;
            DrawAt(g, Axis, Value, Pen);
        }

        internal static void DrawAt(Graphics g, Axis axis, double value, ChartPen pen)
        {
            var cr = axis.Chart.ChartRect;
            int p = axis.CalcPosValue(value);
            using (var gp = pen.MakePen())
                if (axis.Horizontal) g.DrawLine(gp, p, cr.Top, p, cr.Bottom); else g.DrawLine(gp, cr.Left, p, cr.Right, p);
        }
    }

    /// <summary>A filled band across the plot area from Start to End of Axis.</summary>
    public class ColorBand : Tool
    {
        public Axis Axis { get; set; }
        public double Start { get; set; }
        public double End { get; set; }
        public ChartPen Pen { get; } = new ChartPen(Color.Black);
        public ChartBrush Brush { get; } = new ChartBrush(Color.White);
        public ColorLine StartLine { get; } = new ColorLine();
        public ColorLine EndLine { get; } = new ColorLine();
        public bool DrawBehind { get; set; } = true;
        internal override bool Behind { get { return DrawBehind; } }

        internal override void Draw(Graphics g)
        {
            if (Axis == null || chart == null) return;
            var cr = chart.ChartRect;
            int a = Axis.CalcPosValue(Start), b = Axis.CalcPosValue(End);
            var r = Axis.Horizontal ? Rectangle.FromLTRB(Math.Min(a, b), cr.Top, Math.Max(a, b), cr.Bottom) : Rectangle.FromLTRB(cr.Left, Math.Min(a, b), cr.Right, Math.Max(a, b));
            if (Brush.Visible) using (var br = Brush.MakeBrush(r)) g.FillRectangle(br, r);
            if (Pen.Visible) { ColorLine.DrawAt(g, Axis, Start, Pen); ColorLine.DrawAt(g, Axis, End, Pen); }
        }
    }

    public enum AnnotationPositions { LeftTop, RightTop }

    /// <summary>A text box on the chart, at a corner of the plot area or where CalcTempPosition puts it.</summary>
    public class Annotation : Tool
    {
        public Annotation() { }
        public string Text { get { return Shape.Text; } set { Shape.Text = value; } }
        public TextShape Shape { get; } = new TextShape();
        public StringAlignment TextAlign { get { return Shape.TextAlign; } set { Shape.TextAlign = value; } }
        public AnnotationPositions Position { get; set; } = AnnotationPositions.LeftTop;
        public int Left { get { return Shape.Left; } set { Shape.Left = value; Shape.CustomPosition = true; } }
        public int Top { get { return Shape.Top; } set { Shape.Top = value; Shape.CustomPosition = true; } }
        /// <summary>With AutoSize off (or Width/Height set), the box keeps Width x Height.</summary>
        public bool AutoSize { get; set; } = true;
        public int Width { get { return Shape.Width; } set { Shape.Width = value; AutoSize = false; } }
        public int Height { get { return Shape.Height; } set { Shape.Height = value; AutoSize = false; } }
        public Cursor Cursor { get; set; }
        public event EventHandler Click;
        internal Rectangle Box { get; private set; }
        internal void OnClick() { Click?.Invoke(this, EventArgs.Empty); }

        /// <summary>Top-left corner of the text box of size tmpW x tmpH.</summary>
        protected virtual void CalcTempPosition(out int x, out int y, int tmpW, int tmpH, int horizMargin, int vertMargin)
        {
            if (Shape.CustomPosition) { x = Shape.Left; y = Shape.Top; return; }
            var cr = chart.ChartRect;
            x = Position == AnnotationPositions.RightTop ? cr.Right - tmpW - horizMargin : cr.Left + horizMargin;
            y = cr.Top + vertMargin;
        }

        internal override void Draw(Graphics g)
        {
            if (!Shape.Visible || chart == null) return;
            var s = Shape.MeasureText(g, Text);
            int w = AutoSize ? s.Width + 6 : Shape.Width, h = AutoSize ? s.Height + 4 : Shape.Height, x, y;
            int keepW = Shape.Width, keepH = Shape.Height;
            CalcTempPosition(out x, out y, w, h, 4, 4);
            Box = new Rectangle(x, y, w, h);
            Shape.DrawText(g, Text, Box, TextAlign, StringAlignment.Center);
            Shape.Width = keepW; Shape.Height = keepH;
        }
    }

    /// <summary>Lets the mouse move the marks of the series.</summary>
    public class DragMarks : Tool
    {
        Series dragSeries; int dragIndex = -1; Point grip;

        internal override bool MouseDown(MouseEventArgs e)
        {
            if (chart == null || e.Button != MouseButtons.Left) return false;
            using (var bmp = new Bitmap(1, 1))
            using (var g = Graphics.FromImage(bmp))
                foreach (var s in chart.Series.Where(s => s.Active && s.Marks.Visible))
                    for (int i = 0; i < s.Count; ++i)
                    {
                        if (s.IsNull(i)) continue;
                        var r = s.MarkBounds(g, i, s.MarkText(i));
                        if (!r.Contains(e.Location)) continue;
                        dragSeries = s; dragIndex = i; grip = new Point(e.X - r.Left, e.Y - r.Top);
                        return true;
                    }
            return false;
        }
        internal override bool MouseMove(MouseEventArgs e)
        {
            if (dragSeries == null) return false;
            dragSeries.Marks.Positions[dragIndex] = new Point(e.X - grip.X, e.Y - grip.Y);
            chart.Invalidate();
            return true;
        }
        internal override void MouseUp(MouseEventArgs e) { dragSeries = null; dragIndex = -1; }
    }

    /// <summary>Finds the point of Series nearest to the mouse.</summary>
    public class NearestPoint : Tool
    {
        public NearestPoint(Series s) { Series = s; }
        public Series Series { get; set; }
        public int Point { get; private set; } = -1;
        public ChartPen Pen { get; } = new ChartPen(Color.Blue);
        public ChartBrush Brush { get; } = new ChartBrush(Color.White);
        public bool DrawLine { get; set; } = true;

        /// <summary>The index of the point of Series nearest to p, or -1.</summary>
        internal int GetNearestPoint(Point p)
        {
            if (Series == null || Series.Chart == null) return -1;
            int best = -1; double bd = double.MaxValue;
            for (int i = 0; i < Series.Count; ++i)
            {
                if (Series.IsNull(i)) continue;
                double dx = Series.CalcXPos(i) - p.X, dy = Series.CalcYPos(i) - p.Y, d = dx * dx + dy * dy;
                if (d < bd) { bd = d; best = i; }
            }
            return best;
        }

        internal override bool MouseMove(MouseEventArgs e) { Point = GetNearestPoint(e.Location); return false; }
    }
}

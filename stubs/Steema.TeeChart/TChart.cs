// Stand-in for TeeChart's WinForms chart control (Steema.TeeChart.TChart): a Control over a Chart
// that paints it, zooms by dragging a rectangle, pans with the other button, and raises ClickSeries
// for the series point under a click.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;

namespace Steema.TeeChart
{
    public class TChart : Control, IChart
    {
        public delegate void SeriesEventHandler(object sender, Series s, int valueIndex, MouseEventArgs e);

        Point? zoomStart, panStart; Rectangle zoomBox; bool dragged; Tool mouseTool; Series hover;

        public TChart()
        {
            Chart = new Chart { Parent = this };
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true);
            Chart.Zoomed += (s, e) => Zoomed?.Invoke(this, e);
            Chart.UndoneZoom += (s, e) => UndoneZoom?.Invoke(this, e);
            Chart.Scrolled += (s, e) => Scroll?.Invoke(this, e);
            Chart.GetAxisLabel += (s, e) => GetAxisLabel?.Invoke(this, e);
            Chart.BeforeDraw += (s, g) => BeforeDraw?.Invoke(this, g);
            Chart.AfterDraw += (s, g) => AfterDraw?.Invoke(this, g);
        }

        [Browsable(false)] public Chart Chart { get; }
        public Aspect Aspect { get { return Chart.Aspect; } }
        public Axes Axes { get { return Chart.Axes; } }
        public SeriesCollection Series { get { return Chart.Series; } }
        public ToolsCollection Tools { get { return Chart.Tools; } }
        public Walls Walls { get { return Chart.Walls; } }
        public Header Header { get { return Chart.Header; } }
        public Header SubHeader { get { return Chart.SubHeader; } }
        public Header Footer { get { return Chart.Footer; } }
        public Header SubFooter { get { return Chart.SubFooter; } }
        public TeePanel Panel { get { return Chart.Panel; } }
        public Legend Legend { get { return Chart.Legend; } }
        public Zoom Zoom { get { return Chart.Zoom; } }
        public Scroll Panning { get { return Chart.Panning; } }
        public BufferStyle BufferStyle { get; set; } = BufferStyle.DoubleBuffer;

        public event SeriesEventHandler ClickSeries;
        public event GetAxisLabelEventHandler GetAxisLabel;
        public event PaintChartEventHandler BeforeDraw, AfterDraw;
        public event EventHandler Zoomed, UndoneZoom, Scroll;

        /// <summary>The chart drawn into a new bitmap of the given size.</summary>
        public Bitmap Bitmap(int width, int height)
        {
            var bmp = new Bitmap(Math.Max(1, width), Math.Max(1, height));
            using (var g = System.Drawing.Graphics.FromImage(bmp)) Chart.Draw(g, new Rectangle(0, 0, bmp.Width, bmp.Height));
            return bmp;
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            // The axes' pixel mapping follows the new size before the next paint.
            if (Width > 0 && Height > 0) { Chart.Width = ClientSize.Width; Chart.Height = ClientSize.Height; }
            base.OnSizeChanged(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Chart.Draw(e.Graphics, ClientRectangle);
            if (zoomStart.HasValue && dragged)
                using (var p = Zoom.Pen.MakePen()) e.Graphics.DrawRectangle(p, zoomBox);
            base.OnPaint(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            dragged = false;
            mouseTool = Tools.Cast<Tool>().FirstOrDefault(t => t.Active && t.MouseDown(e));
            if (mouseTool != null) return;
            if (Zoom.Allow && e.Button == Zoom.MouseButton) zoomStart = e.Location;
            else if (Panning.Allow != ScrollModes.None && e.Button == Panning.MouseButton) panStart = e.Location;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (mouseTool != null) { mouseTool.MouseMove(e); return; }
            foreach (var t in Tools.Cast<Tool>().Where(t => t.Active)) t.MouseMove(e);
            if (!zoomStart.HasValue && !panStart.HasValue) Hover(e.Location);
            if (zoomStart.HasValue)
            {
                var s = zoomStart.Value;
                zoomBox = Rectangle.FromLTRB(Math.Min(s.X, e.X), Math.Min(s.Y, e.Y), Math.Max(s.X, e.X), Math.Max(s.Y, e.Y));
                dragged |= zoomBox.Width > 2 || zoomBox.Height > 2;
                Invalidate();
            }
            else if (panStart.HasValue && e.Location != panStart.Value)
            {
                dragged = true;
                var s = panStart.Value;
                foreach (var a in Axes.All.Where(a => a.HasSeries))
                {
                    if (a.Horizontal ? Panning.Allow == ScrollModes.Vertical : Panning.Allow == ScrollModes.Horizontal) continue;
                    int from = a.Horizontal ? s.X : s.Y, to = a.Horizontal ? e.X : e.Y;
                    double d = a.CalcPosPoint(from) - a.CalcPosPoint(to);
                    a.SetMinMax(a.Minimum + d, a.Maximum + d);
                }
                panStart = e.Location;
                Invalidate();
                Chart.OnScroll();
            }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (mouseTool != null) { mouseTool.MouseUp(e); mouseTool = null; dragged = true; }
            if (zoomStart.HasValue)
            {
                var s = zoomStart.Value; zoomStart = null;
                if (dragged)
                {
                    // Dragging right and down zooms into the box; any other way goes back to the former ranges.
                    if (e.X > s.X && e.Y > s.Y && Math.Max(zoomBox.Width, zoomBox.Height) >= Zoom.MinPixels) Zoom.ZoomRect(zoomBox);
                    else if (e.X < s.X || e.Y < s.Y) Zoom.Undo();
                    Invalidate();
                }
            }
            panStart = null;
            base.OnMouseUp(e);
        }

        /// <summary>Series MouseEnter/MouseLeave and the cursors of the series or annotation under the mouse.</summary>
        void Hover(Point p)
        {
            var note = Tools.OfType<Annotation>().LastOrDefault(a => a.Active && a.Cursor != null && a.Box.Contains(p));
            if (note == null && hover == null && !Series.Any(s => s.HasMouseEvents)) return;
            var s2 = Series.Reverse().FirstOrDefault(s => s.Active && s.HasMouseEvents && s.Clicked(p.X, p.Y) >= 0);
            if (s2 != hover)
            {
                if (hover != null) hover.OnMouseLeave();
                hover = s2;
                if (hover != null) hover.OnMouseEnter();
            }
            Cursor = note != null ? note.Cursor : hover != null && hover.Cursor != null ? hover.Cursor : Cursors.Default;
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            var s = Series.Reverse().FirstOrDefault(x => x.Active && x.Clicked(e.X, e.Y) >= 0);
            if (s != null) s.OnDblClick(e);
            base.OnMouseDoubleClick(e);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            if (!dragged && Legend.CheckBoxes)
            {
                var row = Legend.Items.FirstOrDefault(i => i.Series != null && i.Row.Contains(e.Location));
                if (row != null) { row.Series.Active = !row.Series.Active; Invalidate(); }
            }
            if (!dragged) foreach (var a in Tools.OfType<Annotation>().Where(a => a.Active && a.Box.Contains(e.Location)).ToList()) a.OnClick();
            if (!dragged) Series.Reverse().FirstOrDefault(x => x.Active && x.Clicked(e.X, e.Y) >= 0)?.OnClick(e);
            if (!dragged && ClickSeries != null)
            {
                foreach (var s in Series.Reverse().Where(s => s.Active))
                {
                    int i = s.Clicked(e.X, e.Y);
                    if (i >= 0) { ClickSeries(this, s, i, e); break; }
                }
            }
            base.OnMouseClick(e);
        }
    }
}

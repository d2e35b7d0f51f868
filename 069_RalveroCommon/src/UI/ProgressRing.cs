using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// A busy indicator: Count segments on a ring (RingRatio: inner over outer radius, AngleGap degrees
    /// between segments), one lit segment turning once every Duration seconds while IsLoading.
    /// </summary>
    public class ProgressRing : Control
    {
        private readonly Timer _timer = new Timer { Interval = 50 };
        private readonly DateTime _start = DateTime.Now;
        private bool _isLoading;

        public ProgressRing()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.ResizeRedraw | ControlStyles.UserPaint | ControlStyles.SupportsTransparentBackColor, true);
            _timer.Tick += (s, e) => Invalidate();
        }

        [DefaultValue(12)] public int Count { get; set; } = 12;
        [DefaultValue(5D)] public double AngleGap { get; set; } = 5;
        /// <summary>Seconds per turn</summary>
        [DefaultValue(1.5D)] public double Duration { get; set; } = 1.5;
        [DefaultValue(0.75D)] public double RingRatio { get; set; } = 0.75;
        public Color RingFillColor { get; set; } = Color.FromArgb(51, 153, 255);
        public Color RingStrokeColor { get; set; } = Color.Transparent;

        public bool IsLoading
        {
            get => _isLoading;
            set
            {
                _isLoading = value;
                _timer.Enabled = value && !DesignMode;
                Invalidate();
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _timer.Dispose();
            base.Dispose(disposing);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (!IsLoading || Count <= 0) return;
            float outer = Math.Min(ClientSize.Width, ClientSize.Height) / 2f - 1;
            if (outer <= 2) return;
            float inner = (float)(outer * Math.Max(0, Math.Min(0.95, RingRatio)));
            var center = new PointF(ClientSize.Width / 2f, ClientSize.Height / 2f);
            double sweep = 360.0 / Count;
            var turn = Duration > 0 ? (DateTime.Now - _start).TotalSeconds / Duration % 1.0 : 0;
            int lit = (int)(turn * Count) % Count;
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
            for (int i = 0; i < Count; i++)
            {
                // Segments fade behind the lit one, like a tail.
                int age = (lit - i + Count) % Count;
                int alpha = Math.Max(30, 255 - age * 255 / Count);
                float start = (float)(i * sweep - 90 + AngleGap / 2);
                float angle = (float)Math.Max(1, sweep - AngleGap);
                using (var path = new GraphicsPath())
                {
                    path.AddArc(center.X - outer, center.Y - outer, outer * 2, outer * 2, start, angle);
                    path.AddArc(center.X - inner, center.Y - inner, inner * 2, inner * 2, start + angle, -angle);
                    path.CloseFigure();
                    using (var brush = new SolidBrush(Color.FromArgb(alpha * RingFillColor.A / 255, RingFillColor)))
                        e.Graphics.FillPath(brush, path);
                    if (RingStrokeColor.A > 0)
                        using (var pen = new Pen(RingStrokeColor)) e.Graphics.DrawPath(pen, path);
                }
            }
        }
    }
}

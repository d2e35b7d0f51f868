using System.Drawing;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>A small triangle pointing to a side (the splitters' collapse arrow): dark on a light background, light on a dark one</summary>
    public class ArrowImage
    {
        private DockStyle _direction = DockStyle.Top;

        public bool IsDark { get; set; }

        public void SetDirection(DockStyle direction) => _direction = direction;

        /// <summary>The arrow in a square of the size</summary>
        public Image Get(int size)
        {
            size = System.Math.Max(size, 3);
            var bmp = new Bitmap(size, size);
            using (var g = Graphics.FromImage(bmp))
            using (var brush = new SolidBrush(IsDark ? Color.FromArgb(64, 64, 64) : Color.FromArgb(220, 220, 220)))
            {
                g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                float m = size * 0.2f, c = size / 2f, e = size - m;
                PointF[] pts;
                switch (_direction)
                {
                    case DockStyle.Bottom: pts = new[] { new PointF(m, m), new PointF(e, m), new PointF(c, e) }; break;
                    case DockStyle.Left: pts = new[] { new PointF(e, m), new PointF(e, e), new PointF(m, c) }; break;
                    case DockStyle.Right: pts = new[] { new PointF(m, m), new PointF(m, e), new PointF(e, c) }; break;
                    default: pts = new[] { new PointF(m, e), new PointF(e, e), new PointF(c, m) }; break;
                }
                g.FillPolygon(brush, pts);
            }
            return bmp;
        }
    }
}

using System.Drawing;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>A label whose text is drawn turned by Angle degrees (clockwise) about its centre</summary>
    public class RotatableLabel : Label
    {
        public float Angle { get; set; }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (Angle == 0)
            {
                base.OnPaint(e);
                return;
            }
            var g = e.Graphics;
            g.TranslateTransform(Width / 2f, Height / 2f);
            g.RotateTransform(Angle);
            var size = g.MeasureString(Text, Font);
            using (var brush = new SolidBrush(ForeColor))
                g.DrawString(Text, Font, brush, -size.Width / 2, -size.Height / 2);
            g.ResetTransform();
        }
    }
}

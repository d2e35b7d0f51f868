using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using GalleVio;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// The legend of the operation states drawn in a time chart or a machine map: a box in each
    /// state's colour (OperationTypeColorMixIn) and its name, side by side. Draw(forImage) repaints it;
    /// for an image the background is white.
    /// </summary>
    public class OperationTypeLegend : UserControl
    {
        /// <summary>The states shown: the working, feed, other, pause, stop, planned stop and power-off states</summary>
        private static readonly OperationType[] Types =
        {
            OperationType.Cut, OperationType.FastFeed, OperationType.Other, OperationType.Pause,
            OperationType.Stop, OperationType.PlanStop, OperationType.PcPowerOff,
        };

        private bool ForImage;

        public OperationTypeLegend()
        {
            DoubleBuffered = true;
        }

        /// <summary>Only the states of a running program</summary>
        [DefaultValue(false)]
        public bool IsPrgExecOnly { get; set; }

        [DefaultValue(false)]
        public bool MachineImageVisible { get; set; }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public MachineMajorType? MajorType { get; set; }

        public void Draw(bool forImage)
        {
            ForImage = forImage;
            Invalidate();
            Update();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (ForImage)
            {
                e.Graphics.Clear(Color.White);
            }
            var x = 2;
            var box = Font.Height - 2;
            foreach (var type in Types.Where(t => IsPrgExecOnly == false || t != OperationType.PcPowerOff))
            {
                using (var brush = new SolidBrush(type.GraphColor()))
                {
                    e.Graphics.FillRectangle(brush, x, (Height - box) / 2, box, box);
                }
                x += box + 3;
                var name = type.Name();
                TextRenderer.DrawText(e.Graphics, name, Font, new Point(x, (Height - Font.Height) / 2), ForeColor);
                x += TextRenderer.MeasureText(name, Font).Width + 10;
            }
        }
    }
}

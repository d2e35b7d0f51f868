using System.Linq;
using System.Windows.Media;

namespace Ralvero.Common.Wpf
{
    public static class BrushMixIn
    {
        /// <summary>
        /// The brush's colour for a WinForms control: a solid brush's colour, a gradient's first
        /// stop, transparent for any other brush.
        /// </summary>
        public static System.Drawing.Color ToDrawingColor(this Brush brush)
        {
            var color = (brush as SolidColorBrush)?.Color
                ?? (brush as GradientBrush)?.GradientStops.FirstOrDefault()?.Color
                ?? Colors.Transparent;
            return System.Drawing.Color.FromArgb(color.A, color.R, color.G, color.B);
        }

        /// <summary>A WinForms colour as a WPF brush</summary>
        public static SolidColorBrush ToSolidColorBrush(this System.Drawing.Color color) =>
            new SolidColorBrush(Color.FromArgb(color.A, color.R, color.G, color.B));
    }
}

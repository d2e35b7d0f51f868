using System.Drawing;
using System.Windows.Forms;
using Steema.TeeChart;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>The viewer's settings for TeeChart graphs: zooming and axes in the theme's colours</summary>
    public static class TChartExMixIn
    {
        /// <summary>Zooming as the viewer's graphs do it: drag with the left button across the time (horizontal) axis</summary>
        public static void SetParam(Zoom zoom)
        {
            zoom.Allow = true;
            zoom.Direction = ZoomDirections.Horizontal;
            zoom.MouseButton = MouseButtons.Left;
            zoom.Animated = false;
            zoom.Pen.Color = Gui.AccentColor;
        }

        /// <summary>Gives an axis (e.g. one added with AddAxis) the theme's line, grid and text colours</summary>
        public static void Init(Axis axis)
        {
            axis.AxisPen.Color = Gui.GraphLineColor;
            axis.Grid.Color = Gui.GraphGridColor;
            axis.Labels.Font.Color = Gui.GraphTextColor;
            axis.Title.Font.Color = Gui.GraphTextColor;
        }
    }
}

using System.Collections.Generic;
using System.Drawing;
using Steema.TeeChart;

namespace Ralvero.Common.UI
{
    /// <summary>Chart settings in one call, as the charts' Init methods use them.</summary>
    public static class TeeChartParamMixIn
    {
        /// <summary>Margins in pixels; null keeps that side's margin.</summary>
        public static void SetMargin(this TeePanel panel, int? left, int? top, int? right, int? bottom)
        {
            panel.MarginUnits = PanelMarginUnits.Pixels;
            if (left.HasValue) { panel.MarginLeft = left.Value; }
            if (top.HasValue) { panel.MarginTop = top.Value; }
            if (right.HasValue) { panel.MarginRight = right.Value; }
            if (bottom.HasValue) { panel.MarginBottom = bottom.Value; }
        }

        /// <summary>Zooming by dragging with the left button, kept in the history for undoing.</summary>
        public static void SetParam(this Zoom zoom)
        {
            zoom.Allow = true;
            zoom.History = true;
            zoom.Animated = false;
            zoom.MouseButton = System.Windows.Forms.MouseButtons.Left;
        }

        /// <summary>Shown or not, with a fixed range (and step when given).</summary>
        public static void SetParam(this Axis axis, bool visible, double min, double max, double? increment = null)
        {
            axis.Visible = visible;
            axis.Automatic = false;
            axis.SetMinMax(min, max);
            if (increment.HasValue) { axis.Increment = increment.Value; }
        }

        public static void SetParam(this AxisLabels labels, bool? visible, float? fontSize)
        {
            if (visible.HasValue) { labels.Visible = visible.Value; }
            if (fontSize.HasValue) { labels.Font.SizeFloat = fontSize.Value; }
        }

        public static void SetParam(this AxisTitle title, bool? visible, float? fontSize, string text = null)
        {
            if (visible.HasValue) { title.Visible = visible.Value; }
            if (fontSize.HasValue) { title.Font.SizeFloat = fontSize.Value; }
            if (text != null) { title.Text = text; }
        }

        /// <summary>AdjustMax with a margin of a tenth of the range.</summary>
        public static void AdjustMax(this Axis axis) { axis.AdjustMax(0.1D); }
        public static void AdjustMax(this IEnumerable<Axis> axes) { axes.AdjustMax(0.1D); }

        /// <summary>AdjustMax from the minimum limitMin.</summary>
        public static void AdjustMax(this Axis axis, double margin, double limitMin) { axis.AdjustMax(margin, limitMin, double.NaN, false); }

        /// <summary>AdjustDiv into num divisions.</summary>
        public static void AdjustDiv(this Axis axis, int num) { axis.AdjustDiv(num, 0D); }

        /// <summary>The standard colour of the next series added to the chart.</summary>
        public static Color GetStandardColor(this TChart chart) { return chart.GetStandardColor(chart.Series.Count); }
    }
}

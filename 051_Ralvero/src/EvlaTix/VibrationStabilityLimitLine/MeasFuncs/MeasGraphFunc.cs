/*
 * Three helpers each replace a TChartEx's series with one CornflowerBlue line of value against
 * freq, then set the Y axis for that kind of data. They keep no state of their own, so callers can
 * redraw the same chart any number of times.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.UI;

namespace EvlaTix.VibrationStabilityLimitLine.MeasFuncs
{
    internal static class MeasGraphFunc
    {
        internal static void DrawTopologyGraph(
            TChartEx graph,
            List<double> freq,
            List<double> value
            )
        {
            // Clearing first means repeated calls show only the newest line instead of stacking
            // them.
            graph.Series.Clear();
            graph.AddLineSeries(freq, value, System.Drawing.Color.CornflowerBlue);

            //グラフ表示の更新処理
            graph.YAxis.Automatic = false;
            // Fixing the range at -180 to 180 stops the axis rescaling with each new data set.
            graph.YAxis.Minimum = -180;
            graph.YAxis.Maximum = 180;
        }

        /// <summary>
        /// Declared with this, so it can be called as graph.DrawComplianceGraph(freq, value).
        /// </summary>
        internal static void DrawComplianceGraph(this
            TChartEx graph,
            List<double> freq,
            List<double> value
            )
        {
            graph.Series.Clear();
            graph.AddLineSeries(freq, value, System.Drawing.Color.CornflowerBlue);

            //グラフ表示の更新処理
            graph.YAxis.Logarithmic = true;
            graph.YAxis.Labels.Exponent = true;
            graph.YAxis.Labels.ValueFormat = "#.0 x10 E+0";
        }

        internal static void DrawCoherenceGraph(
            TChartEx graph, 
            List<double> freq,
             List<double> value
            )
        {
            graph.Series.Clear();
            graph.AddLineSeries(freq, value, System.Drawing.Color.CornflowerBlue);

            //グラフ表示の更新処理
            graph.YAxis.Automatic = false;
            // Fixed at 0 to 1, so curves from different runs share one scale.
            graph.YAxis.Minimum = 0;
            graph.YAxis.Maximum = 1;
        }

    }
}

/*
 * Makes one chart show the same visible range as another by copying only the minimum and maximum
 * of both axes from the source chart; all other axis settings stay unchanged.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;


using Color = System.Windows.Media.Color;
using DateTime = System.DateTime;
using Panel = System.Windows.Forms.Panel;


namespace EvlaTix.HighSpeedSamplingPlugin.Edit.SamplingSettingPage
{
    static class TChartExMixin
    {
        public static void CopyScaleXy(this TChartEx graph, TChartEx src)
        {
            graph.XAxis.Minimum = src.XAxis.Minimum;
            graph.XAxis.Maximum = src.XAxis.Maximum;
            graph.YAxis.Minimum = src.YAxis.Minimum;
            graph.YAxis.Maximum = src.YAxis.Maximum;
        }
    }
}

using System.Drawing;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Steema.TeeChart.Styles;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
    /// <summary>
    /// The forecast graph of the sequence's graph source: the processing time of each column (a month, or a place in
    /// one month) in bars, red where a machine is overloaded, the capacity as a line and the quantity on the right
    /// axis; a click on a column offers the sequence's next steps for it.
    /// </summary>
    internal class AutoForecastGraph : UserControl
    {
        private readonly TChartEx graph = new TChartEx { Dock = DockStyle.Fill, Name = "chart" };
        private AutoForecastSeq _Seq;

        public AutoForecastGraph()
        {
            graph.Aspect.View3D = false;
            graph.Legend.Visible = true;
            graph.Walls.Back.Brush.Color = Color.White;
            Controls.Add(graph);
            // a click on any mark of a column (its bar, capacity or quantity) offers the column's next steps
            graph.ClickSeries += (s, series, index, e) =>
            {
                if (index < _Seq.GraphSource.Series.Tags.Count)
                    _Seq.ShowGraphActions(_Seq.GraphSource.Series.Tags[index]);
            };
            if (Program.IsDesignMode) return;
            Gui.Init(this);
        }

        public void Init(AutoForecastSeq seq) => _Seq = seq;

        /// <summary>The graph as the sequence's graph source holds it now</summary>
        public void Draw()
        {
            graph.Series.Clear();
            var series = _Seq.GraphSource.Series;
            if (series.IsValid)
            {
                var bar = graph.AddBarSeries(new double[0], new double[0], new string[0], Color.SteelBlue);
                bar.Title = ResStr(1);
                bar.Marks.Visible = false;
                bar.ColorEach = true;
                for (var i = 0; i < series.Count; i++)
                    bar.Add(series.XValues[i], series.ProcessTimeSeries[i], series.XLabels[i], series.OverloadSeries[i] ? Color.Red : Color.SteelBlue);
                graph.AddLineAndPointsSeries(series.XValues, series.CapacitySeries, Color.Orange).Title = ResStr(2);
                var quantity = graph.AddLineAndPointsSeries(series.XValues, series.QuantitySeries, Color.SeaGreen);
                quantity.Title = ResStr(3);
                quantity.VertAxis = Steema.TeeChart.Styles.VerticalAxis.Right;
            }
            graph.Refresh();
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AutoForecastGraph), no);
    }
}

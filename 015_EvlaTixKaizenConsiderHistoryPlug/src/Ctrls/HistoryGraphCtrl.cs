using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.KaizenApps;
using Steema.TeeChart;
using Steema.TeeChart.Styles;

namespace EvlaTix.KaizenConsiderHistoryPlugin.Ctrls
{
    /// <summary>
    /// The history's graph: the applied improvements of each date stacked by potential kind, and their running total
    /// on the right axis.
    /// </summary>
    public class HistoryGraphCtrl : UserControl
    {
        private KaizenConsiderHistorySeq Seq { get; set; }
        internal TChart Chart { get; } = new TChart { Dock = DockStyle.Fill };

        public HistoryGraphCtrl()
        {
            Controls.Add(Chart);
        }

        public void Init(KaizenConsiderHistorySeq seq)
        {
            Seq = seq;
        }

        public void Draw(SkinCancelableProgressArgs args)
        {
            var data = Seq.GraphData;
            Chart.Series.Clear();
            foreach (var type in PotentialItemTypeMixIn.GetAll())
            {
                var bar = new Bar { Title = type.Name(), MultiBar = MultiBars.Stacked, Color = type.GetBarGraphColor() };
                data.Indexes.ForEach(i => bar.Add(i, data.ImpPerformances[type].Values.ElementAt(i), data.Labels[i]));
                Chart.Series.Add(bar);
            }
            var line = new Line { Title = GraphValueType.CumulativeImpPerformance.Name(),
                Color = GraphValueType.CumulativeImpPerformance.GetGraphColor(), VertAxis = VerticalAxis.Right };
            data.Indexes.ForEach(i => line.Add(i, data.CumulativeImpPerformances.Values.ElementAt(i), data.Labels[i]));
            Chart.Series.Add(line);
            Chart.Axes.Left.Title.Text = GraphValueType.ImpPerformance.Name();
            Chart.Axes.Right.Title.Text = GraphValueType.CumulativeImpPerformance.Name();
            Chart.Axes.Bottom.Title.Text = GraphValueType.ConsiderDate.Name();
        }
    }
}

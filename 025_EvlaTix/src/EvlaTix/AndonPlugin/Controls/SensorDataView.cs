using System;
using System.ComponentModel;
using System.Threading.Tasks;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using Steema.TeeChart.Styles;

namespace EvlaTix.AndonPlugin.Controls
{
    /// <summary>The selected machine's sensor values of today, every 10 minutes, as one line a sensor</summary>
    internal class SensorDataView : AndonViewBase
    {
        private readonly TChartEx graph = new TChartEx { Dock = DockStyle.Fill };

        public SensorDataView()
        {
            Controls.Add(graph);
            if (Program.IsDesignMode) return;
            Gui.Init(this);
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override string Name => ResStr(1);

        protected override TimeSpan RefreshInterval => TimeSpan.FromMinutes(10);

        protected override async Task DrawInner()
        {
            var mc = Andon.SelectedMc.Info;
            var result = await Task.Run(() => new DataResultFor10MinuteSteps(mc, DateTime.Now));
            graph.Series.Clear();
            var times = result.ValidTimes;
            foreach (var (type, item) in result.Items)
            {
                var line = new Line { Title = item.NameAndUnit };
                graph.Series.Add(line);
                for (var i = 0; i < times.Count; i++)
                {
                    var value = item.Values.ValueOrDefault(i);
                    if (value.IsValue()) line.Add(times[i].TotalHours, value);
                }
            }
            graph.Refresh();
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(SensorDataView), no);
    }
}

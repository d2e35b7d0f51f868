using System;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.UI;

namespace EvlaTix.EnOceanSensorDataPlugin
{
    /// <summary>
    /// The sensor values over the day: one line per trend shown (of the day, the sum or the average of the days,
    /// or, for all days, one line per day and trend), the time of day along the bottom.
    /// </summary>
    internal class DataGraph : UserControl
    {
        private readonly TChartEx chart = new TChartEx { Dock = DockStyle.Fill };
        private DataSeq Seq { get; set; }

        public DataGraph()
        {
            Controls.Add(chart);
            chart.Aspect.View3D = false;
            chart.Legend.Visible = true;
        }

        public void Init(DataSeq seq)
        {
            Seq = seq;
            chart.Axes.Bottom.Title.Text = ViewerPlugin.ResStr.Get(nameof(DataGraph), 1);
        }

        /// <summary>The series of the lines drawn</summary>
        internal System.Collections.Generic.List<Steema.TeeChart.Styles.Series> Lines => chart.GetSeriesList();

        public void Draw()
        {
            chart.Series.Clear();
            if (Seq == null || Seq.Results.IsValid == false) return;
            var results = !Seq.IsDayMode && Seq.GraphType == GraphType.AllDays ? Seq.Results.Items : new[] { Seq.Result }.ToList();
            var index = 0;
            foreach (var config in Seq.VisibleGraphItemConfigs)
            {
                foreach (var result in results.Where(x => x.Items.ContainsKey(config.TrendType)))
                {
                    var item = result.Items[config.TrendType];
                    var hours = result.Times.Select(x => x.TotalHours);
                    var line = chart.AddLineSeries(hours, item.Values.Select(x => (double)x), chart.GetStandardBarColor(index++));
                    line.Title = item.NameAndUnit + (results.Count > 1 ? " " + result.DateOnly.ToString("MM/dd") : "");
                    line.SetNullIfNaN();
                }
            }
        }
    }
}

using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.ToolLifeMonitor.LifeCharts;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Steema.TeeChart.Styles;

namespace EvlaTix.ToolLifeMonitor.Forms
{
    /// <summary>
    /// One machine's chart in ChartViewCtrl: its tools (the most worn, rows) over its coming schedules (time), each process
    /// drawn as a bar coloured by where the tool's life limit falls (ChartsSeq.CalcToolWearRate).
    /// </summary>
    public partial class ChartViewChildCtrl : UserControl
    {
        public const int BaseCtrlSize = 200;

        private readonly Label lblMc = new Label { Dock = DockStyle.Top, Height = 20 };
        private readonly TChartEx chart = new TChartEx { Dock = DockStyle.Fill };
        private McIdInfo McInfo;
        private ToolMonitorSeq MonitorSeq;

        public ChartViewChildCtrl()
        {
            Controls.Add(chart);
            Controls.Add(lblMc);
        }

        internal void Init(McIdInfo mcInfo, ToolMonitorSeq seq)
        {
            McInfo = mcInfo;
            MonitorSeq = seq;
            lblMc.Text = ResStr(1).FormatStr(mcInfo.Name);
        }

        public void DrawChart()
        {
            chart.Series.Clear();
            var schedules = MonitorSeq.ChartsSeq.McIdSchedulePair[McInfo];
            var tools = MonitorSeq.ChartsSeq.CalcToolWearRate(McInfo.McId, schedules, MonitorSeq.GetTargetToolLife(McInfo.McId));
            var row = 0;
            foreach (var tool in tools.Values)
            {
                foreach (var info in tool.Charts)
                {
                    var bar = chart.AddAnyLineSeries(new[] { info.ProcessStart.ToOADate(), info.ProcessEnd.ToOADate() }, new[] { row, row }, StateColor(info.LifeState));
                    bar.Title = tool.ToolNo;
                    bar.LinePen.Width = 8;
                }
                row++;
            }
            chart.XAxis.Labels.DateTimeFormat = "MM/dd HH:mm";
            var now = DateTime.Now;
            chart.XAxis.SetMinMax(now.AddHours(MonitorSeq.ChartMinHour).ToOADate(), now.AddHours(MonitorSeq.ChartMaxHour).ToOADate());
            chart.Header.Text = tools.Count == 0 ? ResStr(2) : "";
        }

        private static Color StateColor(ToolLifeStateType state) => state switch
        {
            ToolLifeStateType.AlreadyLimitOver => Color.Red,
            ToolLifeStateType.LimitOverInProcess => Color.Orange,
            _ => Color.LimeGreen,
        };

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ChartViewChildCtrl), no);
    }
}

/*
 * Shows one chart control per machine, stacked under a toolbar with an hour-range pair and a
 * refresh button. Draw reloads schedule data through MonitorSeq, sorts the machine/schedule pairs
 * and sizes Graphs to match before initializing and drawing each child. The editor copies
 * ChartConfig's hour values into and out of the two numeric boxes. MonitorSeq must be assigned
 * before Draw, Init or any editor event, because ChartsSeq and ChartConfig both read through it.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL;
using EvlaTix.ToolLifeMonitor.LifeCharts;
using System;
using System.Linq;
using System.Windows.Forms;

using static Ralvero.Common.Data.DecimalMixIn;
using static Ralvero.Common.Data.IListMixIn;

namespace EvlaTix.ToolLifeMonitor.Forms
{
    public partial class ChartViewCtrl : UserControl
    {
        internal ToolMonitorSeq MonitorSeq { get; set; }
        internal ChartsSeq ChartsSeq => MonitorSeq.ChartsSeq;

        public ControlList<ChartViewChildCtrl> Graphs { get; }

        private ChartConfig ChartConfig => MonitorSeq.Config.ChartConfig;

        public ChartViewCtrl()
        {
            InitializeComponent();

            kmButton1.Text = ResStr(1);
            label5.Text = ResStr(2);
            label4.Text = ResStr(3);
            label3.Text = ResStr(4);
            label1.Text = ResStr(5);

            Graphs = new ControlList<ChartViewChildCtrl>(pnlGraphs)
            {
                CtlInitMathod = (ChartViewChildCtrl ctrl) =>
                {
                    // Top docking stacks the children vertically inside the auto-scrolling
                    // pnlGraphs, each at the fixed base height.
                    ctrl.Dock = DockStyle.Top;
                    ctrl.Height = ChartViewChildCtrl.BaseCtrlSize;
                }
            };
        }

        public void Draw()
        {
            ChartsSeq.RefreshDbData(MonitorSeq.ScheduleDbData);

            var tmpPairs = ChartsSeq.McIdSchedulePair.ToList();
            // Machines with no schedules sort ahead of those with schedules: counts 0 and 3
            // compare as -1. Within each group, names sort in descending ordinal order, since y is
            // compared to x.
            tmpPairs.Sort((x, y) =>
            {
                if (x.Value.Count <= 0 && y.Value.Count <= 0)
                    return string.Compare(y.Key.Name, x.Key.Name, StringComparison.Ordinal);
                if (x.Value.Count <= 0 || y.Value.Count <= 0)
                    return x.Value.Count.CompareTo(y.Value.Count);
                return string.Compare(y.Key.Name, x.Key.Name, StringComparison.Ordinal);
            });
            // The child count is set to the pair count first, so the loop below can pair each
            // sorted entry with a control.
            Graphs.Resize(tmpPairs.Count, (ChartViewChildCtrl)null);
            foreach (var ((mcInfo, sims), ctrl) in (tmpPairs, Graphs))
            {
                ctrl.Init(mcInfo, MonitorSeq);
                ctrl.Tag = mcInfo;
                Gui.Init(ctrl);
                ctrl.DrawChart();
            }
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            numChartMin.SetValue(ChartConfig.ChartMinHour, ChartConfig.ChartHourRange);
            numChartMax.SetValue(ChartConfig.ChartMaxHour, ChartConfig.ChartHourRange);
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            ChartConfig.ChartMinHour = numChartMin.Value.ToDbl();
            ChartConfig.ChartMaxHour = numChartMax.Value.ToDbl();
        }

        public void Init()
        {
            editor.Update(false);
        }

        /// <summary>
        /// Wired to the Validated event of both hour boxes, so a committed edit triggers an editor
        /// update.
        /// </summary>
        private void ctrl_change(object sender, EventArgs e)
        {
            editor.Update();
        }

        private void btnRefresh_Click(object sender, EventArgs e)
        {
            Draw();
        }

        #region Resource

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ChartViewCtrl), no);

        #endregion
    }
}

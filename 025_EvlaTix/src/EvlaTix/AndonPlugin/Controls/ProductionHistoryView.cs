using System;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AndonPlugin.Controls
{
    /// <summary>The selected machine's production of each day of its plans read: planned, finished, NG and remaining counts and the progress</summary>
    internal class ProductionHistoryView : AndonViewBase
    {
        private readonly KmDataGridView dgv = OperationRateView.NewGrid();

        public ProductionHistoryView()
        {
            for (var i = 2; i <= 7; i++) dgv.Columns.Add("col" + i, "");
            Controls.Add(dgv);
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            for (var i = 2; i <= 7; i++) dgv.Columns[i - 2].HeaderText = ResStr(i);
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override string Name => ResStr(1);

        protected override async Task DrawInner()
        {
            await Task.Delay(0);
            var sums = Andon.SelectedMc.Plans.Sums.Where(x => x.Value.PlanCount > 0).OrderByDescending(x => x.Key).ToList();
            dgv.RowCount = sums.Count;
            foreach (var (sum, i) in sums.Select((x, i) => (x, i)))
            {
                var item = sum.Value;
                dgv[0, i].Value = sum.Key.ToYYYYMMDD();
                dgv[1, i].Value = item.PlanCount;
                dgv[2, i].Value = item.CorrectedFinishCount;
                dgv[3, i].Value = item.NgCount;
                dgv[4, i].Value = item.RemainingCount;
                dgv[5, i].Value = item.Progress.HasValue ? item.Progress.Value.ToString("0") + "%" : "";
            }
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ProductionHistoryView), no);
    }
}

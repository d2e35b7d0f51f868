using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.AndonPlugin.Controls
{
    /// <summary>The selected machine's operating rate (running time over power-on time) of each of the last seven days</summary>
    internal class OperationRateView : AndonViewBase
    {
        private readonly KmDataGridView dgv = NewGrid();

        public OperationRateView()
        {
            dgv.Columns.Add("colDate", "");
            dgv.Columns.Add("colRate", "");
            Controls.Add(dgv);
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            dgv.Columns[0].HeaderText = ResStr(2);
            dgv.Columns[1].HeaderText = ResStr(3);
        }

        /// <summary>The read-only grid the andon's day views list their rows in</summary>
        internal static KmDataGridView NewGrid() => new KmDataGridView
        {
            Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, RowHeadersVisible = false,
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
        };

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override string Name => ResStr(1);

        protected override TimeSpan RefreshInterval => TimeSpan.FromMinutes(10);

        protected override async Task DrawInner()
        {
            var mcId = Andon.SelectedMc.Info.McId;
            var rates = await Task.Run(() => GetRates(mcId, DateTime.Now.Date));
            dgv.RowCount = rates.Count;
            foreach (var (date, rate, i) in rates.Select((x, i) => (x.Key, x.Value, i)))
            {
                dgv[0, i].Value = date.ToYYYYMMDD();
                dgv[1, i].Value = rate.HasValue ? OperationRateValueType.RunningTimeRate.Format(rate.Value) : "";
            }
        }

        /// <summary>The rate of each day of the seven up to today, newest first (none for a day without power-on time)</summary>
        internal static List<KeyValuePair<DateTime, double?>> GetRates(string mcId, DateTime today)
        {
            var condition = new AggregateSearchCondition
            {
                FromDate = today.AddDays(-6),
                ToDate = today,
                McIdFilterEnabled = true,
                SelectedMcIdList = new List<string> { mcId },
                SelectedAggregateType = AggregateType.Day,
            };
            var rows = Program.Viewer.Service.SearchDwhAggregate(condition, 7, 0).ResultList.Cast<Aggregate>().ToList();
            return Enumerable.Range(0, 7).Select(x => today.AddDays(-x)).Select(date =>
            {
                var day = rows.Where(x => x.AggregateFrom.Date == date).ToList();
                var power = day.Sum(x => x.PowerOnTime);
                return new KeyValuePair<DateTime, double?>(date, power > 0 ? day.Sum(x => x.RunningTime) / power : null);
            }).ToList();
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(OperationRateView), no);
    }
}

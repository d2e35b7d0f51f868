using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;
using GalleVio.TimeBasedMaintenance;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.TimeBasedMaintenances
{
    /// <summary>
    /// The shown machines' maintenance items, one a row (the item columns chosen in the sequence's ClmVisibles), with one
    /// column a month of the display condition listing that month's inspections (○ scheduled, ▶ started, ● done OK,
    /// × done NG, ! abnormal, with the day). A month cell's click opens its inspection; «Add» adds an item to the one
    /// machine shown.
    /// </summary>
    public class McMaintenanceTableCtrl : UserControl
    {
        readonly DataGridView dgv = new DataGridView
        {
            Name = "dgvItems", Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
            RowHeadersVisible = false, SelectionMode = DataGridViewSelectionMode.CellSelect, MultiSelect = false,
        };
        readonly Panel pnlTool = new Panel { Dock = DockStyle.Top, Height = 36 };
        readonly Button btnAdd = new Button { Name = "btnAdd", Dock = DockStyle.Left, Width = 140 };

        TimeBasedMaintenanceSeqBase Seq { get; set; }

        List<(McMaintenanceItem Item, List<McInspection> Inspections)> rows = new List<(McMaintenanceItem, List<McInspection>)>();

        List<DateTime> months = new List<DateTime>();

        List<string> itemColumns = new List<string>();

        public McMaintenanceTableCtrl()
        {
            btnAdd.Text = ResStr(1);
            pnlTool.Controls.Add(btnAdd);
            Controls.Add(dgv);
            Controls.Add(pnlTool);
            btnAdd.Click += (s, e) => Seq?.AddMaintenanceItem();
            dgv.CellClick += Dgv_CellClick;
        }

        public void Init(TimeBasedMaintenanceSeqBase seq) => Seq = seq;

        /// <summary>The item columns chosen, then the display condition's months</summary>
        public void ResetColumns()
        {
            dgv.Columns.Clear();
            var infos = McMaintenanceTableColumns.GetInfos().Where(x => Seq.ClmVisibles.ValueOrDefault(x.DisplayProperty, x.IsDetail.Not())).ToList();
            itemColumns = infos.Select(x => x.DisplayProperty).ToList();
            infos.ForEach(x => dgv.Columns.Add(x.DisplayProperty, x.Header));
            var condition = Seq.DisplayCondition.CloneAndCast();
            condition.Validate();
            months = new List<DateTime>();
            for (var m = condition.FromMonth; m <= condition.ToMonth; m = m.AddMonths(1))
            {
                months.Add(m);
                dgv.Columns.Add("M" + m.ToString("yyyyMM"), m.ToString("yyyy/MM"));
            }
        }

        /// <summary>The rows of the sequence's shown machines</summary>
        public void Draw()
        {
            if (Seq == null) { return; }
            ResetColumns();
            btnAdd.Visible = Seq.DisplayMc != null;
            rows = Seq.GetDisplayRows();
            dgv.Rows.Clear();
            foreach (var (item, inspections) in rows)
            {
                var cells = itemColumns.Select(x => (object)ItemText(item, x)).ToList();
                cells.AddRange(months.Select(m => (object)inspections.Where(x => x.ScheduledDate.ToFirstDayOfMonth() == m).Select(InspectionText).JoinStr(" ")));
                dgv.Rows.Add(cells.ToArray());
            }
        }

        static string ItemText(McMaintenanceItem item, string property)
        {
            switch (property)
            {
                case "Cycle": return string.Format(ResStr(item.CycleUnit == CycleUnit.Month ? 2 : 3), item.Cycle);
                case "ImpactLevel": return item.ImpactLevel.ToString();
                default: return typeof(McMaintenanceItem).GetProperty(property)?.GetValue(item)?.ToString() ?? "";
            }
        }

        static string InspectionText(McInspection x)
        {
            string mark;
            switch (x.State)
            {
                case McInspectionState.Started: mark = "▶"; break;
                case McInspectionState.Completed: mark = x.Result == McInspectionResultType.Ng ? "×" : "●"; break;
                case McInspectionState.Abnormal: mark = "!"; break;
                default: mark = "○"; break;
            }
            return mark + x.ScheduledDate.Day;
        }

        /// <summary>A month cell opens that month's first inspection not done yet, else its first one</summary>
        void Dgv_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0 || e.RowIndex >= rows.Count || e.ColumnIndex < 0) { return; }
            var monthIndex = e.ColumnIndex - itemColumns.Count;
            if (monthIndex < 0 || monthIndex >= months.Count) { return; }
            var month = months[monthIndex];
            var (item, inspections) = rows[e.RowIndex];
            var inMonth = inspections.Where(x => x.ScheduledDate.ToFirstDayOfMonth() == month).ToList();
            var target = inMonth.FirstOrDefault(x => x.State != McInspectionState.Completed) ?? inMonth.FirstOrDefault();
            if (target == null) { return; }
            Seq.ShowInspection(item, target);
        }

        static string ResStr(int no) => App.ResStr.Get(nameof(McMaintenanceTableCtrl), no);
    }
}

using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.McMaintenanceHistoryPlanPlugin.ViewModels;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin.Ctrls
{
    /// <summary>
    /// The history and plan as a table: the rows of all shown machines by date, the columns chosen (ClmVisibles); a row's
    /// double-click opens it (an inspection's progress or result) and searches again when it changed.
    /// </summary>
    public class HistoryPlanTableCtrl : UserControl, IHistoryPlanCtrl
    {
        readonly KmDataGridView dgv = new KmDataGridView
        {
            Name = "dgvHistoryPlanTable", Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
            AutoGenerateColumns = false, RowHeadersVisible = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect, MultiSelect = false,
        };

        McMaintenanceHistoryPlanSeq Seq { get; set; }

        public HistoryPlanControlType Type => HistoryPlanControlType.Table;

        public HistoryPlanTableCtrl()
        {
            Controls.Add(dgv);
            dgv.CellDoubleClick += Dgv_CellDoubleClick;
        }

        public void Init(McMaintenanceHistoryPlanSeq seq) => Seq = seq;

        /// <summary>The columns chosen in the sequence's ClmVisibles (only those: the Excel output writes every column)</summary>
        public void ResetColumns()
        {
            dgv.Columns.Clear();
            foreach (var info in McMaintenanceHistoryDataColumnsBase.GetInfos().OrderBy(x => x.ColumnOrder).Where(x => Seq.ClmVisibles.ValueOrDefault(x.DisplayProperty, x.IsDetail.Not())))
            {
                var clm = info.ToColumn(dgv);
                clm.Frozen = info.IsFrozen;
                dgv.Columns.Add(clm);
            }
        }

        public void Draw(SkinCancelableProgressArgs args = null)
        {
            dgv.DataSource = Seq.HistoryTableRows;
        }

        /// <summary>Lets the user choose the columns, then shows them</summary>
        public void SelectVisibleClms()
        {
            if (Seq.SelectVisibleColumn(this, new System.Collections.Generic.List<string>()).Not()) { return; }
            ResetColumns();
            Draw();
        }

        void Dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0) { return; }
            var data = dgv.Rows[e.RowIndex].DataBoundItem as McMaintenanceHistoryDataColumnsBase;
            if (data == null || data.OnClicked(this, Seq).Not()) { return; }
            Seq.RefreshForm();
        }

        public void ExportExcel() => Seq.ExportExcel(dgv, Type.GetName());
    }
}

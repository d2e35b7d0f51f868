using System;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.KaizenConsiderHistoryPlugin.Ctrls
{
    /// <summary>
    /// The history's table: one row per consideration result (newest first), the columns chosen in the settings.
    /// </summary>
    public class HistoryTableCtrl : UserControl
    {
        private KaizenConsiderHistorySeq Seq { get; set; }
        internal KmDataGridView Dgv { get; } = new KmDataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false };

        public HistoryTableCtrl()
        {
            Controls.Add(Dgv);
        }

        public void Init(KaizenConsiderHistorySeq seq)
        {
            Seq = seq;
        }

        /// <summary>Builds the columns from the row class's attributes</summary>
        public void ResetColumns()
        {
            Dgv.AutoGenerateColumns = false;
            Dgv.Columns.Clear();
            KaizenConsiderResultColumns.GetInfos().ForEach(x =>
            {
                var c = x.ToColumn(Dgv);
                c.Name = x.DisplayProperty;
                c.Frozen = x.IsFrozen;
                if (x.IsCenter) c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
                if (x.IsRight) c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
                Dgv.Columns.Add(c);
            });
        }

        /// <summary>Shows the results; the text date column serves only the Excel output</summary>
        public void Draw(SkinCancelableProgressArgs args)
        {
            Dgv.DataSource = Seq.HistoryTableRows;
            foreach (DataGridViewColumn c in Dgv.Columns)
            {
                c.Visible = Seq.IsClmForExcel(c).Not() && Seq.ClmVisibles.ValueOrDefault(c.Name, true);
            }
        }

        public void SelectVisibleClms()
        {
            if (Seq.SelectVisibleColumn(FindForm(), new[] { nameof(KaizenConsiderResultColumns.ConsideredDate) }.ToList()))
            {
                Draw(null);
            }
        }

        public void ExportExcel() => Seq.ExportExcel(Dgv);
    }
}

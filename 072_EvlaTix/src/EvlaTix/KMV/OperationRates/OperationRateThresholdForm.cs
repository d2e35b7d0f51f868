using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using GalleVio.AzureDb;
using GalleVio.OperationRates;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.OperationRates
{
    /// <summary>
    /// The operation rates' thresholds: each value type's lower and upper bound (under the lower one a value is bad,
    /// from the upper one good), and whether this PC's own thresholds are used. OK stores them: this PC's in the
    /// settings, the company's on the server (UpdateOperationRateThresholds).
    /// </summary>
    public class OperationRateThresholdForm : KmDialogBase
    {
        public readonly CheckBox chkUseLocal = new CheckBox { Dock = DockStyle.Top, Height = 30, Name = "chkUseLocal" };
        public readonly DataGridView dgv = new DataGridView { Dock = DockStyle.Fill, Name = "dgv", AllowUserToAddRows = false, AllowUserToDeleteRows = false, RowHeadersVisible = false };

        public OperationRateThresholdForm()
        {
            Text = ResStr(1);
            Width = 560;
            Height = 640;
            chkUseLocal.Text = ResStr(2);
            dgv.Columns.Add(new DataGridViewTextBoxColumn { Name = "Type", HeaderText = ResStr(3), ReadOnly = true, Width = 260 });
            dgv.Columns.Add(new DataGridViewTextBoxColumn { Name = "Lower", HeaderText = ResStr(4), Width = 110 });
            dgv.Columns.Add(new DataGridViewTextBoxColumn { Name = "Upper", HeaderText = ResStr(5), Width = 110 });
            pnlMain.Controls.Add(dgv);
            pnlMain.Controls.Add(chkUseLocal);
            AddOkCancel(pnlMenu, Store);
            chkUseLocal.Checked = Program.Config.OperationRate.UseLocalConfig;
            chkUseLocal.CheckedChanged += (s, e) => Fill();
            Fill();
        }

        private Dictionary<OperationRateValueType, OperationRateThreshold> Thresholds =>
            chkUseLocal.Checked ? Program.Config.OperationRate.LocalThresholds : OperationRateThresholdMixIn.ServerThresholds;

        private void Fill()
        {
            dgv.Rows.Clear();
            foreach (var item in Thresholds)
            {
                var i = dgv.Rows.Add(item.Key.NameAndUnit(), item.Value.Lower, item.Value.Upper);
                dgv.Rows[i].Tag = item.Key;
            }
        }

        /// <summary>Stores the grid's bounds (false and a message when one is not a number or the lower is over the upper)</summary>
        private bool Store()
        {
            dgv.EndEdit();
            var values = new List<(OperationRateValueType type, double lower, double upper)>();
            foreach (DataGridViewRow row in dgv.Rows)
            {
                var lower = (row.Cells["Lower"].Value?.ToString() ?? "").ToDbl(double.NaN);
                var upper = (row.Cells["Upper"].Value?.ToString() ?? "").ToDbl(double.NaN);
                if (double.IsNaN(lower) || double.IsNaN(upper) || lower > upper)
                {
                    Program.ShowErrMsgBox(ResStr(6).FormatStr(row.Cells["Type"].Value));
                    return false;
                }
                values.Add(((OperationRateValueType)row.Tag, lower, upper));
            }
            var thresholds = Thresholds;
            foreach (var (type, lower, upper) in values)
            {
                thresholds[type].Lower = lower;
                thresholds[type].Upper = upper;
            }
            foreach (var config in new[] { Program.Config, Program.EditedConfig })
            {
                config.OperationRate.UseLocalConfig = chkUseLocal.Checked;
                if (chkUseLocal.Checked && config != Program.Config)
                    foreach (var (type, lower, upper) in values)
                    {
                        config.OperationRate.LocalThresholds[type].Lower = lower;
                        config.OperationRate.LocalThresholds[type].Upper = upper;
                    }
            }
            if (chkUseLocal.Checked)
                Program.Config.Write();
            else
                Program.Service.UpdateOperationRateThresholds(thresholds);
            return true;
        }

        /// <summary>Shows the dialog; true when the thresholds were stored</summary>
        public static new bool ShowDialog()
        {
            using (var form = new OperationRateThresholdForm())
                return form.ShowDialog(Program.MainForm) == DialogResult.OK;
        }

        private static string ResStr(int no) => Program.ResStr.Get(nameof(OperationRateThresholdForm), no);
    }
}

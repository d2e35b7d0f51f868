using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMV.HistoryDataSearches
{
    /// <summary>
    /// The scale dialog of a graph's axes: a row an item of Items (the horizontal axis, then the vertical one), each
    /// automatic or fixed from a minimum to a maximum; an axis whose values are never below zero
    /// (ItemIsSupportedMinusScales false) takes no negative minimum. «OK» with a fixed minimum not below its maximum gives
    /// its message; else the items hold what was set.
    /// </summary>
    public class SelectFftGraphScaleForm : Form
    {
        readonly TableLayoutPanel table = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 4, Padding = new Padding(8) };
        readonly FlowLayoutPanel pnlButtons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 40, FlowDirection = FlowDirection.RightToLeft };
        readonly Button btnCancel = new Button { Width = 90, DialogResult = DialogResult.Cancel };
        readonly Button btnOk = new Button { Width = 90 };
        readonly List<(CheckBox Auto, NumericUpDown Min, NumericUpDown Max)> rows = new List<(CheckBox, NumericUpDown, NumericUpDown)>();

        /// <summary>The axes are a 2-D graph's X and Y (else the FFT graph's frequency and amplitude)</summary>
        public bool IsCuttingCond2d { get; set; }
        public List<GraphScaleConfig> Items { get; set; } = new List<GraphScaleConfig>();
        /// <summary>Of each item, whether its values may be below zero</summary>
        public List<bool> ItemIsSupportedMinusScales { get; set; } = new List<bool>();

        public SelectFftGraphScaleForm()
        {
            Text = ResStr(1);
            StartPosition = FormStartPosition.CenterParent;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = MinimizeBox = false;
            ClientSize = new Size(470, 150);
            btnOk.Text = ResStr(10);
            btnCancel.Text = ResStr(11);
            btnOk.Click += (_, _) => Ok();
            pnlButtons.Controls.AddRange(new Control[] { btnCancel, btnOk });
            Controls.Add(table);
            Controls.Add(pnlButtons);
            CancelButton = btnCancel;
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            table.Controls.Add(new Label { Text = ResStr(3), AutoSize = true }, 2, 0);
            table.Controls.Add(new Label { Text = ResStr(4), AutoSize = true }, 3, 0);
            foreach (var (item, i) in Items.Select((x, i) => (x, i)))
            {
                var lowest = ItemIsSupportedMinusScales.ElementAtOrDefault(i) ? -1e9m : 0;
                NumericUpDown Nud(double value) => new NumericUpDown { Minimum = lowest, Maximum = 1e9m, DecimalPlaces = 3, Width = 120, Value = Math.Max(lowest, Math.Min(1e9m, (decimal)value)) };
                var row = (Auto: new CheckBox { Text = ResStr(2), AutoSize = true, Checked = item.IsAutoScale }, Min: Nud(item.Min), Max: Nud(item.Max));
                row.Auto.CheckedChanged += (_, _) => row.Min.Enabled = row.Max.Enabled = row.Auto.Checked.Not();
                row.Min.Enabled = row.Max.Enabled = item.IsAutoScale.Not();
                table.Controls.Add(new Label { Text = ResStr((IsCuttingCond2d ? 5 : 7) + Math.Min(i, 1)), AutoSize = true }, 0, i + 1);
                table.Controls.Add(row.Auto, 1, i + 1);
                table.Controls.Add(row.Min, 2, i + 1);
                table.Controls.Add(row.Max, 3, i + 1);
                rows.Add(row);
            }
        }

        void Ok()
        {
            if (rows.Any(x => x.Auto.Checked.Not() && x.Min.Value >= x.Max.Value))
            {
                MsgBox.Show(ResStr(9));
                return;
            }
            foreach (var (row, i) in rows.Select((x, i) => (x, i)))
            {
                Items[i].IsAutoScale = row.Auto.Checked;
                Items[i].Min = (double)row.Min.Value;
                Items[i].Max = (double)row.Max.Value;
            }
            DialogResult = DialogResult.OK;
            Close();
        }

        static string ResStr(int no) => Program.ResStr.Get(nameof(SelectFftGraphScaleForm), no);
    }
}

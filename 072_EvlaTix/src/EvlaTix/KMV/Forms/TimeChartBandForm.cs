using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMV.Configs;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// The time chart's band dialog: a row a band of the settings (TimeChart, Band): shown, from and to ("HH:mm") and its
    /// colour (a double click on it picks another); the last row adds one, Delete removes the selected. «Apply» sets the
    /// bands and runs ApplyAction (the chart draws them), «OK» sets and saves them, «Cancel» puts back those it began with.
    /// </summary>
    public class TimeChartBandForm : Form
    {
        readonly DataGridView dgv = new DataGridView { Dock = DockStyle.Fill, AllowUserToAddRows = true, AllowUserToDeleteRows = true, RowHeadersWidth = 24 };
        readonly FlowLayoutPanel pnlButtons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 40, FlowDirection = FlowDirection.RightToLeft };
        readonly Button btnCancel = new Button { Width = 90, DialogResult = DialogResult.Cancel };
        readonly Button btnOk = new Button { Width = 90 };
        readonly Button btnApply = new Button { Width = 90 };
        readonly List<TimeChartBandItemConfig> begun = Bands.Items.Select(x => x.CloneAndCast()).ToList();
        bool applied;

        /// <summary>Run when bands are set (the chart draws them again)</summary>
        public Action ApplyAction { get; set; }

        static TimeChartBandConfig Bands => Program.EditedConfig.TimeChartBand;

        public TimeChartBandForm()
        {
            Text = ResStr(1);
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new Size(460, 300);
            dgv.Columns.Add(new DataGridViewCheckBoxColumn { HeaderText = ResStr(2), Width = 50 });
            dgv.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = ResStr(3), Width = 110 });
            dgv.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = ResStr(4), Width = 110 });
            dgv.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = ResStr(5), Width = 110, ReadOnly = true });
            foreach (var band in Bands.Items)
            {
                var r = dgv.Rows.Add(band.Use, band.StartTime.ToString(@"hh\:mm"), band.EndTime.ToString(@"hh\:mm"));
                dgv.Rows[r].Cells[3].Style.BackColor = band.Color;
            }
            dgv.DefaultValuesNeeded += (_, e) => { e.Row.Cells[0].Value = true; e.Row.Cells[3].Style.BackColor = Color.LightSkyBlue; };
            dgv.CellDoubleClick += (_, e) =>
            {
                if (e.ColumnIndex != 3 || e.RowIndex < 0) { return; }
                var cell = dgv.Rows[e.RowIndex].Cells[3];
                using (var dlg = new ColorDialog { Color = cell.Style.BackColor })
                {
                    if (dlg.ShowDialog(this) == DialogResult.OK) { cell.Style.BackColor = dlg.Color; }
                }
            };
            btnApply.Text = ResStr(7);
            btnOk.Text = ResStr(8);
            btnCancel.Text = ResStr(9);
            btnApply.Click += (_, _) => { if (SetBands()) { ApplyAction?.Invoke(); } };
            btnOk.Click += (_, _) =>
            {
                if (SetBands().Not()) { return; }
                Program.EditedConfig.Write();
                DialogResult = DialogResult.OK;
                Close();
            };
            FormClosed += (_, _) =>
            {
                if (DialogResult == DialogResult.OK || applied.Not()) { return; }
                Bands.Items.Clear();
                Bands.Items.AddRange(begun);
                ApplyAction?.Invoke();
            };
            pnlButtons.Controls.AddRange(new Control[] { btnCancel, btnOk, btnApply });
            Controls.Add(dgv);
            Controls.Add(pnlButtons);
            CancelButton = btnCancel;
        }

        /// <summary>The rows become the bands; a time that is not "HH:mm" of a day gives its message and sets none</summary>
        bool SetBands()
        {
            dgv.EndEdit();
            var items = new List<TimeChartBandItemConfig>();
            foreach (var row in dgv.Rows.Cast<DataGridViewRow>().Where(x => x.IsNewRow.Not()))
            {
                if (TryTime(row.Cells[1], out var start).Not() || TryTime(row.Cells[2], out var end).Not())
                {
                    MsgBox.Show(ResStr(6));
                    return false;
                }
                items.Add(new TimeChartBandItemConfig { Use = row.Cells[0].Value as bool? ?? false, StartTime = start, EndTime = end, Color = row.Cells[3].Style.BackColor });
            }
            Bands.Items.Clear();
            Bands.Items.AddRange(items);
            applied = true;
            return true;
        }

        static bool TryTime(DataGridViewCell cell, out TimeSpan time) =>
            TimeSpan.TryParse(Convert.ToString(cell.Value), out time) && time >= TimeSpan.Zero && time <= TimeSpan.FromDays(1);

        static string ResStr(int no) => Program.ResStr.Get(nameof(TimeChartBandForm), no);
    }
}

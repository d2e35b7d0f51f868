using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
    /// <summary>
    /// The sensor graph's settings, one row a series: shown, colour (click to choose), automatic scale, minimum and
    /// maximum. Items are the settings edited (clones); OK checks each row against the item's ranges.
    /// </summary>
    internal class GraphConfigForm : Form
    {
        public List<(string Name, GraphItemConfig Config)> Items { get; set; } = new List<(string, GraphItemConfig)>();
        private DataGridView Grid { get; } = new DataGridView { Dock = DockStyle.Fill, AllowUserToAddRows = false, AllowUserToDeleteRows = false, RowHeadersVisible = false, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill };
        private Button BtnOk { get; } = new Button { Dock = DockStyle.Right, Width = 100 };
        private Button BtnCancel { get; } = new Button { Dock = DockStyle.Right, Width = 100, DialogResult = DialogResult.Cancel };

        public GraphConfigForm()
        {
            Text = ResStr(1);
            Size = new Size(640, 240);
            StartPosition = FormStartPosition.CenterParent;
            Grid.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = ResStr(2), ReadOnly = true });
            Grid.Columns.Add(new DataGridViewCheckBoxColumn { HeaderText = ResStr(3) });
            Grid.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = ResStr(4), ReadOnly = true });
            Grid.Columns.Add(new DataGridViewCheckBoxColumn { HeaderText = ResStr(5) });
            Grid.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = ResStr(6) });
            Grid.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = ResStr(7) });
            Grid.CellClick += Grid_CellClick;
            BtnOk.Text = ResStr(8);
            BtnCancel.Text = ResStr(9);
            BtnOk.Click += BtnOk_Click;
            var bottom = new Panel { Dock = DockStyle.Bottom, Height = 32, Padding = new Padding(2) };
            bottom.Controls.Add(BtnOk);
            bottom.Controls.Add(BtnCancel);
            Controls.Add(Grid);
            Controls.Add(bottom);
            AcceptButton = BtnOk;
            CancelButton = BtnCancel;
            Load += (s, e) => Items.ForEach(x => AddRow(x.Name, x.Config));
        }

        private void AddRow(string name, GraphItemConfig config)
        {
            var row = Grid.Rows[Grid.Rows.Add(name, config.Visible, "", config.IsAutoScale, config.Min.ToString(), config.Max.ToString())];
            row.Cells[2].Style.BackColor = config.Color;
            row.Cells[2].Style.SelectionBackColor = config.Color;
        }

        private void Grid_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex != 2) return;
            var cell = Grid.Rows[e.RowIndex].Cells[2];
            using (var dlg = new ColorDialog { Color = cell.Style.BackColor })
            {
                if (dlg.ShowDialog(this).IsNotOk()) return;
                cell.Style.BackColor = dlg.Color;
                cell.Style.SelectionBackColor = dlg.Color;
            }
        }

        private void BtnOk_Click(object sender, EventArgs e)
        {
            Grid.EndEdit();
            foreach (var (row, (_, config)) in Grid.Rows.Cast<DataGridViewRow>().Zip(Items, (r, i) => (r, i)))
            {
                var isAuto = (bool)row.Cells[3].Value;
                var okMin = double.TryParse(row.Cells[4].Value?.ToString(), out var min) && config.MinRange.Contains(min);
                var okMax = double.TryParse(row.Cells[5].Value?.ToString(), out var max) && max >= min + 0.1 && max <= config.MaxRange.Max;
                if (isAuto.Not() && (okMin && okMax).Not())
                {
                    MsgBox.Show(ResStr(10));
                    Grid.CurrentCell = row.Cells[okMin ? 5 : 4];
                    return;
                }
                config.Visible = (bool)row.Cells[1].Value;
                config.Color = row.Cells[2].Style.BackColor;
                config.IsAutoScale = isAuto;
                if (okMin) config.Min = min;
                if (okMax) config.Max = max;
            }
            DialogResult = DialogResult.OK;
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(GraphConfigForm), no);
    }
}

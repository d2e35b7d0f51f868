using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.AbnormalDetectionAiPlugin.Pages;
using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// The items of a learning result, a row each: its name (CSV file or start), end, label (OK, NG or not learned),
    /// largest abnormality and judge at the result's threshold; a double click hands on the item of the row.
    /// </summary>
    internal class LearningResultItemGrid : UserControl
    {
        /// <summary>The page the grid is on (set by it)</summary>
        public ResultPage ResultPage { get; set; }

        public event EventHandler ItemDoubleClicked;

        internal DataGridView Grid { get; } = new DataGridView
        {
            Name = "grid", Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, RowHeadersVisible = false,
            SelectionMode = DataGridViewSelectionMode.FullRowSelect, MultiSelect = false, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
        };

        LearningResult Result { get; set; }
        List<LearningItem> Items { get; set; } = new List<LearningItem>();

        public LearningResultItemGrid()
        {
            for (var i = 1; i <= 5; i++) { Grid.Columns.Add("col" + i, ResStr(i)); }
            Grid.CellDoubleClick += (s, e) => { if (e.RowIndex >= 0) { ItemDoubleClicked?.Invoke(this, EventArgs.Empty); } };
            Controls.Add(Grid);
        }

        public LearningItem SelectedItem => Grid.CurrentRow == null ? null : Grid.CurrentRow.Tag as LearningItem;

        public void Init(LearningResult result, List<LearningItem> items)
        {
            Result = result;
            Items = items;
        }

        /// <summary>A row an item (a simulated NG item labelled with its fault and change), its judge at the result's threshold</summary>
        public void Draw()
        {
            Grid.Rows.Clear();
            if (Result == null) { return; }
            foreach (var item in Items)
            {
                var label = Result.Config.IsOkKey(item.Key) ? "OK" : Result.Config.IsNgKey(item.Key) ? "NG" :
                    item.SimulatedNgType != AiSimulatedNgType.None ? $"{item.SimulatedNgType.Name()} {LearningItem.GetSimulatedChangeLevelStr(item.SimulatedNgType, item.SimulatedChangeLevel)}" : ResStr(6);
                var judgeOk = item.Judge(Result);
                var row = Grid.Rows[Grid.Rows.Add(item.Name, item.TargetEndDateStr, label, item.MaxY.ToString("0.000"), judgeOk ? "OK" : "NG")];
                row.Tag = item;
                row.Cells[4].Style.BackColor = judgeOk ? Color.FromArgb(200, 240, 200) : Color.FromArgb(250, 200, 200);
            }
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(LearningResultItemGrid), no);
    }
}

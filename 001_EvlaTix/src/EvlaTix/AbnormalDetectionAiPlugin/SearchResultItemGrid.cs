/*
 * A user control that lists learning items in a grid and lets the user mark each one as normal,
 * abnormal or excluded, writing those choices into a shared LearningConfig. Init stores the config
 * and the item list by reference, and Draw fills the columns from them. Cell clicks and
 * context-menu commands change the config and then raise ConfigChanged, but they do not redraw the
 * grid, so the checkbox values only catch up when Draw runs again. A timer calls DrawMaxWidth
 * every two seconds to refresh just the maximum-width column.
 */
namespace EvlaTix.AbnormalDetectionAiPlugin
{
    using System;
    using System.Linq;
    using System.Windows.Forms;
    using System.Collections.Generic;
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using GalleVio;
    using GalleVio.Ai;

    internal partial class SearchResultItemGrid : UserControl
    {
        /// <summary>
        /// Each event starts with an empty delegate, so it can be raised without a null check even
        /// when nobody has subscribed.
        /// </summary>
        public event EventHandler ConfigChanged = delegate { };
        public event EventHandler SelectionChanged = delegate { };
        public event EventHandler JudgeReset = delegate { };

        /// <summary>
        /// These defaults let Draw run before Init is called, showing an empty grid instead of
        /// throwing.
        /// </summary>
        LearningConfig Config { get; set; } = new LearningConfig();
        List<LearningItemForViewer> Items { get; set; } = new List<LearningItemForViewer>();

        public SearchResultItemGrid()
        {
            InitializeComponent();
            // The constructor replaces the designer's placeholder texts with localized strings
            // looked up by number.
            colDateMin.HeaderText = ResStr(1);
            colDateMax.HeaderText = ResStr(2);
            colSpan.HeaderText = ResStr(3);
            colOverRide.HeaderText = ResStr(4);
            colFileName.HeaderText = ResStr(5);
            btnJudgeReset.Text = ResStr(10);
            colMaxWidth.HeaderText = ResStr(11);
            allOkMenu.Text = ResStr(17);
            allNgMenu.Text = ResStr(18);
            allExceptMenu.Text = ResStr(19);
            selectOkMenu.Text = ResStr(20);
            selectNgMenu.Text = ResStr(21);
            selectExceptMenu.Text = ResStr(22);
        }

        /// <summary>
        /// The config and list are kept by reference, so later changes the caller makes to either
        /// one show up on the next Draw.
        /// </summary>
        public void Init(LearningConfig config, List<LearningItemForViewer> items)
        {
            Config = config;
            Items = items;
            colOk.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            colNg.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            colExcept.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
        }

        public void Draw()
        {
            lblCount.Text = string.Format(ResStr(9), Items.Count);
            // The date and span columns appear only for cut-result sources. The override column
            // also needs SpeedOverrideSupport, and the file name column appears only for CSV
            // sources.
            colDateMin.Visible = Config.SrcDataType.IsCutResult();
            colDateMax.Visible = Config.SrcDataType.IsCutResult();
            colSpan.Visible = Config.SrcDataType.IsCutResult();
            colOverRide.Visible = Config.SrcDataType.IsCutResult() && Config.MajorType.SpeedOverrideSupport();
            colFileName.Visible = Config.SrcDataType.IsCsv();

            colOk.HeaderText = $"{ResStr(6)} ({Config.OkItemKeys.Count})";
            colNg.HeaderText = $"{ResStr(7)} ({Config.NgItemKeys.Count})";
            // The excluded count comes from the config using the total item count, not from a key
            // list like the other two headers.
            colExcept.HeaderText = $"{ResStr(8)} ({Config.GetExceptItemCount(Items.Count)})";

            dgvItems.RefreshRows(Items, (row, item) =>
            {
                row.Cell(colColor).Style.SetBackColors(item.Color);
                row.Cell(colDateMin).Value = item.TargetStartDateStr;
                row.Cell(colDateMax).Value = item.TargetEndDateStr;
                row.Cell(colSpan).Value = item.TargetTimeStr;
                row.Cell(colOverRide).Value = item.ProcessEnd.AverageFeedOverrideStr;
                row.Cell(colFileName).Value = item.File?.Name ?? "";
                var ok = (Config.IsOkKey(item.Key));
                var ng = (Config.IsNgKey(item.Key));
                row.Cell(colOk).Value = ok;
                row.Cell(colNg).Value = ng;
                // Exclusion is not stored per row here: a row shows as excluded exactly when it is
                // neither an OK key nor an NG key.
                row.Cell(colExcept).Value = !(ok || ng);
            });
            DrawMaxWidth();
        }

        void DrawMaxWidth()
        {
            dgvItems.RefreshRows(Items, (row, tag) =>
            {
                // A negative MaxWidth shows an empty cell, so -1 appears blank while 0 appears as
                // 0. The cast to object gives both branches of the conditional the same type.
                row.Cell(colMaxWidth).Value = tag.MaxWidth >= 0 ? (object)tag.MaxWidth : "";
            });
        }

        private void dgvItems_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Header clicks report a negative row or column index and are ignored.
            if (e.ColumnIndex < 0 || e.RowIndex < 0) return;
            var item = dgvItems.Rows[e.RowIndex].TagOrDefault<LearningItemForViewer>();
            // Column indexes differ, so at most one of these three branches runs for a given
            // click.
            if (e.ColumnIndex == colOk.Index)
            {
                Config.SetOk(item);
                ConfigChanged(this, EventArgs.Empty);
            }
            if (e.ColumnIndex == colNg.Index)
            {
                Config.SetNg(item);
                ConfigChanged(this, EventArgs.Empty);
            }
            if (e.ColumnIndex == colExcept.Index)
            {
                Config.SetExcept(item);
                ConfigChanged(this, EventArgs.Empty);
            }
        }

        private void dgvItems_SelectionChanged(object sender, EventArgs e)
        {
            SelectionChanged(this, EventArgs.Empty);
        }

        public LearningItemForViewer SelectedItem
        {
            get
            {
                // Only the first selected row is used, and null is returned when nothing is
                // selected.
                var selected = dgvItems.SelectedRows.ToList().FirstOrDefault();
                if (selected == null)
                    return null;
                return selected.TagOrDefault<LearningItemForViewer>();
            }
        }

        /// <summary>
        /// 指定したアイテムを選択状態にする。スクロール位置は自動的に変化する。
        /// </summary>
        public void SelectItem(LearningItemForViewer item)
        {
            // Other rows are not deselected. If several rows carry the same item, each one is
            // scrolled to and selected.
            foreach (var row in dgvItems.Rows.ToList())
            {
                if (row.TagOrDefault<LearningItemForViewer>() == item)
                {
                    dgvItems.ScrollAt(row);
                    row.Selected = true;
                }
            }
        }

        /// <summary>
        /// 選択されているアイテムのリストを取得する。
        /// </summary>
        public List<LearningItemForViewer> SelectedItems
        {
            get => dgvItems.SelectedRows.ToList().Select(x => x.TagOrDefault<LearningItemForViewer>()).ToList();
        }

        /// <summary>
        /// 指定したアイテムを選択状態にする。選択対象が1件の場合は、スクロール位置は自動的に変化する。
        /// </summary>
        public void SelectItems(List<LearningItemForViewer> items)
        {
            // Rows are matched to the given items by comparing their tags with ==. For example,
            // with an empty list nothing matches, so there is no scroll and every row is
            // deselected.
            var selections = dgvItems.Rows.ToList().Where(row => items.Exists(x => x == row.TagOrDefault<LearningItemForViewer>())).ToList();
            // Scrolling happens only when exactly one row matches. With two or more matches, the
            // scroll position stays where it is.
            if (selections.Count == 1)
            {
                dgvItems.ScrollAt(selections.First());
            }

            // Every row that did not match is explicitly deselected, so the final selection is
            // exactly the matched rows.
            var deselections = dgvItems.Rows.ToList().ToList().ToList().Except(selections).ToList();
            selections.ForEach(row =>
            {
                row.Selected = true;
            });
            deselections.ForEach(row =>
            {
                row.Selected = false;
            });
        }

        static string ResStr(int no)
        {
            // Strings are looked up under this control's key together with the given number.
            return ViewerPlugin.ResStr.Get("SearchResultItemGrid", no);
        }

        private void btnJudgeReset_Click(object sender, EventArgs e)
        {
            JudgeReset(this, EventArgs.Empty);
        }

        private void tmrRefresh_Tick(object sender, EventArgs e)
        {
            // Only the maximum-width column is refreshed on each tick, so that value can change
            // without a full Draw.
            DrawMaxWidth();
        }

        private void allOkMenu_Click(object sender, EventArgs e)
        {
            // The all-rows commands walk the grid rows rather than Items, and apply the change to
            // the tag of each row.
            dgvItems.Rows.ToList()
                .Select(x => x.TagOrDefault<LearningItemForViewer>())
                .ToList().ForEach(item => Config.SetOk(item));
            // ConfigChanged is raised once after the loop, even when the grid has no rows.
            ConfigChanged(this, EventArgs.Empty);
        }

        private void allNgMenu_Click(object sender, EventArgs e)
        {
            dgvItems.Rows.ToList()
                .Select(x => x.TagOrDefault<LearningItemForViewer>())
                .ToList().ForEach(item => Config.SetNg(item));
            ConfigChanged(this, EventArgs.Empty);
        }

        private void allExceptMenu_Click(object sender, EventArgs e)
        {
            dgvItems.Rows.ToList()
                .Select(x => x.TagOrDefault<LearningItemForViewer>())
                .ToList().ForEach(item => Config.SetExcept(item));
            ConfigChanged(this, EventArgs.Empty);
        }

        private void selectOkMenu_Click(object sender, EventArgs e)
        {
            // The selected-rows commands apply only to the current selection. With no selection,
            // nothing changes but the event is still raised.
            dgvItems.SelectedRows.ToList()
                .Select(x => x.TagOrDefault<LearningItemForViewer>())
                .ToList().ForEach(item => Config.SetOk(item));
            ConfigChanged(this, EventArgs.Empty);
        }

        private void selectNgMenu_Click(object sender, EventArgs e)
        {
            dgvItems.SelectedRows.ToList()
                .Select(x => x.TagOrDefault<LearningItemForViewer>())
                .ToList().ForEach(item => Config.SetNg(item));
            ConfigChanged(this, EventArgs.Empty);
        }

        private void selectExceptMenu_Click(object sender, EventArgs e)
        {
            dgvItems.SelectedRows.ToList()
                .Select(x => x.TagOrDefault<LearningItemForViewer>())
                .ToList().ForEach(item => Config.SetExcept(item));
            ConfigChanged(this, EventArgs.Empty);
        }
    }
}

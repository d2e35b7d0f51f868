/*
 * Shows maintenance history and plan items as a month calendar for one chosen machine. Each day of
 * the month is a column; row 0 holds weekday names and later rows hold item names. Init stores the
 * sequence object that supplies the period, the machine list and the calendar data, and every
 * other path reads it, so Init must run before Draw. Draw picks a month and fills the machine
 * combo box, whose selection change calls DrawInner to fill the grid. Month buttons and the month
 * picker go through MoveYearMonth, which can widen the period and refresh the form; a double-click
 * runs the item's action, redraws, and reselects the same item by Id.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.McMaintenanceHistoryPlanPlugin.Ctrls
{
    public partial class HistoryPlanCalendarCtrl : UserControl, IHistoryPlanCtrl
    {
        public HistoryPlanCalendarCtrl()
        {
            InitializeComponent();
            // In design mode the constructor stops here, so the font change, Gui setup and
            // resource texts are skipped.
            if (Program.IsDesignMode) return;

            ControlMixIn.ChangeFont(this);

            Gui.Init(this);

            btnMoveNextMonth.Text = ResStr(4);
            btnMovePreMonth.Text = ResStr(5);
            label1.Text = ResStr(6);
        }

        #region プロパティ

        public HistoryPlanControlType Type => HistoryPlanControlType.Calendar;

        private McMaintenanceHistoryPlanSeq Seq { get; set; }
        private DateTime SelectedYearMonth { get; set; }

        private String SelectedMcId { get; set; } = "";

        private ViewModels.McMaintenanceHistoryDataColumnsBase SelectedData { get; set; }

        #endregion

        #region 初期化

        public void Init(McMaintenanceHistoryPlanSeq seq)
        {
            Seq = seq;
        }

        /// <summary>
        /// 描画
        /// </summary>
        public void Draw(SkinCancelableProgressArgs args = null)
        {
            // A null args means the draw is never cancelled; the check runs between steps.
            Boolean Cancel() => args != null && args.CancellationPending;

            // Starts on the first day of the month holding the period's latest date, so a period
            // ending on the 18th shows that month from its 1st.
            SelectedYearMonth = Seq.Condition.Period.Max.ToFirstDayOfMonth();
            if (Cancel()) return;

            cbxMc.Items.Set(Seq.GetSelectedMcsWithAll(), Seq.ConvertMcItemToName);
            if (Cancel()) return;

            SelectMc("");
        }

        private void SelectMc(String mcId)
        {
            var mcs = Seq.GetSelectedMcsWithAll();
            // The result is -1 for an empty machine list, and 0 for a blank or unknown id.
            var idx = Skin.Invoke(() =>
            {
                if (mcs.IsNullOrEmpty()) return -1;
                if (mcId.IsNullOrWhiteSpace()) return 0;

                var i = mcs.FindIndex(x => x.McId == mcId);
                if (i >= 0) return i;
                return 0;
            });
            // Setting -1 first makes the combo box raise its change event even when idx equals the
            // current index, so DrawInner runs again after a refresh; the handler ignores the -1
            // step itself.
            cbxMc.SelectedIndex = -1;
            cbxMc.SelectedIndex = idx;
        }

        #endregion 初期化

        #region 描画

        /// <summary>
        /// Blends 15% HotPink into the colour on Saturday or Sunday; on weekdays the blend factor
        /// is 0.
        /// </summary>
        internal static Color Kyuzitsu1(Color color, DateTime date) =>
            color.Blend(Color.HotPink, (date.IsSaturdayOrSunday()) ? 0.15 : 0);

        private void DrawInner()
        {
            btnSelectYearMonth.Text = SelectedYearMonth.ToYearYYYY_MonthM();

            var calendarData = Seq.GetMonthCalendarData(SelectedYearMonth, SelectedMcId);

            // One weekday row plus as many rows as the busiest day has items; a day with 3 items,
            // the most of any day, gives 4 rows.
            dgvHistoryPlanCalendar.RowCount
                = 1 + calendarData.Values.MaxOrDefault(x => x.Count);

            // Columns are rebuilt only when the month differs from the one stored in the grid's
            // Tag; a 30-day month gets 30 columns, each tagged with its date.
            if (dgvHistoryPlanCalendar.TagOrDefault<DateTime>() != SelectedYearMonth)
            {
                dgvHistoryPlanCalendar.Tag = SelectedYearMonth;
                dgvHistoryPlanCalendar.ColumnCount = SelectedYearMonth.ToLastDayOfMonth().Day;

                foreach (var (clm, day) in dgvHistoryPlanCalendar.Columns.ToList()
                                            .Zip(SelectedYearMonth.ToAllDayOfMonth()))
                {
                    clm.Tag = day;
                    clm.HeaderText = day.ToString("yyyy/\nMM/dd");
                    clm.Width = 100;
                    clm.ReadOnly = true;
                    clm.Resizable = DataGridViewTriState.False;
                    clm.SortMode = DataGridViewColumnSortMode.NotSortable;
                    clm.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
                    var kyujitsuColor1 = Kyuzitsu1(dgvHistoryPlanCalendar.DefaultCellStyle.BackColor,
                                            day);
                    clm.HeaderCell.Style.BackColor = kyujitsuColor1;
                    clm.HeaderCell.Style.CopyColorToSelectedColor();

                    var cell = clm.Cell(0);
                    cell.Value = day.ToString("ddd");
                    cell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
                    cell.Style.BackColor = kyujitsuColor1;
                    cell.Style.CopyColorToSelectedColor();
                }
            }

            // Data rows are refilled on every call, even when columns are reused. Data row r takes
            // item r of that day's list; where a day has fewer items, the cell gets "" and a null
            // Tag.
            dgvHistoryPlanCalendar.Columns.ToList().ForEach(clm =>
            {
                var day = clm.TagOrDefault<DateTime>();

                IntMixIn.Times(dgvHistoryPlanCalendar.RowCount - 1).ForEach(rowIdx =>
                {
                    var cell = clm.Cell(rowIdx + 1);
                    var item = calendarData.ValueOrDefault(day)
                                            ?.ValueOrDefault(rowIdx);
                    cell.Value = item?.MaintenanceName ?? "";
                    cell.Tag = item;
                    // Even data-row indexes take the alternating colour, and the weekend tint goes
                    // on top.
                    var originalColor = (rowIdx % 2 == 0)
                                        ? dgvHistoryPlanCalendar.AlternatingRowsDefaultCellStyle.BackColor
                                        : dgvHistoryPlanCalendar.DefaultCellStyle.BackColor;
                    cell.Style.BackColor = Kyuzitsu1(originalColor, day);
                });
            });

            btnSelectYearMonth.Refresh();
            dgvHistoryPlanCalendar.Refresh();
            // Cells now hold new items, so the old selection and SelectedData are dropped.
            ClearSelectedData();
        }

        public void ClearSelectedData()
        {
            SelectedData = null;
            dgvHistoryPlanCalendar.ClearSelection();
        }

        private void dgvHistoryPlanCalendar_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.ColumnIndex < 0 | e.RowIndex < 0) return; // headerはｽﾙｰ

            if (SelectedData == null)
                return;

            // Month and machine are saved because RefreshForm may change them. SelectMc then
            // redraws, and the loop looks in every cell for an item with the same Id to scroll to
            // and select it.
            var oldMcId = SelectedMcId;
            var oldYM = SelectedYearMonth;
            var id = SelectedData.Id;
            // When OnClicked returns false, nothing is refreshed or reselected.
            if (SelectedData.OnClicked(this, Seq).Not()) return;
            Seq.RefreshForm();
            SelectedYearMonth = oldYM;
            SelectMc(oldMcId);

            foreach (var (clm, row) in dgvHistoryPlanCalendar.Columns.ToList()
                                        .Product(dgvHistoryPlanCalendar.Rows.ToList()))
            {
                var cell = clm.Cell(row);
                if (cell.Tag is ViewModels.McMaintenanceHistoryDataColumnsBase data)
                {
                    if (data.Id == id)
                    {
                        dgvHistoryPlanCalendar.ScrollAt(clm.Index, row.Index);

                        cell.Selected = true;
                        SelectedData = data;
                    }
                }
            }

        }

        private void SelectCellData(int clmIndex, int rowIndex)
        {
            // Only existing columns and data rows 1 to RowCount-1 count; the weekday row or an
            // out-of-range index clears the selection.
            if (new Range<int>(0, dgvHistoryPlanCalendar.ColumnCount - 1).Contains(clmIndex).Not()
                || new Range<int>(1, dgvHistoryPlanCalendar.RowCount - 1).Contains(rowIndex).Not())
            {
                ClearSelectedData();
                return;
            }

            SelectedData =
                dgvHistoryPlanCalendar[clmIndex, rowIndex]
                .TagOrDefault<ViewModels.McMaintenanceHistoryDataColumnsBase>();
        }

        private void dgvHistoryPlanCalendar_SelectionChanged(object sender, EventArgs e)
        {
            // Only the first selected cell is read; the grid has MultiSelect off.
            if (dgvHistoryPlanCalendar.SelectedCells.Count <= 0) return;

            var cell = dgvHistoryPlanCalendar.SelectedCells[0];
            SelectCellData(cell.ColumnIndex, cell.RowIndex);
        }
        #endregion

        private void cbxMc_SelectedValueChanged(object sender, EventArgs e)
        {
            // -1 comes from the reset step in SelectMc and is skipped so the grid is not drawn
            // twice.
            if (cbxMc.SelectedIndex == -1)
                return;

            // An item that is not a Nameable of MachineInfo gives "", which is passed on as the
            // machine id.
            SelectedMcId = (cbxMc.SelectedItem as Nameable<KMLib.MachineInfo>)
                            ?.Value.McId.EmptyIfNull() ?? "";
            DrawInner();
        }

        private void btnMovePreMonth_Click(object sender, EventArgs e)
        {
            MoveYearMonth(SelectedYearMonth.AddMonths(-1));
        }

        private void btnMoveNextMonth_Click(object sender, EventArgs e)
        {
            MoveYearMonth(SelectedYearMonth.AddMonths(1));
        }

        private void MoveYearMonth(DateTime yearMonth)
        {
            // A month inside the period just redraws. Otherwise the user must confirm before the
            // period is extended.
            if (Seq.Condition.Period.Contains(yearMonth))
            {
                SelectedYearMonth = yearMonth;
                DrawInner();
                return;
            }

            if (MsgBox.Show(ResStr(1), ResStr(2),
                            MsgBoxButtons.OkCancel,
                            MessageBoxIcon.Exclamation).IsOk().Not())
                return;

            var oldMcId = SelectedMcId;
            // yearMonth is a first-of-month value, so FromDate moves to the first day of that
            // month.
            if (yearMonth < Seq.Condition.FromDate)
            {
                Seq.Condition.FromDate = yearMonth;
            }

            if (yearMonth > Seq.Condition.ToDate)
            {
                Seq.Condition.ToDate = yearMonth;
            }

            Seq.Condition.Validate();
            // After the form refresh, SelectMc restores the machine, and its change event draws
            // the new month.
            Seq.RefreshForm();
            SelectedYearMonth = yearMonth;
            SelectMc(oldMcId);
        }

        private void btnSelectYearMonth_Click(object sender, EventArgs e)
        {
            // The picker lists the first day of each month in the period and preselects the
            // current one; the choice still goes through MoveYearMonth.
            var form = new KmListSelectForm<DateTime>
            {
                Values = Seq.Condition.Period.ToAllFirstOfYearMonth(),
                ValueNameSelector = x => x.ToYearYYYY_MonthM(),
                MultiSelect = false,
                Message = ResStr(3),
                SelectedValue = SelectedYearMonth
            };
            if (form.ShowDialogAndDispose().IsNotOk()) return;

            MoveYearMonth(form.SelectedValue);
        }

        #region Excel

        public void ExportExcel()
        {
            // The export name joins the control type's name with the shown month.
            Seq.ExportExcel(dgvHistoryPlanCalendar, $"{Type.GetName()}({SelectedYearMonth.ToYearYYYY_MonthM(true)})");
        }

        #endregion Excel

        #region リソース

        /// <summary>
        /// Strings are looked up by this class's name and a number.
        /// </summary>
        private static String ResStr(Int32 no) => ViewerPlugin.ResStr.Get(nameof(HistoryPlanCalendarCtrl), no);

        #endregion リソース

    }
}

/*
 * Shows a day's work schedule from an OperationForecastSeq in a grid and marks the first entry
 * that is not yet past. Init stores the sequence, and Draw does nothing until Init has been given
 * one; after that, each call refills every row from WorkSchedules. The grid's Scroll handler
 * records when the user last scrolled, and Draw jumps back to the marked row only once
 * AutoScrollSpan has passed since then.
 */
#nullable disable

using System;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.OperationForecastPlugin.Schedules;
using EvlaTix.KMLib.OperationForecasts;

namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    /// <summary>
    /// スケジュールを元に1日の作業内容を表示するコントロール
    ///     - 現在時刻のスケジュールを強調表示する。
    /// </summary>
    public partial class WorkScheduleCtrl : UserControl
    {
        #region 定数
        /// <summary>
        /// ユーザー操作の後、自動スクロールまでの時間
        /// </summary>
        TimeSpan AutoScrollSpan => 1.Minute();

        /// <summary>
        /// 現在時刻の背景色
        /// </summary>
        Color CurrentDateColor => ColorMixIn.Blend(Color.Orange, Color.Black, 0.5);
        #endregion

        #region メンバ変数
        OperationForecastSeq _seq;

        #endregion

        #region コンストラクタ、Dispose
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public WorkScheduleCtrl()
        {
            InitializeComponent();

            // Designer texts are replaced by resource strings 2 to 8 looked up under this class
            // name; string 1 is the header format used by Draw.
            label1.Text = ResStr(2);
            clmDate.HeaderText = ResStr(3);
            clmContent.HeaderText = ResStr(4);
            clmPartsNum.HeaderText = ResStr(5);
            clmProcessName.HeaderText = ResStr(6);
            clmMcName.HeaderText = ResStr(7);
            clmPauseDetail.HeaderText = ResStr(8);
        }

        #endregion

        #region プロパティ

        /// <summary>
        /// スクロールした日時。自動スクロール対応
        /// </summary>
        DateTime ScrollDate { get; set; }
        #endregion


        #region 公開関数

        /// <summary>
        /// 初期化
        /// </summary>
        public void Init(OperationForecastSeq seq)
        {
            _seq = seq;
        }

        /// <summary>
        /// 画面更新
        /// </summary>
        public void Draw()
        {
            if (_seq == null) return;

            lblCurrentDate.Text = ResStr(1).FormatStr(
                   _seq.CalcDateMin.ToYYMMDD_HHMM(), _seq.CalcDateMax.ToYYMMDD_HHMM());

            // Setting RowCount adds or removes rows so the grid matches the schedule count while
            // existing rows are kept, which is why each loop pass resets the date cell colors
            // before writing.
            dgv.RowCount = _seq.WorkSchedules.Count;

            bool isCurrent = false; // 現在時刻のスケジュールを強調表示する
            int firstCurrentRow = -1;

            for (int r = 0; r < _seq.WorkSchedules.Count; ++r)
            {
                WorkScheduleInfo item = _seq.WorkSchedules[r];
                DataGridViewRow row = dgv.Rows[r];

                row.Cell(clmDate).Value = item.ScheduleDate.ToHHMM();
                row.Cell(clmDate).Style.BackColor = Color.Empty; // 現在時刻の強調があるかもしれないので
                row.Cell(clmDate).Style.ForeColor = Color.Empty;

                row.Cell(clmContent).Value = item.WorkType.Name();
                row.Cell(clmContent).Style.BackColor
                   = (item.WorkType == WorkType.ProcessEnd) ?
                        OperationTypeColorMixIn.GraphColor(OperationType.ProcessEnd) :
                        OperationTypeColorMixIn.GraphColor(OperationType.Produce);
                // Text color is computed from the fill color by BackToFore; the fill is the
                // ProcessEnd graph color for ProcessEnd items and the Produce color for all
                // others.
                row.Cell(clmContent).Style.ForeColor = row.Cell(clmContent).Style.BackColor.BackToFore();

                row.Cell(clmPartsNum).Value = item.PartsNum;
                row.Cell(clmProcessName).Value = item.ProcessName;
                row.Cell(clmMcName).Value = item.McName;
                row.Cell(clmPauseDetail).Value = (item.WorkType == WorkType.ProcessEnd) ?
                    "" : PauseFactorForOpeForecast.GetStr(item.WorkContent);

                // 現在時刻のスケジュールを強調表示する
                if (!isCurrent && item.ScheduleDate >= DateTime.Now)
                {
                    // Only the first row whose ScheduleDate is at or after now is marked, since
                    // isCurrent stops later rows. Example: entries at 09:00, 10:00 and 11:00 drawn
                    // at 09:30 mark the 10:00 row.
                    row.Cell(clmDate).Style.BackColor = CurrentDateColor;
                    row.Cell(clmDate).Style.ForeColor = row.Cell(clmDate).Style.BackColor.BackToFore();
                    isCurrent = true;
                    firstCurrentRow = r;
                }
            }

            // 自動スクロール対応
            if (DateTime.Now - ScrollDate > AutoScrollSpan && firstCurrentRow >= 0)
            {
                // ScrollDate starts at DateTime.MinValue, so the first Draw with a marked row
                // scrolls to it. After a user scroll at 10:00:00, a Draw at 10:00:30 leaves the
                // view alone and one at 10:01:05 scrolls back.
                this.dgv.FirstDisplayedScrollingRowIndex = firstCurrentRow;
            }
        }


        #endregion

        #region プライベート関数
        private void dgv_Scroll(object sender, ScrollEventArgs e)
        {
            this.ScrollDate = DateTime.Now;
        }

        /// <summary>
        /// リソース文字列を返す
        /// </summary>
        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(WorkScheduleCtrl), no);
        }
        #endregion
    }
}

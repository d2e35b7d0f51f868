/*
 * Shows the linkage state held in LinkageSeq, which must be set before Draw is called. Draw picks
 * which panel is visible and then fills the left grid with the machines in run order, each with
 * its pause text. It then calls DrawCurrentScheduleInfo, which fills the right grid with key/value
 * rows for the current target schedule. The two buttons each ask for OK/Cancel confirmation, then
 * change LinkageSeq; they do not redraw.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using GalleVio.SqlServerModel;
using GalleVio.TransferRobots;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMLL.TransferRobots.Uis
{
    public partial class LinkStatusCtrl : UserControl
    {
        #region プロパティ
        /// <summary>
        /// 連携シーケンス
        /// </summary>
        public LinkageSeq LinkageSeq { get; set; }
        #endregion

        #region コンストラクター
        /// <summary>
        /// コンストラクター
        /// </summary>
        public LinkStatusCtrl()
        {
            // InitializeComponent runs before the design-mode return so the designer still gets
            // the controls. The font, tab-index, Gui and resource setup that follow are skipped at
            // design time.
            InitializeComponent();
            if (Program.IsDesignMode) { return; }

            this.ChangeFont();
            this.RefreshTabIndex();

            Gui.Init(this);

            // Replaces the designer placeholder texts with resource strings looked up by this
            // control's name and a number. The numbers here and in the methods below must match
            // the resource entries.
            caption3.Text = ResStr(1);
            label2.Text = ResStr(2);
            label1.Text = ResStr(3);
            caption6.Text = ResStr(4);
            lblTargetNone.Text = ResStr(5);
            clmMcName.HeaderText = ResStr(6);
            clmStopMin.HeaderText = ResStr(7);
            btnOrderReset.Text = ResStr(24);
            label4.Text = ResStr(25);
            btnToNextMc.Text = ResStr(26);
        }
        #endregion

        #region 描画
        /// <summary>
        /// 描画
        /// </summary>
        public void Draw()
        {
            // pnlLinkInfo and pnlNoneConfig are both docked Fill in the same place, so at most one
            // of them shows. When LinkEnabled is false, both are hidden and only the caption
            // remains.
            pnlLinkInfo.Visible = LinkageSeq.LinkEnabled && LinkageSeq.LinkConfigEnabled;
            pnlNoneConfig.Visible = LinkageSeq.LinkEnabled && LinkageSeq.LinkConfigEnabled.Not();
            // The reset and next-machine button row is shown only when the run order type is a
            // specified order.
            lpOrderReset.Visible = LinkageSeq.LinkInfoConfig.RunOrderType.IsSpecifiedOrder();
            DrawLinkInfo();
        }

        /// <summary>
        /// 連携設定情報
        /// </summary>
        private void DrawLinkInfo()
        {
            var Schedules = LinkageSeq.ScheduleInfos;
            var scheduleList = Schedules.Schedules;
            var targetMcs = LinkageSeq.TargetMcs;

            // Shows month/day and hour:minute only, with no year.
            lblUpdateDate.Text = $@"{LinkageSeq.ScheduleUpdateDate:MM/dd HH:mm}";

            // 実行順
            var runOrder = LinkageSeq.LinkInfoConfig.RunOrderType;
            lblExecOrder.Text = runOrder.Name();
            // OrderBySchedule lists schedules; every other run order type falls to the
            // machine-order branch.
            if(runOrder == TransferRoboRunOrderType.OrderBySchedule)
            {
                // スケジュール順
                var list = LinkageSeq.ScheduleStatus.FilterScheduleList(scheduleList, true).Select(x => x.Value).ToList();
                var target = LinkageSeq.ScheduleStatus.TargetSchedule;
                // ターゲット移動可能を一番上に移動
                if (target.IsDefaultSchedule.Not())
                {
                    // Removes every entry for the target's machine and puts the target first, so
                    // it appears once at row 1. For example, [A, B, C] with target B becomes [B,
                    // A, C].
                    list = list.Where(x => x.TargetMcId != target.TargetMcId).ToList();
                    list.Insert(0, target);
                }

                // Rows are kept between draws when RowCount is unchanged, so every cell and colour
                // is rewritten on each pass.
                dgvLinkInfo.RowCount = list.Count;
                for (int i = 0; i < dgvLinkInfo.RowCount; i++)
                {
                    var row = dgvLinkInfo.Rows[i];
                    var schedule = list[i];
                    row.Cell(clmNo).Value = i + 1;
                    // If the machine is not in TargetMcs, the name cell is left blank.
                    var info = targetMcs.FirstOrDefault(x => x.McId == schedule.TargetMcId);
                    row.Cell(clmMcName).Value = info?.Name ?? "";
                    row.Cell(clmStopMin).Value = GetPauseInfoStr(schedule);
                    // Clears any DarkOrange highlight left on a reused row by the machine-order
                    // branch.
                    row.DefaultCellStyle.BackColor = Color.Empty;
                    row.DefaultCellStyle.ForeColor = Color.Empty;
                }
            }
            else
            {
                // 設備順
                List<string> modeIds = LinkageSeq.LinkInfoConfig.GetValidOrderMcIds();
                dgvLinkInfo.RowCount = modeIds.Count;
                // Stays 0, so the grid scrolls to the top, when no row matches OrderTargetMcId.
                var meScrollRowIndex = 0;
                for (int rowIndex = 0; rowIndex < dgvLinkInfo.RowCount; rowIndex++)
                {
                    var row = dgvLinkInfo.Rows[rowIndex];
                    var mcId = modeIds[rowIndex];
                    var info = targetMcs.FirstOrDefault(x=>x.McId == mcId);
                    row.Cell(clmNo).Value = rowIndex + 1;
                    row.Cell(clmMcName).Value = info?.Name ?? "";
                    // When no schedule targets this machine, FirstOrDefault gives a default pair
                    // whose Value is null, and GetPauseInfoStr then shows "-".
                    var schedule = Schedules.Schedules.FirstOrDefault(x=>x.Value.TargetMcId == mcId).Value;
                    row.Cell(clmStopMin).Value = GetPauseInfoStr(schedule);
                    if(mcId == LinkageSeq.OrderTargetMcId)
                    {
                        row.DefaultCellStyle.BackColor = Color.DarkOrange;
                        // The text colour is derived from the orange background by BackToFore.
                        row.DefaultCellStyle.ForeColor = row.DefaultCellStyle.BackColor.BackToFore();
                        meScrollRowIndex = rowIndex;
                    }
                    else
                    {
                        row.DefaultCellStyle.BackColor = Color.Empty;
                        row.DefaultCellStyle.ForeColor = Color.Empty;
                    }
                }
                // Scrolls so the highlighted order target row is in view.
                dgvLinkInfo.ScrollAt(0, meScrollRowIndex);
            }
            DrawCurrentScheduleInfo();
        }

        /// <summary>
        /// 当前対象
        /// </summary>
        private void DrawCurrentScheduleInfo()
        {
            // For the default schedule, the label is shown instead of the grid, and the grid's
            // rows are left as they were.
            var isDefaultSchedule = LinkageSeq.ScheduleStatus.TargetSchedule.IsDefaultSchedule;
            dgvTargetInfo.Visible = isDefaultSchedule.Not();
            lblTargetNone.Visible = isDefaultSchedule;
            if (isDefaultSchedule.Not())
            {
                var dgvValue = GetScheduleDgvValue();
                dgvTargetInfo.RowCount = dgvValue.Count;
                for (int i = 0; i < dgvValue.Count; i++)
                {
                    var row = dgvTargetInfo.Rows[i];
                    var kvp = dgvValue.ElementAt(i);
                    row.Cell(clmKey).Value = kvp.Key;
                    row.Cell(clmValue).Value = kvp.Value;
                }
            }
        }

        /// <summary>
        /// スケジュール情報文字列
        /// </summary>
        /// <returns></returns>
        private KeyValueList<string,string> GetScheduleDgvValue()
        {
            var target = LinkageSeq.ScheduleStatus.TargetSchedule;
            var curState = LinkageSeq.ScheduleStatus.CurrentScheduleStatus;
            var targetMcInfo = LinkageSeq.TargetMcs.FirstOrDefault(x => x.McId == target.TargetMcId);
            // The standby config is looked up by the target machine's id.
            var standByCon = LinkageSeq.LinkInfoConfig.McConfigs[target.TargetMcId];
            // Rows are added in display order. With both the transfer robot and the robot arm
            // enabled this gives 6 rows: name, standby, wait, overtime, station and style. The
            // task row appears only when the arm is disabled and the transfer robot is enabled.
            var kvp = new KeyValueList<string, string>();
            kvp.Add(ResStr(8), targetMcInfo?.Name ?? "");
            if (LinkageSeq.Nc.EnableTransferRobot)
            {
                kvp.Add(ResStr(9), $"{standByCon.StandbyStationNo}");
            }
            var notTarget = target.IsPauseOrStop;
            // When the target is paused or stopped, both time rows show "-". Otherwise the
            // stopwatch minutes are shown to one decimal, so 90 seconds becomes "1.5".
            kvp.Add(ResStr(10), notTarget ? "-" : $"{curState.WaitSw.Elapsed.TotalMinutes:0.0}");
            kvp.Add(ResStr(11), notTarget ? "-" : $"{curState.StopOverTime:0.0}");
            if (LinkageSeq.Nc.EnableTransferRobot)
            {
                // A negative station, style or task number is shown as an empty cell.
                kvp.Add(ResStr(12), target.StationNo < 0 ? "" : $"{target.StationNo}");
            }
            if (LinkageSeq.Nc.EnableRobotArm)
            {
                kvp.Add(ResStr(13), target.StyleNo < 0 ? "" : $"{target.StyleNo}");
            }
            else if (LinkageSeq.Nc.EnableTransferRobot)
            {
                kvp.Add(ResStr(14), target.TaskNo < 0 ? "" : $"{target.TaskNo}");
            }
            return kvp;
        }

        /// <summary>
        /// 停止情報文字列
        /// </summary>
        /// <param name="schedule"></param>
        /// <returns></returns>
        private string GetPauseInfoStr(TransferRobotScheduleInfo schedule)
        {
            // The checks run in priority order: null gives "-"; an operation-type-only schedule
            // gives the type name; paused or stopped picks a resource string by IsStop; everything
            // else is formatted text.
            if(schedule == null) { return "-"; }
            if(schedule.HasOperationTypeOnly)
            {
                return schedule.OperationType.Name();
            }
            else if(schedule.IsPauseOrStop)
            {
                if (schedule.OperationType.IsStop().Not())
                {
                    return ResStr(17);
                }
                return ResStr(16);
            }
            else
            {
                var typeStr = schedule.NextStopIsEnd ? ResStr(18) : ResStr(19);
                // Negative times are clamped, so a TimeToAction of -2.5 is shown as 0.
                var min = Math.Max(schedule.TimeToAction, 0d);
                return ResStr(15).FormatStr(typeStr, min);
            }
        }
        #endregion
        #region メッセージ
        /// <summary>
        /// リソース文字列
        /// </summary>
        /// <param name="no"></param>
        /// <returns></returns>
        private static string ResStr(int no)
        {
            // The class name is the section key, so the numbers are local to this control.
            return Program.ResStr.Get(nameof(LinkStatusCtrl), no);
        }
        #endregion

        #region イベント
        /// <summary>
        /// 実行順リセット
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnOrderReset_Click(object sender, EventArgs e)
        {
            // 操作中にタイマー等による画面自動クローズを抑止
            Program.Logger.IgnoreFormClose(() =>
            {
                // Cancel returns without changing anything. Because the handler does not call
                // Draw, the new order shows only after the next Draw.
                if (MsgBox.Show(ResStr(20), ResStr(21), MsgBoxButtons.OKCancel).IsCancel()) { return; }
                LinkageSeq.ResetOrder();
            });
        }

        /// <summary>
        /// Moves the schedule status to the next machine by hand after the user confirms.
        /// </summary>
        private void btnToNextMc_Click(object sender, EventArgs e)
        {
            // 操作中にタイマー等による画面自動クローズを抑止
            Program.Logger.IgnoreFormClose(() =>
            {
                if (MsgBox.Show(ResStr(22), ResStr(23), MsgBoxButtons.OKCancel).IsCancel()) { return; }
                // As with the reset button, the display updates only on the next Draw.
                LinkageSeq.ScheduleStatus.ToNextMcManual();
            });
        }
        #endregion
    }
}

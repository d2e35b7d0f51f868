/*
 * Shows the details of one transfer-link setting as read-only labels. Draw takes a
 * TransferLinkInfo and looks up its config and the live robot and arm state in Seq. It writes
 * those values into the labels and hides sections that are disabled or offline. RefreshMcInfos
 * keeps one McConfigDetCtrl child per machine config, and Draw then fills each child. SetSeq
 * should come before the children are created, because each child takes the Seq that is current
 * when it is built.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using Ralvero.Common.Data;
using GalleVio.SqlServerModel;
using GalleVio;

namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls
{
    public partial class ConfigDetCtrl : UserControl
    {
        #region プロパティ
        public TransferLinkInfoConfig CurrentInfoConfig { get; set; }
        private List<McConfigDetCtrl> McInfoCtrl { get; set; } = 
            new List<McConfigDetCtrl>();
        private TransferLinkInfo CurrentInfo { get; set; } = new TransferLinkInfo();
        private TransferRobotArmLinkSeq Seq { get; set; } = new TransferRobotArmLinkSeq();

        #endregion

        #region コンストラクタ
        public ConfigDetCtrl()
        {
            InitializeComponent();
            // Replaces the designer placeholder texts with resource strings 12–26 for this class.
            this.label17.Text = ResStr(12);
            this.label15.Text = ResStr(13);
            this.label13.Text = ResStr(14);
            this.label11.Text = ResStr(15);
            this.caption3.Text = ResStr(16);
            this.label9.Text = ResStr(17);
            this.label7.Text = ResStr(18);
            this.label5.Text = ResStr(19);
            this.caption1.Text = ResStr(20);
            this.label3.Text = ResStr(21);
            this.label4.Text = ResStr(22);
            this.label6.Text = ResStr(23);
            this.caption2.Text = ResStr(24);
            this.label2.Text = ResStr(25);
		    this.lbl1.Text = ResStr(26);
        }
        #endregion

        #region リフレッシュ
        internal void Draw(TransferLinkInfo info)
        {
            CurrentInfo = info;
            // The config is found by using the info object as the key. It must be set before
            // RefreshMcInfos, which reads CurrentInfoConfig.
            CurrentInfoConfig = Seq.InfoConfigs[info];

            RefreshMcInfos();
            var mcInfo = Seq.TransferRobotMcs.FirstOrDefault(x=> x.McId == info.TransferRobotId);
            // If the robot is not in TransferRobotMcs, the type falls back to 搬送ロボット, and that
            // type then decides whether the time rows below are shown.
            var mcType = mcInfo?.MajorType ?? MachineMajorType.搬送ロボット;
            // A missing state entry or detail is replaced by an empty default object, so the
            // labels below can be filled without null checks.
            var stateInfo = Seq.StateInfos.FirstOrDefault(x => x.McId == info.TransferRobotId)
                ?? new TransferRobotArmStateInfo();
            var state = Seq.StateInfoDetails.ValueOrDefault(stateInfo) ?? new TransferRobotArmStateDetail();
            this.lblConfigName.Text = info.InfoName;
            this.lblEnabled.Text = CurrentInfoConfig.IsEnabled ? ResStr(1) : ResStr(2);
            // 搬送ロボット
            var transState = state.TransferRobotState;
            this.pnlTransferRobot.Visible = state.EnableTransferRobot;
            this.lblTransferConnect.Text = transState.IsOnline ? ResStr(3) : ResStr(4);
            // The state rows appear only while the robot is online; when it is offline, the
            // connection label still shows the offline text.
            this.pnlTransferState.Visible = transState.IsOnline;
            this.lblTransferState.Text = transState.OperationType.GetStr();
            this.lblCureentStation.Text = transState.CurrentStationNo.ToString();
            // ロボットアーム
            var armState = state.RobotArmState;
            this.pnlRobotArm.Visible = state.EnableArm;
            this.lblArmConnect.Text = armState.IsOnline ? ResStr(5) : ResStr(6);
            this.pnlRobotArmState.Visible = armState.IsOnline;
            this.lblArmExecPg.Text = armState.ExecPrgName;
            this.lblArmPgState.Text = armState.IsPegExec ? ResStr(7) : ResStr(8);
            // 通知情報
            this.lblErrAddress.Text = CurrentInfoConfig.NotificationAddressList.JoinStr(" , ");
            // The label joins addresses with " , " and may be cut short by its ellipsis setting,
            // while the tooltip shows the full list.
            this.toolTip.SetToolTip(this.lblErrAddress, CurrentInfoConfig.NotificationAddressList.JoinStr(","));
            lpPreMoveTime.Visible = !mcType.IsHandlingRobot();
            lpForecastErrTime.Visible = !mcType.IsHandlingRobot();
            lpWaitTimeout.Visible = !mcType.IsHandlingRobot();
            this.lblPreMoveTime.Text = ResStr(9).FormatStr(CurrentInfoConfig.PreMovementMinForStop);
            this.lblStandbyTimeout.Text = ResStr(10).FormatStr(CurrentInfoConfig.StandbyTimeoutMin);
            this.lblForecastErrTime.Text = ResStr(11).FormatStr(CurrentInfoConfig.OutStopForecastMin);
            // MC情報
            var strageMc = CurrentInfoConfig.McConfigs.ToList();
            // Top-docked children stack with the last-added one on top. Reversing the list keeps
            // the config order top-down: configs A, B, C go to children 0, 1, 2 as C, B, A, and
            // child 2 (A) is shown first.
            strageMc.Reverse();
            // After RefreshMcInfos, the child count equals McConfigs.Count, so ElementAt stays in
            // range.
            for (int i = 0; i < McInfoCtrl.Count; i++)
            {
                var mc = McInfoCtrl[i];
                var mcInfoC = strageMc.ElementAt(i);
                // Tag keeps the whole entry, while the child is drawn only from its Value.
                mc.Tag = mcInfoC;
                mc.Draw(mcInfoC.Value, mcType);
            }
        }

        private void RefreshMcInfos()
        {
            var infos = CurrentInfoConfig;
            // When the counts match, the existing children are reused as they are; Draw refills
            // them anyway.
            if (this.McInfoCtrl.Count == infos.McConfigs.Count) return;
            foreach (var mc in this.McInfoCtrl)
            {
                this.pnlMcInfo.Controls.Remove(mc);
                // Old children are removed from the panel and disposed before the list is cleared,
                // so none remain on screen.
                mc.Dispose();
            }
            this.McInfoCtrl.Clear();
            if (infos.McConfigs.Count <= 0) return;
            for (int i = 0; i < infos.McConfigs.Count; i++)
            {
                var mc = new McConfigDetCtrl();
                mc.Dock = DockStyle.Top;
                // Each child gets the current Seq reference when it is created; a later SetSeq
                // does not reach existing children.
                mc.Seq = Seq;
                mc.AutoSize = true;
                mc.AutoSizeMode = AutoSizeMode.GrowAndShrink;
                pnlMcInfo.Controls.Add(mc);
                this.McInfoCtrl.Add(mc);
            }
        }

        #endregion

        #region シーケンス
        public void SetSeq(TransferRobotArmLinkSeq seq)
        {
            this.Seq = seq;
        }
        #endregion

        #region リソース取得
        /// <summary>
        /// Looks up the string by this class's name and a number.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ConfigDetCtrl), no);
        }
        #endregion
    }
}

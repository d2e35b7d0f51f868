/*
 * Shows one transfer robot's name, state and scheduled target machine, and lets the operator send
 * one of three control actions to it. The caller must set Robot, and fill Seq, before the form
 * loads, because Draw reads them on Load and again on every timer tick. Each action button asks
 * for OK/Cancel confirmation and then passes its action type to SendTransferRobotAction, which
 * calls the viewer service inside a progress display, sets NeedRefresh and shows a toast.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.UI;
using GalleVio.TransferRobots;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using Ralvero.Common.Data;
using Ralvero.Common;
using EvlaTix.ViewerPluginBase;
using GalleVio.ServiceArgses;

namespace EvlaTix.TransferRobotArmLinkPlugin
{
    public partial class RobotControlForm : DialogBase
    {
        public MachineInfo Robot { get; set; }
        /// <summary>
        /// Set to true after any action is sent; this form never reads it.
        /// </summary>
        public bool NeedRefresh { get; set; } = false;
        /// <summary>
        /// Reads through Seq, so replacing Seq also changes the machine list Draw uses to look up
        /// target names.
        /// </summary>
        public List<MachineInfo> Mcs => Seq.Mcs;
        public TransferRobotArmLinkSeq Seq { get; set; } = new TransferRobotArmLinkSeq();
        public RobotControlForm()
        {
            InitializeComponent();

            // In design mode this returns before Gui.Init and the resource lookups, so the
            // designer's texts stay in place.
            if (Program.IsDesignMode)
            {
                return;
            }

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            // Resource numbers 10–25 replace the designer texts; numbers 1–9 are used for prompts,
            // progress, toast and the no-target text.
            this.btnClose.Text = ResStr(10);
            this.btnCurrentMcSkip.Text = ResStr(11);
            this.label2.Text = ResStr(12);
            this.btnLinkDisable.Text = ResStr(13);
            this.label1.Text = ResStr(14);
            this.btnCurrentWorkSkip.Text = ResStr(15);
            this.label3.Text = ResStr(16);
            this.label12.Text = ResStr(17);
            this.label14.Text = ResStr(18);
            this.label16.Text = ResStr(19);
            this.label7.Text = ResStr(20);
            this.caption2.Text = ResStr(21);
            this.label6.Text = ResStr(22);
            this.label4.Text = ResStr(23);
            this.caption1.Text = ResStr(24);
            this.Text = ResStr(25);
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("RobotControlForm", no);

        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void btnCurrentWorkSkip_Click(object sender, EventArgs e)
        {
            // The action is sent only when the user confirms with OK; Cancel leaves everything
            // unchanged.
            if (MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.OkCancel).IsNotOk())
            {
                return;
            }

            SendTransferRobotAction(TransferRobotControlType.CurrentWorkSkip);
        }

        private void SendTransferRobotAction(TransferRobotControlType actionType)
        {
            // The request takes the id from Robot.McId. NeedRefresh and the toast are set only
            // after Skin.Progress returns.
            Skin.Progress(ResStr(3),() =>
            {
                var args = new SendTransferRobotActionArgs()
                {
                    TransferRobotId = this.Robot.McId,
                    ActionType = actionType
                };
                Program.Viewer.Service.SendTransferRobotAction(args);
                return;
            });

            this.NeedRefresh = true;

            Toast.Show(ResStr(4));
        }

        private void btnCurrentMcSkip_Click(object sender, EventArgs e)
        {
            if(MsgBox.Show(ResStr(5), ResStr(6), MsgBoxButtons.OkCancel).IsNotOk())
            {
                return;
            }
            SendTransferRobotAction(TransferRobotControlType.TargetMcSkip);
        }

        private void btnLinkDisable_Click(object sender, EventArgs e)
        {
            if (MsgBox.Show(ResStr(7), ResStr(8), MsgBoxButtons.OkCancel).IsNotOk())
            {
                return;
            }

            SendTransferRobotAction(TransferRobotControlType.LinkDisable);
        }

        private void RobotControlForm_Load(object sender, EventArgs e)
        {
            Draw();
        }

        private void Draw()
        {
            try
            {
                // 搬送ロボット情報
                this.lblName.Text = Robot.Name;
                // When Seq has no state for this robot, a new empty state object is used so that
                // the state display and GetDetail below still have something to read.
                var stateInfo = this.Seq.StateInfos.FirstOrDefault(x => x.McId == Robot.McId) ?? new GalleVio.SqlServerModel.TransferRobotArmStateInfo();
                this.lblRobotState.Text = stateInfo.TransferRobotOperationType.DisplayStr();

                var detail = stateInfo.GetDetail();

                // 対象動作
                var targetMcId = detail.TargetSchedule.TargetMcId;
                // The schedule rows are hidden when there is no target machine id, but lblTargetMc
                // sits outside that panel and shows ResStr(9) instead.
                this.pnlTargetSchedule.Visible = targetMcId.IsNullOrEmpty().Not();
                if (targetMcId.IsNullOrEmpty().Not())
                {
                    var targetMc = this.Mcs.FirstOrDefault(x => x.McId == targetMcId);
                    // A target id that is not in Mcs shows an empty name instead of failing.
                    this.lblTargetMc.Text = targetMc?.Name ?? "";

                    this.lblPartsNum.Text = detail.TargetSchedule.PartsNum;
                    this.lblProcessName.Text = detail.TargetSchedule.ProcessName;
                    this.lblMainPrg.Text = detail.TargetSchedule.MainProgramName;
                    this.lblStyleNo.Text = detail.TargetSchedule.StyleNo.ToString();
                    this.lblStationNo.Text = detail.TargetSchedule.StationNo.ToString();
                }
                else
                {
                    this.lblTargetMc.Text = ResStr(9);
                }
            }
            catch (Exception ex)
            {
                // Any failure, such as a null Robot, is passed to Program.SetErr; labels already
                // set keep their new text.
                Program.SetErr(ex);
            }
        }

        private void timer_Tick(object sender, EventArgs e)
        {
            // Redraws on every tick so the labels follow changes in Seq's state infos while the
            // form is open.
            Draw();
        }
    }
}

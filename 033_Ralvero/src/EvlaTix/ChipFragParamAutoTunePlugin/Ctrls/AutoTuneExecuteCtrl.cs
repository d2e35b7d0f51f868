/*
 * Shows the progress of an automatic tuning run held by the step's sequence object, and lets the
 * user start, abort or retry it, close the app, or move on to program creation. On Load it draws
 * once and starts a background loop. About once a second, that loop clones the sequence's progress
 * under a lock, posts the label, colour and button updates through BeginInvokeIfRequired, and
 * records the state. Each button handler first asks for confirmation, then re-checks that recorded
 * state under the same lock before sending the command to the sequence. Going back stops the loop
 * through Term.
 */
using System;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using GalleVio;
using GalleVio.ChipFragmentationPrgs;
using GalleVio.SqlServerModel;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMVL.ChipFragmentationPrgs;

namespace EvlaTix.ChipFragParamAutoTunePlugin.Ctrls
{
    public partial class AutoTuneExecuteCtrl : StepCtrlBase
    {
        #region const

        /// <summary>
        /// Fallback colour used when a state supplies no colour. It is also the starting colour of
        /// the state-coloured labels and panel.
        /// </summary>
        private static Color DefaultColor
        {
            get { return Gui.VeryDarkBackColor; }
        }

        #endregion

        #region static methods

        /// <summary>
        /// コントロールのBackColor, ForeColorを指定された色に更新する。
        /// </summary>
        /// <param name="ctrl"></param>
        /// <param name="color"></param>
        private static void SetColors(Control ctrl, Color color)
        {
            // The foreground is derived from the background with BackToFore, so both always change
            // together.
            ctrl.BackColor = color;
            ctrl.ForeColor = color.BackToFore();
        }

        /// <summary>
        /// 色が未指定（Empty）の場合は既定の色を返す。
        /// </summary>
        /// <param name="color"></param>
        /// <returns></returns>
        internal static Color ToColorOrDefault(Color color)
        {
            // An empty colour means the state defines none, so Color.Empty yields
            // VeryDarkBackColor.
            if (!color.IsEmpty) return color;
            return DefaultColor;
        }

        #endregion


        #region properties

        /// <summary>
        /// Seq viewed as the auto-tune sequence; every sequence call in this control goes through
        /// this property.
        /// </summary>
        private ChipFragAutoTuneSeq AutoTuneSeq
        {
            get { return Seq as ChipFragAutoTuneSeq; }
        }

        /// <summary>
        /// Shared by the refresh loop and the button handlers, so a handler's state check and
        /// command never interleave with a progress read and the CurrentState update.
        /// </summary>
        private object LockObj { get; } = new object();

        /// <summary>
        /// Background worker that runs DoRefreshWork; it is started on Load and cancelled by Term.
        /// </summary>
        private AsyncWork RefreshWork { get; } = new AsyncWork();

        #endregion

        #region constructor

        public AutoTuneExecuteCtrl()
        {
            InitializeComponent();
            // In the designer, stop after layout so Gui setup and resource lookups are skipped.
            if (Program.IsDesignMode) return;

            Gui.Init(this);

            // 状態管理の色制御系
            SetColors(lblStatus, DefaultColor);
            SetColors(lblError, DefaultColor);
            SetColors(lblAmpMultiplier, DefaultColor);
            pnlAirSwing.BackColor = DefaultColor;
            // The three air-swing labels sit on pnlAirSwing, so their text colour is taken from
            // the panel's background.
            void setForeColor(Control dist, Control src)
            {
                dist.ForeColor = src.BackColor.BackToFore();
            }
            setForeColor(lblCurrentAirSwing, pnlAirSwing);
            setForeColor(lblAirSwingArrow, pnlAirSwing);
            setForeColor(lblTargetAirSwing, pnlAirSwing);

            this.ChangeFont();
            this.RefreshTabIndex();
            // Replaces the designer texts with resource strings 5 to 15, looked up under this
            // class name.
            btnCreatePrg.Text = ResStr(5);
            btnClose.Text = ResStr(6);
            lblAirSwingArrow.Text = ResStr(7);
            caption3.Text = ResStr(8);
            caption1.Text = ResStr(9);
            caption2.Text = ResStr(10);
            caption4.Text = ResStr(11);
            btnRetry.Text = ResStr(12);
            btnAbort.Text = ResStr(13);
            btnStart.Text = ResStr(14);
            CtrlDetailMsg = ResStr(15);
        }


        #endregion

        /// <summary>
        /// Always false, so the Next button is never offered at this step.
        /// </summary>
        public override bool CanUseNextButton
        {
            get { return false; }
        }


        public override int StepNo
        {
            get { return 5; }
        }

        public override void Init()
        {
            AutoTuneSeq.InitTuneProgress();
        }

        public override void GoForward()
        {
            // do noting
        }

        public override bool CheckGoBack()
        {
            // If the sequence refuses to end tuning, going back is blocked; otherwise the refresh
            // loop is stopped before allowing it.
            if (!AutoTuneSeq.CheckAndTermAutoTune()) return false;
            Term();
            return true;
        }

        protected override void DrawInner()
        {
        }


        #region private methods

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(AutoTuneExecuteCtrl), no);
        }


        #endregion

        #region public methods

        public void Term()
        {
            if (RefreshWork.IsBusy)
            {
                // The loop checks for cancellation only after each one-second sleep, so this wait
                // can take up to about that long.
                RefreshWork.CancelAndWait(1000);
            }
        }

        #endregion

        #region private properties

        /// <summary>
        /// State of the last drawn snapshot; DrawWithLock writes it and the button handlers read
        /// it.
        /// </summary>
        private ChipFragAutoTuneState CurrentState { get; set; }

        #endregion


        #region private methods

        private void DoRefreshWork()
        {
            // Each pass draws and then sleeps 1 second; cancellation is noticed only at the top of
            // the loop.
            while(!RefreshWork.CancellationPending)
            {
                DrawWithLock();
                Thread.Sleep(IntMixIn.Sec(1));
            }
        }

        private void DrawWithLock()
        {
            lock(LockObj)
            {
                // A clone gives a snapshot that the sequence cannot change mid-draw, and
                // CurrentState comes from that same snapshot.
                var progress = AutoTuneSeq.CloneTuneProgress();
                DrawProgress(progress);
                CurrentState = progress.State;
            }
        }

        private void DrawProgress(ChipFragAutoTuneProgressInfo progress)
        {
            // Called from both the refresh thread and Load, so the control updates are wrapped in
            // BeginInvokeIfRequired.
            this.BeginInvokeIfRequired(() =>
            {
                // 空振り幅
                lblAmpMultiplier.Text = progress.CurrentAmpMultiplier.Round(2).ToString();
                SetColors(lblAmpMultiplier, ToColorOrDefault(progress.State.GetProgressColor()));
                // The multiplier is rounded to 2 places and the current width to 4 (0.12345 shows
                // as 0.1235); the target width is shown unrounded.
                lblCurrentAirSwing.Text = progress.CurrentAirSwingWidth.Round(4).ToString();
                var airSwingColor = ToColorOrDefault(progress.State.GetProgressColor());
                pnlAirSwing.BackColor = airSwingColor;
                lblCurrentAirSwing.ForeColor = airSwingColor.BackToFore();
                lblAirSwingArrow.ForeColor = airSwingColor.BackToFore();
                lblTargetAirSwing.ForeColor = airSwingColor.BackToFore();
                lblTargetAirSwing.Text = progress.TargetAirSwingWidth.ToString();
                // ステータス表示
                lblStatus.Text = progress.State.GetStatusMsg();
                SetColors(lblStatus, ToColorOrDefault(progress.State.GetStatusColor()));
                // エラー等情報表示
                lblError.Text = progress.ErrorContents;

                // 操作buttonの活性制御
                btnStart.Enabled = progress.State.EqualsAny(
                    ChipFragAutoTuneState.Ready,
                    ChipFragAutoTuneState.CancelDone);
                // Start is enabled only in Ready or CancelDone, the same test btnStart_Click uses.
                // Abort works only while executing, Retry shows only on WarnTimeout, and Close and
                // program creation show only after CancelDone.
                btnAbort.Enabled = progress.State.IsExecuting();
                btnRetry.Visible = (progress.State == ChipFragAutoTuneState.WarnTimeout);
                btnClose.Visible = (progress.State == ChipFragAutoTuneState.CancelDone);
                btnCreatePrg.Visible = (progress.State == ChipFragAutoTuneState.CancelDone);
            });
        }




        #endregion

        private void AutoTuneExecuteCtrl_Load(object sender, EventArgs e)
        {
            // Drawing at once replaces the "***" placeholders without waiting for the first loop
            // pass; the loop is started only if it is not already running.
            DrawWithLock();
            if (!RefreshWork.IsBusy)
            {
                RefreshWork.Start(DoRefreshWork);
            }
        }

        private void btnStart_Click(object sender, EventArgs e)
        {
            // The confirmation stays outside the lock so the refresh loop keeps running while the
            // dialog is open. The state is then re-checked because it may have changed meanwhile.
            if (!ViewerPlugin.ShowConfirmIsOk(ResStr(1))) return;
            lock(LockObj)
            {
                if (!CurrentState.EqualsAny(
                    ChipFragAutoTuneState.Ready,
                    ChipFragAutoTuneState.CancelDone))
                {
                    return;
                }
                AutoTuneSeq.StartTune();
            }
        }
        private void btnAbort_Click(object sender, EventArgs e)
        {
            if (!ViewerPlugin.ShowConfirmIsOk(ResStr(2))) return;
            lock (LockObj)
            {
                // Aborting is ignored unless the latest snapshot still shows tuning in progress.
                if(!CurrentState.IsExecuting()) return;
                AutoTuneSeq.AbortTune();
            }
        }

        private void btnRetry_Click(object sender, EventArgs e)
        {
            if (!ViewerPlugin.ShowConfirmIsOk(ResStr(3))) return;
            lock (LockObj)
            {
                // Retrying is accepted only while the latest snapshot is WarnTimeout.
                if(CurrentState != ChipFragAutoTuneState.WarnTimeout) return;
                AutoTuneSeq.RetryTune();
            }
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            if(!ViewerPlugin.ShowConfirmIsOk(ResStr(4))) return;
            AutoTuneSeq.CloseApp();
        }

        private void btnCreatePrg_Click(object sender, EventArgs e)
        {
            // No confirmation or state check here; the button is visible only after CancelDone.
            AutoTuneSeq.JumpToChipFragPrg();
        }
    }
}

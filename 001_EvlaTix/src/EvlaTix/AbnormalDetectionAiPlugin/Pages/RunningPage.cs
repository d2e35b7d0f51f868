/*
 * Shows the progress of a learning job. The page reports itself as step 3 and turns the learning
 * status into sub-step 1 to 3, with names for each. DrawInner refreshes the status, epoch, time
 * and count labels from Result, and the cancel button calls Seq.CancelLearning.
 */
namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    using KMLib.Controls;
    using System;
    using System.Collections.Generic;
    using System.Windows.Forms;

    using Ralvero.Common;
    using Ralvero.Common.Data;
    using GalleVio.Ai;
	using AbnormalDetectionAiPlugin.Properties;

	internal partial class RunningPage : ResultPageBase
	{
		public RunningPage()
		{
			// Controls must exist before Gui.Init and the text assignments below touch them.
			this.InitializeComponent();
			Gui.Init(this);

			// Replaces designer placeholder text with entries from the "ResultForm" resources;
			// lblRunning is left alone because DrawInner rewrites it.
			this.label6.Text = ResStr(37);
			this.label7.Text = ResStr(42);
			this.label4.Text = ResStr(43);
			this.btnCancel.Text = ResStr(62);
			this.label5.Text = ResStr(63);
		}

		public override bool CanUseStep { get { return true; } }

		public override int StepNo { get { return 3; } }

		public override bool CanUseSubStep { get { return true; } }

		public override int SubStepNo
		{
			get
			{
				// Stays 0 if Result is invalid or the status matches no group. The three status
				// groups don't overlap, so at most one assignment applies, e.g. Preparing gives 2.
				var n = 0;
				

				if(this.Result.Valid)
				{
					if(this.Result.Info.Status.EqualsAny(LearningStatus.Sending))
					{
						n = 1;
					}

					if(this.Result.Info.Status.EqualsAny(LearningStatus.Queued, LearningStatus.Preparing, LearningStatus.NextLearn))
					{
						n = 2;
					}

					if(this.Result.Info.Status.EqualsAny(LearningStatus.Running, LearningStatus.Completed, LearningStatus.Finalizing))
					{
						n = 3;
					}
				}

				return n;
			}
		}

		public override List<string> SubStepNames
		{
			get
			{
				// Order matches SubStepNo: index 0 is sub-step 1 (Sending) and index 2 is sub-step
				// 3.
				var names = new List<string>()
				{
					LearningStatus.SendingText,
					LearningStatus.QueuedText,
					LearningStatus.RunningText,
				};

				return names;
			}
		}

		public override bool CanUsePrevButton { get { return false; } }

		public override bool CanUseNextButton { get { return false; } }

		private static string ResStr(int no)
		{
			return EvlaTix.AbnormalDetectionAiPlugin.ViewerPlugin.ResStr.Get("ResultForm", no);
		}

		protected override void DrawInner()
		{			
			// The labels are refreshed every time, but their rows are shown only while the status
			// is exactly Running.
			var valid = this.Result.RunningState.Valid && this.Result.Info.Status == LearningStatus.Running;

			this.lblRunning.Text = Result.Info.StatusText + "...";
			this.pnlEpoch.Visible = valid;
			this.lblEpoch.Text = string.Format("{0}/{1}", this.Result.RunningState.ActiveEpoch, this.Result.RunningState.AllEpochCount);
			this.pnlElapsedTime.Visible = valid;
			this.lblElapsedTime.Text = this.Result.RunningState.ElapsedTime.ToHHMMSS();
			this.pnlRemainingTime.Visible = valid;
			this.lblRemainingTime.Text = this.Result.RunningState.ExpectedRemainingTime.ToHHMMSS();
			this.progressRing.BackColor = this.progressRing.Parent.BackColor;

			// The count row appears only when there are two or more learnings, e.g. "1/3".
			this.pnlLeanCount.Visible = Result.Info.LearningCount >= 2;
			this.lblLeanCount.Text = string.Format("{0}/{1}", Result.Info.CompletedCount, Result.Info.LearningCount);
		}

		private void btnCancel_Click(object sender, EventArgs e)
		{
			Seq.CancelLearning();
		}
	}
}

/*
 * Hosts a three-step wizard. The constructor localizes captions from resource strings. Load names
 * the steps and navigates to the first page from Seq, so Seq must be set before the form loads.
 * Each step page that enters the frame is given the same Seq, then initialized and drawn. The
 * designer-enabled timer redraws the current step on each tick. Past step 1, it also fills the
 * side panel from Seq's current cut result.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.CalcCutConditionOnHob
{
	public partial class CalcCutConditionOnHobForm : MdiChildFormBase
	{
		public CalcCutConditionOnHobForm()
		{
			InitializeComponent();
			// Returns before Gui setup and resource lookups so the form can open in the designer.
			if (ViewerPluginBase.Program.IsDesignMode)
			{
				return;
			}
			Gui.Init(this);
			ControlMixIn.ChangeFont(this);
			ControlMixIn.RefreshTabIndex(this);
			label6.Text = ResStr(4);
			lbl1.Text = ResStr(5);
			label4.Text = ResStr(6);
			label2.Text = ResStr(7);
			label1.Text = ResStr(8);
			caption2.Text = ResStr(9);
			caption1.Text = ResStr(10);
			ConfigTitle = ResStr(11);
			Text = ResStr(12);
			pnlMain.BackColor = Gui.DarkBackColor;
		}

		private List<string> StepLabels
		{
			get
			{
				return new List<string> { ResStr(1), ResStr(2), ResStr(3) };
			}
		}

		private void MainForm_Load(object sender, EventArgs e)
		{
			hStepLabels21.Names = StepLabels;
			hStepLabels21.MaxNo = 3;
			navigationFrame.Navigate(Seq.GetFirstPage());
		}

		public override string MenuId
		{
			get { return ViewerPlugin.MenuId; }
		}

		private void Draw()
		{
			// Stays -1 when the current page is not a step control, which hides the info panel.
			int stepNo = -1;
			var step = navigationFrame.CurrentPage as IHobCondStepCtrl;
			if (step != null)
			{
				step.Draw();
				hStepLabels21.No = step.StepNo;
				stepNo = step.StepNo;
			}
			// Example: at step 1 the panel is hidden; at steps 2 and 3 it is filled from the
			// current cut result.
			pnlProcessInfo.Visible = stepNo > 1;
			if (stepNo > 1)
			{
				var cutResult = Seq.CurrentCutResult;
				lblMcInfo.Text = cutResult.Mc.McStr("\n");
				var prgInfo = Seq.CurrentCutResult.MainPgInfo;
				lblPartsNum.Text = prgInfo.PartCode;
				lblProcessName.Text = prgInfo.ProcessName;
				lblMainPgName.Text = Seq.CurrentCutResult.MainPrgName;
				lblWorkMate.Text = StringMixIn.IsNullOrEmpty(prgInfo.Material) ? "None" : prgInfo.Material;
				lblStartDate.Text = DateTimeMixIn.ToYYYYMMDD_HHMMSS(cutResult.BeginDate, false);
				lblEndDate.Text = DateTimeMixIn.ToYYYYMMDD_HHMMSS(cutResult.EndDate, false);
			}
		}

		private void navigationFrame_Navigating(object sender, NavigationFrame.NavigatingEventArgs e)
		{
			var step = e.Page as IHobCondStepCtrl;
			if (step == null)
			{
				return;
			}
			// Seq is assigned before Init so the page can read it during initialization.
			step.Seq = Seq;
			step.Init();
			step.Draw();
		}

		private void timer_Tick(object sender, EventArgs e)
		{
			Draw();
		}

		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("CalcCutConditionOnHobForm", no);
		}
	}
}

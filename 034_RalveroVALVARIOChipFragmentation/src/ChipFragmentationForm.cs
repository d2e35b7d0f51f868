/*
 * Runs a four-step wizard inside an MDI child form: a navigation frame shows the step pages and a
 * step-label strip above it shows progress. A timer repeatedly calls Draw, which reads the current
 * page and the shared ChipFragmentSeq to refresh the side panels and the tool button. Seq must be
 * set before Load, because Load navigates to Seq.GetFirstPage(), and each page receives Seq
 * through OnNavigating.
 */
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using System;
using System.Collections.Generic;
using static EvlaTix.ViewerPluginBase.Program;
using Program = EvlaTix.ChipFragmentationPrgPlugin;
using Ralvero.Common.UI;
using Ralvero.Common.Data;

namespace EvlaTix.ChipFragmentationPrgPlugin
{
	public partial class ChipFragmentationForm :
			KMLib.Forms.MdiChildFormBase
	{
		public ChipFragmentationForm()
		{
			InitializeComponent();

			//初期化
			if (IsDesignMode) return;// (デザインモード（デバッグ実行）ならreturn)

			//（全共通パーツ：[KM-Lib].[Controls] による画面の初期化）
			KMLib.Controls.Gui.Init(this);

			//（Form内の各パーツのフォントを部品共通の方法で設定する。フォームのフォント設定はこの後に）
			ControlMixIn.ChangeFont(this);

			//（各種パーツ(タブコントロール内のパーツなど）のタブインデックスを自動で再設定する）
			ControlMixIn.RefreshTabIndex(this);

			// Resource numbers 05 to 12 replace the designer texts; 01 to 04 are kept for the step
			// names.
			label2.Text = ResStr(05);
			label1.Text = ResStr(06);
			caption2.Text = ResStr(07);
			caption1.Text = ResStr(08);
			caption3.Text = ResStr(09);
			this.ConfigTitle = ResStr(10);
			this.Text = ResStr(11);
			btnAmpAutoTuneHistory.Text = ResStr(12);
		}

		override public string MenuId { get { return Program.ViewerPlugin.MenuId; } }

		List<string> StepLabels
		{
			get
			{
				// A new list is built on every read.
				return new List<string>() { ResStr(01), ResStr(02), ResStr(03), ResStr(04) };
			}
		}

		public ChipFragmentSeq Seq { get; set; }

		//-------------------------------------------------------------------
		#region イベントハンドラ
		//-------------------------------------------------------------------
		private void ChipFragmentationForm_Load(object sender, EventArgs e)
		{
			hStepLabels21.Names = this.StepLabels;
			hStepLabels21.MaxNo = 4;
			ToolPanelVisible = false;
			this.navigationFrame.Navigate(Seq.GetFirstPage());
		}

		private void Draw()
		{
			// Stays -1 when the current page is not a StepCtrlBase, which hides the process and
			// format panels and the tool panel.
			int stepNo = -1;
			var ctrl = navigationFrame.CurrentPage as StepCtrlBase;
			if (ctrl != null)
			{
				ctrl.Draw();
				hStepLabels21.No = ctrl.StepNo;
				this.Text = ResStr(11) + "  -  " + ctrl.StepName;

				stepNo = ctrl.StepNo;
			}
			// Example: step 2 shows only process info, and step 3 also shows the output format.
			pnlProcessInfo.Visible = ( stepNo > 1 );
			pnlOutFormat.Visible = ( stepNo > 2 );

			if ( stepNo > 1 )
			{
				ICutResult result = Seq.CurrentResult;
				lblMcInfo.Text = result.Mc.McStr("\n");
				lblProcessName.Text = Seq.TargetProcessStr;
				lblStartDate.Text = result.BeginDate.ToYYYYMMDD_HHMMSS(false);
				lblEndDate.Text = result.EndDate.ToYYYYMMDD_HHMMSS(false);
			}
			lblOutFormatStr.Text = Seq.OutFormat.Name();
			// The tool panel appears only on step 3, and only when the current machine is enabled
			// for auto-tune.
			ToolPanelVisible = ( stepNo == 3 && Seq.IsCurrentMcEnabledForAutoTune );
		}

		private void timer_Tick(object sender, EventArgs e)
		{
			Draw();
		}

		private void navigationFrame_Navigating(object sender, NavigationFrame.NavigatingEventArgs e)
		{
			(e.Page as StepCtrlBase)?.OnNavigating(Seq);
		}
		private void btnAmpAutoTuneHistory_Click(object sender, EventArgs e)
		{
			// Matches Draw: the history opens only while step 3 is shown.
			if ((navigationFrame.CurrentPage as StepCtrlBase)?.StepNo != 3) return;
			Seq.ShowAutoTuneHistoryForm(true);
		}

		#endregion イベントハンドラ

		//-------------------------------------------------------------------
		#region 内部メソッド
		//-------------------------------------------------------------------
		 static string ResStr(int no)
		{
			// Strings are looked up under this form's class name.
			return Program.ViewerPlugin.ResStr.Get(nameof(ChipFragmentationForm), no);
		}

		#endregion 内部メソッド
	}
}

namespace Ralvero.Common.UI
{
	/// <summary>The form's name of a button's background size (ButtonEx.BackgroundSize)</summary>
	static class ButtonBackgroundSize
	{
		public const EnlargeSize AutoFit = EnlargeSize.Normal;
	}
}

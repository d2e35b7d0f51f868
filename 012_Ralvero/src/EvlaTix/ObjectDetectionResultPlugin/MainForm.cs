/*
 * Shows object detection results for the chosen equipment, date and graph type, one AreaView per
 * area or one enlarged GraphView. The constructor sets the localized texts and the AreaView list.
 * Load fills the graph type list and the legend, then draws. Handlers call editor.Update() before
 * they read or change Seq, call editor.Update(false) after changing Seq.Config in code, and finish
 * with Draw or UpdateData. Draw rebuilds the view from Seq and BigGraphInfo, and the timer reloads
 * data when the auto-update conditions hold.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Linq.Expressions;
using System.Windows.Forms;
using static EvlaTix.ObjectDetectionResultPlugin.ViewerPlugin;

namespace EvlaTix.ObjectDetectionResultPlugin
{
	partial class MainForm : MdiChildFormBase
	{
		MainSeq Seq { get; }
		ControlList<AreaView> AreaViews { get; }
		(bool Exists, int AreaNo, int ObjectNo) BigGraphInfo { get; set; }
		/// <summary>
		/// UpdateData restarts this stopwatch. It does not run until the first UpdateData, so until
		/// then the timer tick does nothing.
		/// </summary>
		Stopwatch UpdatedStopwatch { get; } = new Stopwatch();

		public MainForm(MainSeq seq)
		{
			InitializeComponent();

			// In design mode Seq and AreaViews stay unset, so the runtime handlers must not run
			// there.
			if (Program.IsDesignMode) { return; }

			Gui.Init(this);// Init(LkvContorolとControlの継承クラスExecute用)
			this.ChangeFont();// ボタン等の文字サイズを変更できる
			this.RefreshTabIndex();// TabIndexが適切に変更される

			mcSelectCtrl.Text = ResStr(2);
			checkablePanel1.Text = ResStr(3);
			checkablePanel2.Text = ResStr(4);
			chkAutoUpdate.Text = ResStr(5);
			btnUpdate.Text = ResStr(6);
			btnNextDay.Text = ResStr(7);
			btnPrevDay.Text = ResStr(8);
			btnExcelSave.Text = ResStr(9);
			btnBigGraphExit.Text = ResStr(10);
			this.Text = ResStr(11);

			this.Seq = seq;

			this.AreaViews = new ControlList<AreaView>(pnlAreas);
			// Runs for each AreaView the list creates, so every view shares this form's Seq and
			// stacks docked to the top.
			this.AreaViews.CtlInitMathod = ctl =>
			{
				Gui.Init(ctl);// Init(LkvContorolとControlの継承クラスExecute用)
				ctl.ChangeFont();// ボタン等の文字サイズを変更できる
				ctl.RefreshTabIndex();// TabIndexが適切に変更される

				ctl.Seq = this.Seq;
				ctl.Dock = DockStyle.Top;
			};
		}

		public override string MenuId => ViewerPlugin.MenuId;

		private void MainForm_Load(object sender, EventArgs e)
		{
			mcSelectCtrl.SelectFilter = (_ => true);
			mcSelectCtrl.GetMcInfosFunc = (() => this.Seq.Mcs);

			cboGraphType.Items.Set(GraphTypeMixIn.GetAll(), x => GraphTypeMixIn.Name(x));

			// Each legend label is the color's index, and ResStr(1) is appended to the last one.
			// For three colors the labels are "0", "1" and "2" followed by that suffix.
			foreach ((var color, var no) in Seq.CountColors.AndIndex())
			{
				string text = no.ToString();
				if (no == Seq.CountColors.LastIndex())
				{
					text += ResStr(1);
				}
				countLegend.AddItem(text, color);
			}
			countLegend.ForeColor = Gui.TextColor;

			bigGraph.Seq = Seq;
			bigGraph.IsBigGraph = true;

			editor.Update(false);
			Draw();
		}

		public void Draw()
		{
			// Lets Draw be called from a thread other than the UI thread.
			this.InvokeIfRequired(() =>
			{
				pnlMain.Visible = Seq.HasData;

				countLegend.Visible = (Seq.UpdatedConfig.GraphType == GraphType.TimeChart);
				// Any graph type other than Line closes the enlarged graph.
				if (Seq.UpdatedConfig.GraphType != GraphType.Line)
				{
					BigGraphInfo = (false, BigGraphInfo.AreaNo, BigGraphInfo.ObjectNo);
				}

				// Zoom moves by doubling or halving, so the rates go 1, 2, 4 … 32. Each button is
				// disabled at its end of that range.
				btnGraphZoomIn.Enabled = (Seq.GraphZoomRate < 32);
				btnGraphZoomOut.Enabled = (Seq.GraphZoomRate > 1);

				// The 1.5 threshold hides the bar only at 1x. The thumb spans one day divided by
				// the rate, so rate 4 shows 6 hours.
				timeScrollBar.Visible = (Seq.GraphZoomRate > 1.5);
				timeScrollBar.Minimum = 0.Day().ToDblForTChart();
				timeScrollBar.Maximum = 1.Day().ToDblForTChart();
				timeScrollBar.LargeChange = 1.Day().Divide(Seq.GraphZoomRate).ToDblForTChart();
				timeScrollBar.Value = Seq.BeginTime.ToDblForTChart();

				var areaNames = new SortedDictionary<int, string>(Seq.ObjectConfig.GetAreaNames(false));
				AreaViews.Resize(areaNames.Count);
				// Area numbers in ascending order are paired with the views in reverse list order.
				foreach ((int areaNo, var ctl) in areaNames.Keys.Zip(AreaViews.Reverse()))
				{
					ctl.AreaNo = areaNo;
					ctl.Draw();
				}

				pnlAreas.Visible = !BigGraphInfo.Exists;

				pnlBigGraph.Visible = BigGraphInfo.Exists;
				bigGraph.AreaNo = BigGraphInfo.AreaNo;
				bigGraph.ObjectNo = BigGraphInfo.ObjectNo;
				if (BigGraphInfo.Exists)
				{
					bigGraph.Draw();
				}
			});
		}

		/// <summary>
		/// Builds a new flow on each access, bound to the current Seq.Config.
		/// </summary>
		EditorFlow<Config> Flow
		{
			get
			{
				var flow = new EditorFlow<Config>(Seq.Config);

				flow.Add(() =>
				{
					btnExcelSave.Enabled = Seq.HasData;
				});

				//ビューモデルから各コントローラへ設定を反映する処理を指定
				flow.AddConfigToCtl(() =>
				{
					mcSelectCtrl.McInfo = Seq.SelectedMc;
				});

				//各コントローラからビューモデルへ設定を反映する処理を指定
				flow.AddCtlToConfig(() =>
				{
					Seq.SelectedMc = mcSelectCtrl.McInfo;
				});

				flow.Add(dateTimePicker, x => x.DateOnly);
				flow.Add<GraphType>(cboGraphType, x => x.GraphType);
				flow.Add(chkAutoUpdate, x => x.AutoUpdate);

				return flow;
			}
		}

		private void editor_ConfigToCtl(object sender, EventArgs e)
		{
			Flow.ConfigToCtl();
		}

		private void editor_CtlToConfig(object sender, EventArgs e)
		{
			Flow.CtlToConfig();
		}

		private void editor_Validate(object sender, EventArgs e)
		{
			Seq.Validate();
			Seq.Config.Validate();
		}

		/// <summary>
		/// Shared handler for the equipment selector, date picker, graph type list and auto-update
		/// check box.
		/// </summary>
		private void ctl_CtlChange(object sender, EventArgs e)
		{
			editor.Update();
		}

		private void btnUpdate_Click(object sender, EventArgs e)
		{
			editor.Update();
			UpdateData();
		}

		void UpdateData()
		{
			UpdatedStopwatch.Restart();
			Seq.Update();
			editor.Update(false);
		}


		private void btnPrevDay_Click(object sender, EventArgs e)
		{
			editor.Update();
			// The date is changed in the config and sent back to the controls before the reload.
			Seq.Config.DateOnly -= 1.Day();
			editor.Update(false);
			UpdateData();
		}

		private void btnNextDay_Click(object sender, EventArgs e)
		{
			editor.Update();
			Seq.Config.DateOnly += 1.Day();
			editor.Update(false);
			UpdateData();
		}

		private void btnExcelSave_Click(object sender, EventArgs e)
		{
			editor.Update();

			new ExcelFile().Write(Seq);
		}

		private void outputShortcutFileCtrl_OutputShortcut(object sender, EventArgs e)
		{
			editor.Update();

			Seq.WriteShortcut();
		}


		private void btnGraphZoomIn_Click(object sender, EventArgs e)
		{
			editor.Update();

			Seq.GraphZoomRate *= 2;
			Seq.Validate();
			Draw();
		}

		private void btnGraphZoomOut_Click(object sender, EventArgs e)
		{
			editor.Update();

			Seq.GraphZoomRate /= 2;
			Seq.Validate();
			Draw();
		}

		private void timeScrollBar_Scroll(object sender, EventArgs e)
		{
			// Scrolling only moves the time of the existing graphs instead of running a full Draw.
			Seq.BeginTime = timeScrollBar.Value.ToTimeSpanForTChart();
			Seq.Validate();
			foreach (var ctl in AreaViews)
			{
				ctl.ScrollTime();
			}
			if (BigGraphInfo.Exists)
			{
				bigGraph.ScrollTime();
			}
		}

		public void ShowBigGraph(int areaNo, int objectNo)
		{
			BigGraphInfo = (true, areaNo, objectNo);
			Draw();
		}

		private void btnBigGraphExit_Click(object sender, EventArgs e)
		{
			BigGraphInfo = (false, BigGraphInfo.AreaNo, BigGraphInfo.ObjectNo);
			Draw();
		}

		private void tmrAutoUpdate_Tick(object sender, EventArgs e)
		{
			// 更新から 2 分以上経たないと更新しない
			if (UpdatedStopwatch.IsRunning.Not() || (UpdatedStopwatch.Elapsed < 2.Minute()))
			{
				return;
			}
			if (Seq.Config.AutoUpdate.Not())
			{
				return;
			}
			// Reloads only while this form is among the viewer's active MDI children.
			if(Program.Viewer.ActiveMdiChildren.Contains(this).Not())
			{
				return;
			}
			editor.Update();
			DateTime now = DateTime.Now;
			DateTime yesterday = (now - 1.Day()).Date;
			if (Seq.Config.DateOnly == yesterday)
			{
				// Estimates the date of the last update, one minute earlier. At 00:03 with 5
				// minutes elapsed this gives 23:57 of the day before, so the date moves to today.
				// At 00:10 with 3 minutes elapsed it gives 00:06 of today, so the date stays.
				DateTime updatedDate = (now - UpdatedStopwatch.Elapsed - 1.Minute()).Date;
				if (updatedDate == yesterday)
				{
					// 未更新の状態で日付が変わったら、表示対象日を当日に自動更新
					Seq.Config.DateOnly = now.Date;
					editor.Update(false);
				}
			}

			// Runs after every tick that passes the guards, whether or not the date changed.
			UpdateData();
        }

		static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("MainForm", no);
		}
    }
}

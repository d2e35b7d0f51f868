/*
 * Lets the user limit abnormal detection to chosen program line spans, showing two trend graphs
 * side by side above a program code viewer. Navigating to the page reloads the first cut result
 * and program codes, initialises the graphs and viewer, and starts an asynchronous value refresh.
 * The Flow binds Config and Result to the controls and writes the viewer's selected spans back
 * into Config. Control events re-run that flow, and IsLoaded keeps early selection or refresh
 * callbacks from running it before the deferred Load step has run once.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common;
using Ralvero.Common.UI;
using Ralvero.Common.Data;

using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using GalleVio.Ai;
using ViewerPlugin = EvlaTix.AbnormalDetectionAiPlugin.ViewerPlugin;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
	internal partial class RowPage : LearningPageBase
	{
		/// <summary>
		/// Set on navigation and after each async value refresh; the next graph draw uses it and
		/// clears it, so the graphs rescale only once per new data.
		/// </summary>
		private bool ScaleRefresh { get; set; }
		/// <summary>
		/// Stays false until the deferred Load callback runs; OnCtlChangeIfLoaded returns early
		/// until then.
		/// </summary>
		private bool IsLoaded { get; set; }

		// ##########################################################################
		// ##########################################################################
		// ##########################################################################

		public RowPage()
		{
			InitializeComponent();
			Gui.Init(this);

			// リソースの設定
			label2.Text = ResStr(1);
			// Resource strings 1 to 6 replace the designer texts.
			lblTrendType.Text = ResStr(2);
			label20.Text = ResStr(3);
			label21.Text = ResStr(4);
			blnPrgSpansUse.FalseText = ResStr(5);
			blnPrgSpansUse.TrueText = ResStr(6);
		}

		// ##########################################################################
		// ##########################################################################
		// ##########################################################################

		public override bool CanUsePrevButton { get { return true; } }
		public override bool CanUseNextButton { get { return true; } }

		public override void GoForward()
		{
			// Writes the control values into Config before ValidatePrgSpans checks them.
			OnCtlChange(true);
			Config.ValidatePrgSpans();
			NavigateNext();
		}

		// ##########################################################################
		// ##########################################################################
		// ##########################################################################

		protected override Ralvero.Common.UI.EditorFlow<LearningSeq> Flow
		{
			get
			{

				EditorFlow<LearningSeq> flow = new EditorFlow<LearningSeq>(Seq);

				// Config --> Editor
				flow.Add(blnPrgSpansUse, c => c.Config.PrgSpansUse);

				// Choosing to use all rows hides the whole span editor, graphs included.
				flow.Add(() => { pnlPrgSpans.Visible = Config.PrgSpansUse; });

				// Config --> Editor
				if (Config.SrcDataType.IsProcess())
				{
					flow.Add(() =>
					{
						// 工程位置モード Or 好品位置モード
						cboTrendType.Items.Set(Seq.Config.TrendInfos, x => x.NameWithUnit);
					});
					
					// The item list is filled in the step added just before this binding.
					flow.Add(cboTrendType, _ => Result.SelectedTrendInfo);
				}
				else
				{
					// 時刻モード
					flow.Add(() =>
					{
						// Uses one entry per configured CSV column index; ValueOrDefault covers
						// indexes that have no entry in ColNames.
						cboTrendType.Items.Set(Seq.Config.CsvColIndexes, i => Result.ColNames.ValueOrDefault(i));
					});
					flow.Add(cboTrendType, _ => Result.SelectedColIndex);
				}

				flow.AddConfigToCtl(() =>
				{
					// Result --> Editor
					lblName.Text = Result.FirstCutResult.BeginDate.ToYYMMDD_HHMMSS(false);
					prg.SetSelectedSpans(Config.GetPrgSpans());
					prg.Draw();
				});


				// The only Editor-to-Config step: the selected spans are stored together with the
				// viewer's result and path.
				flow.AddCtlToConfig(() =>
				{
					// Editor --> Config
					Config.SetPrgSpans(prg.SelectedSpans, prg.Result, prg.Path);
				});

				flow.AddConfigToCtl(() =>
				{
					// Result --> Editor
					okGraph.Draw(ScaleRefresh);
					ngGraph.Draw(ScaleRefresh);
					// The Y scale is synchronised after both graphs have drawn, so both show the
					// same value range.
					okGraph.SynchronizeYScale(ngGraph);
					ScaleRefresh = false;

					// バンド設定
					List<TimeSpanRange> ranges = Config.GetPrgTimeSpanRanges(prg.Result, Result);
					// Both graphs get the same time ranges, taken from the selected spans, as
					// bands.
					okGraph.SetVBandsValue(ranges);
					ngGraph.SetVBandsValue(ranges);
				});

				return flow;
			}
		}

		// ##########################################################################
		// ##########################################################################
		// ##########################################################################

		protected override void OnNavigatingInner()
		{
			ScaleRefresh = true;
			// PrgCodes is rebuilt from the refreshed first cut result as a list per key.
			Result.RefreshFirstCutResult(Seq);

			// プログラムコードの表情報の修正
			Config.PrgCodes = Result.FirstCutResult.TargetPathPrgCodes.Items.ToDictionary(
				x => x.Key,
				x => x.Value.ToList()
			);

			// 表示プログラムスパンの抽出
			prg.GetSpanVisibleFunc = (prgSpan, toolSpan) => {
				// A span stays visible only if it passes every filter that is switched on; each
				// filter can only hide a span.
				bool rc = true;
				if (Config.ToolNoValid)
				{
					if (toolSpan?.ToolNo != Config.ToolNo)
					{
						rc = false;
					}
				}
				if (Config.LogNoValid)
				{
					if (prgSpan?.LogNo != Config.LogNo)
					{
						rc = false;
					}
				}

				return rc;

			};
			
			okGraph.Init(Config, Result.Items, true);
			ngGraph.Init(Config, Result.Items, false);

			// プログラムコード選択コンポーネントの初期化
			CutResult cutResult = Seq.Result.FirstCutResult;
			prg.Init(cutResult, cutResult.TargetPathResult, cutResult.TargetPathNo);
			
			RefreshValueAsync();
		}

		// ##########################################################################
		// ##########################################################################
		// ##########################################################################

		private void okGraph_ScaleChanged(object sender, EventArgs e)
		{
			// Each graph copies the other's X and Y scale when its own scale changes.
			ngGraph.CopyScaleXy(okGraph);
		}

		private void ngGraph_ScaleChanged(object sender, EventArgs e)
		{
			okGraph.CopyScaleXy(ngGraph);
		}

		private void cboTrendType_SelectedIndexChanged(object sender, EventArgs e)
		{
			// While a value refresh is running, the new selection is not written back; Config is
			// applied to the controls again instead.
			if (Result.ValueRefreshing) 
			{
				OnCtlChange(false);
				return;
			}
			OnCtlChange(true);
			
			RefreshValueAsync();
		}

		void RefreshValueAsync()
		{
			// Runs when Result finishes refreshing; it does nothing once another page is current,
			// and otherwise goes to the UI thread, forces a rescale and runs the flow, ignoring
			// exceptions.
			System.Action act = () =>
			{
				// フローを抜けている場合は何もしない
				if (NavigationFrame?.CurrentPage != this)
				{
					return;
				}

				this.BeginInvokeIfRequired(() =>
				{
					ScaleRefresh = true;
					Skin.ExceptionIgnore(() =>
					{
						OnCtlChangeIfLoaded(true);
					});
				});
			};

			Result.RefreshValueAsync(Seq, act);
		}

		private void prg_HighLightChange(object sender, EventArgs e)
		{

		}

		private void prg_SelectionChange(object sender, EventArgs e)
		{
			OnCtlChangeIfLoaded(true);
		}



		void OnCtlChangeIfLoaded(bool doCtlToConfig)
		{
			// オブジェクト生成後にしか処理しない
			if (IsLoaded == false)
			{
				return;
			}

			OnCtlChange(doCtlToConfig);
		}

		static String ResStr(Int32 no)
		{
			
			// Looks up entry number no under the "RowPage" key.
			return ViewerPlugin.ResStr.Get("RowPage", no);
		}

		// ##########################################################################
		// ##########################################################################
		// ##########################################################################

		private void RowPage_Load(object sender, EventArgs e)
		{
			// IsLoaded = false にしとく必要あり
			this.BeginInvoke(new System.Action(() =>
			{
				// Runs after the Load handler returns because it is queued with BeginInvoke; the
				// flow first applies Config to the controls, then the splitter returns to its
				// default position.
				IsLoaded = true;
				OnCtlChange(false);

				// プログラムコードがデフォルトの位置になるようにする
				splitter1.AdjustPosition();
			}));
		}

		private void ctl_CtlChange(object sender, EventArgs e)
		{
			OnCtlChange(true);
		}
	}
}

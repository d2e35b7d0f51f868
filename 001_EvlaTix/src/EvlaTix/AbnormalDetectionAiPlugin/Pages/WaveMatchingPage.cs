/*
 * Lets the user set up wave matching for one learning data column: turn it on, pick the column,
 * drag two bands on a trend graph to mark a trigger range and an AI range, choose a data
 * amplification and a match threshold, and review stored similarity results. The Flow property
 * lists, in order, the steps that bind each control to Config.WaveMatching and redraw the graphs,
 * and control events re-enter it through OnCtlChange. OnNavigatingInner resets the three graphs
 * and both legends, then reloads the item through RefreshValue. ScaleRefresh is set by reloads and
 * consumed by DrawGraph, and the two result graphs keep their X scales in step with each other.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Drawing;
using EvlaTix.AbnormalDetectionAiPlugin.Learnings;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using Ralvero.Common;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages {
	internal partial class WaveMatchingPage : LearningPageBase {
		/// <summary>
		/// Designer texts are replaced by numbered resource strings of this page.
		/// </summary>
		public WaveMatchingPage() {
			InitializeComponent();
			Gui.Init(this);

			label1.Text = ResStr(6);
			blnEnabled.FalseText = ResStr(7);
			blnEnabled.TrueText = ResStr(8);
			label4.Text = ResStr(9);
			label2.Text = ResStr(10);
			label3.Text = ResStr(11);
			btnMatchThresholdCalc.Text = ResStr(12);
			label5.Text = ResStr(13);
			label6.Text = ResStr(18);
			chkIsLight.Text = ResStr(19);
			label9.Text = ResStr(20);
		}



		/// <summary>
		/// Set after the item is reloaded; DrawGraph passes it to graph.Draw once and clears it, so
		/// only the first draw after a reload gets true.
		/// </summary>
		private bool ScaleRefresh { get; set; }

		public bool ForResult { get; set; }

		/// <summary>
		/// Position in Result.WaveMatchingCalcResult of the result shown in the lower graphs.
		/// </summary>
		private int CalcResultIndex { get; set; }


		public override bool CanUsePrevButton => ForResult.Not();

		public override bool CanUseNextButton => ForResult.Not();

		public override bool IsLargeArea => true;

		/// <summary>
		/// Controls are pushed into Config before ValidateWaveMatching runs, so the check sees the
		/// latest edits.
		/// </summary>
		public override void GoForward()
		{
			OnCtlChange(true);
			Config.ValidateWaveMatching();
			NavigateNext();
		}


		/// <summary>
		/// Steps run in list order, so a step may rely on values bound by earlier ones; the trend,
		/// graph and threshold panels all follow Enabled. calcResult is read once, when this getter
		/// runs.
		/// </summary>
		protected override EditorFlow<LearningSeq> Flow {
			get {
				var flow = new EditorFlow<LearningSeq>(Seq);
				flow.Add(() => pnlEnabled.Visible = ForResult.Not());
				flow.Add(blnEnabled, x => x.Config.WaveMatching.Enabled);
				flow.Add(() => pnlTrendType.Visible = Config.WaveMatching.Enabled);
				// Lists the configured CSV column indexes, labelled by column name, with
				// ValueOrDefault covering an index that has no name.
				flow.Add(() => cboTrendType.Items.Set(Config.CsvColIndexes, i => Result.ColNames.ValueOrDefault(i)));
				flow.Add(() => cboTrendType.Enabled = ForResult.Not());
				flow.Add(cboTrendType, _ => Config.WaveMatching.ColIndex);
				flow.Add(() => pnlGraph.Visible = Config.WaveMatching.Enabled);
				flow.AddConfigToCtl(() => DrawGraph());
				// The trigger wave is recopied from the item's Ys between the trigger indexes on
				// each run, so it follows every band drag.
				flow.Add(() => Config.WaveMatching.TriggerWave = Result.WaveMatchingItem.GetYs(Config.WaveMatching.TriggerStartIndex, Config.WaveMatching.TriggerEndIndex));
				flow.Add(() => pnlMatchThreshold.Visible = Config.WaveMatching.Enabled);
				flow.Add(() => cboDataAmp.Items.Set(Config.WaveMatching.DataAmps, x => Config.WaveMatching.GetDataAmpText(x)));
				flow.Add(cboDataAmp, x => x.Config.WaveMatching.DataAmp);
				flow.Add(numMatchThreshold, x => x.Config.WaveMatching.MatchThreshold, x => x.Config.WaveMatching.MatchThresholdRange);
				flow.Add(() => chkIsLight.Visible = Config.WaveMatchingLightSupport);
				flow.Add(chkIsLight, x => x.Config.WaveMatching.IsLight);

				var calcResult = Result.WaveMatchingCalcResult;
				flow.Add(() => {
					pnlCalcResult.Visible = calcResult.Any() && Config.WaveMatching.Enabled;
					// Each entry is a result index labelled by that result's start date;
					// CalcResultIndex is then passed through ValidateValue against the current
					// index list.
					cboCalcResultIndex.Items.Set(calcResult.Indexes().ToList(), x => calcResult[x].LearningItem.TargetStartDateStr);
					CalcResultIndex = calcResult.Indexes().ToList().ValidateValue(CalcResultIndex);
				});
				flow.Add(cboCalcResultIndex, _ => CalcResultIndex);
				flow.AddConfigToCtl(() => {
					var item = calcResult.ValueOrDefault(CalcResultIndex);
					// With no result at CalcResultIndex, the lower graphs are left as they are.
					if (item != null) {
						DrawCalcValueGraph(item);
						DrawCalcMatchGraph(item);
					}
				});

				return flow;
			}
		}


		private void DrawGraph() {
			Item.Color = DataColor;
			graph.SetItems(new List<LearningItemForViewer>() { Item });

			// An index that ValueOrDefault cannot resolve falls back to the first X for a start
			// and the last X for an end.
			var sec = Item.Xs.ValueOrDefault(Config.WaveMatching.TriggerStartIndex, Item.Xs.FirstOrDefault()).Sec();
			var sec2 = Item.Xs.ValueOrDefault(Config.WaveMatching.TriggerEndIndex, Item.Xs.LastOrDefault()).Sec();
			graph.SetVBandValue(sec.ToDblForTChart(), sec2.ToDblForTChart(), TriggerColor, true);

			var sec3 = Item.Xs.ValueOrDefault(Config.WaveMatching.AiStartIndex, Item.Xs.FirstOrDefault()).Sec();
			var sec4 = Item.Xs.ValueOrDefault(Config.WaveMatching.AiEndIndex, Item.Xs.LastOrDefault()).Sec();
			// The trigger band always gets true here, while the AI band gets true only outside
			// result mode.
			graph.SetVBand2Value(sec3.ToDblForTChart(), sec4.ToDblForTChart(), AiColor, ForResult.Not());

			graph.Draw(ScaleRefresh);
			ScaleRefresh = false;
		}

		private void DrawCalcValueGraph(WaveMatchingCalcResultItem item) {
			var itemNew = item.LearningItem;
			itemNew.Color = DataColor;
			calcValueGraph.SetItems(new List<LearningItemForViewer>() { itemNew });

			// Unlike DrawGraph, all four band edges fall back to the last X.
			var sec = itemNew.Xs.ValueOrDefault(item.Result.TriggerStartIndex, itemNew.Xs.LastOrDefault()).Sec();
			var sec2 = itemNew.Xs.ValueOrDefault(item.Result.TriggerEndIndex, itemNew.Xs.LastOrDefault()).Sec();
			calcValueGraph.SetVBandValue(sec.ToDblForTChart(), sec2.ToDblForTChart(), TriggerColor, false);

			var sec3 = itemNew.Xs.ValueOrDefault(item.Result.AiStartIndex, itemNew.Xs.LastOrDefault()).Sec();
			var sec4 = itemNew.Xs.ValueOrDefault(item.Result.AiEndIndex, itemNew.Xs.LastOrDefault()).Sec();
			calcValueGraph.SetVBand2Value(sec3.ToDblForTChart(), sec4.ToDblForTChart(), AiColor, false);

			calcValueGraph.Draw(true);
		}

		private void DrawCalcMatchGraph(WaveMatchingCalcResultItem item) {
			// X値、Y値を書き換え
			var itemNew = item.LearningItem.CloneAndCast();
			// Xs are sampled every Interval points and resized to one X per match value; for
			// example 1000 Xs, interval 10 and 100 matches give 100 Xs.
			var xs = itemNew.Xs.Interval(item.Result.Interval).ToList();
			xs.Resize(item.Result.Matchs.Count, 0);
			var ys = item.Result.Matchs.ToList();
			// A final point at the item's last X with a NaN Y makes the X range end where the
			// value graph's does, keeping the two graphs aligned.
			xs.Add(itemNew.Xs.LastOrDefault());
			ys.Add(float.NaN);
			itemNew.SetXys(xs, ys);


			itemNew.Color = MatchColor;
			calcMatchGraph.SetItems(new List<LearningItemForViewer>() { itemNew });

			// The threshold line and the fixed 0 to 1 Y range are applied after Draw.
			calcMatchGraph.Draw(true);
			calcMatchGraph.SetHLineValue(Config.WaveMatching.MatchThreshold, MatchThresholdColor);
			calcMatchGraph.SetYAxisMinMax(0, 1);
		}

		private LearningItemForViewer Item => Result.WaveMatchingItem;


		private void ctl_CtlChange(object sender, EventArgs e) => OnCtlChange(true);


		protected override void OnNavigatingInner() {
			// The date label comes from the first OK item key; the null-conditional leaves it null
			// when GetItem returns null.
			lblDate.Text = Result.GetItem(Config.OkItemKeys.FirstOrDefault())?.TargetStartDateStr;

			graph.Init(Config, new List<LearningItemForViewer>() { Item }, true);
			graph.SetYAxisLabel(90);
			graph.SetYAxisTitle(ResStr(14), DataColor);
			ScaleRefresh = true;

			calcValueGraph.Init(Config, new List<LearningItemForViewer>(), true);
			calcValueGraph.SetYAxisLabel(90);
			calcValueGraph.SetYAxisTitle(ResStr(15), DataColor);

			calcMatchGraph.Init(Config, new List<LearningItemForViewer>(), true);
			calcMatchGraph.SetYAxisLabel(90);
			calcMatchGraph.SetYAxisTitle(ResStr(16), MatchColor);

			var legendItems = new List<LegendViewItem>();
			legendItems.Add(new LegendViewItem(ResStr(1), TriggerColor));
			legendItems.Add(new LegendViewItem(ResStr(2), AiColor));
			legendView.SetItems(legendItems);
			legendView.ForeColor = Gui.TextColor;

			// The same list is cleared and reused for the second legend.
			legendItems.Clear();
			legendItems.Add(new LegendViewItem(ResStr(17), MatchThresholdColor));
			calcLegendView.SetItems(legendItems);
			calcLegendView.ForeColor = Gui.TextColor;

			RefreshValue();
		}

		private Color TriggerColor => Color.Red;
		private Color AiColor => Color.Cyan;
		private Color DataColor => Color.LightSkyBlue;
		private Color MatchColor => Color.GreenYellow;
		private Color MatchThresholdColor => Color.Orange;

		private void graph_VBandDragged(object sender, EventArgs e) {
			// Band edges are chart values, so each is turned back into seconds and then into the
			// index of the nearest X in Item.Xs.
			Config.WaveMatching.TriggerStartIndex = Item.Xs.GetNearestIndex(graph.VBandStartValue.ToTimeSpanForTChart().TotalSeconds.ToFloat());
			Config.WaveMatching.TriggerEndIndex = Item.Xs.GetNearestIndex(graph.VBandEndValue.ToTimeSpanForTChart().TotalSeconds.ToFloat());
			Config.WaveMatching.AiStartIndex = Item.Xs.GetNearestIndex(graph.VBand2StartValue.ToTimeSpanForTChart().TotalSeconds.ToFloat());
			Config.WaveMatching.AiEndIndex = Item.Xs.GetNearestIndex(graph.VBand2EndValue.ToTimeSpanForTChart().TotalSeconds.ToFloat());
			OnCtlChange(false);
		}

		private void btnMatchThresholdCalc_Click(object sender, EventArgs e) {
			// Controls are pushed first so the threshold calculation uses the current settings;
			// the second call runs after the calculation.
			OnCtlChange(true);
			Skin.Progress(ResStr(3), () => Result.CalcWaveMatchingThreshold(Seq));
			OnCtlChange(false);

			Toast.Show(ResStr(4));
			ParentForm.RemoveMouseWindowMessage();
		}

		private void cboTrendType_SelectedIndexChanged(object sender, EventArgs e) {
			// The first call records the newly chosen column before RefreshValue reloads the item;
			// the second runs after the reload.
			OnCtlChange(true);
			RefreshValue();
			OnCtlChange(true);
		}

		private void RefreshValue() {
			Skin.Progress(ResStr(5), () => {
				Result.RefreshWaveMatchingItem(Seq);
			});
			// Flags the next DrawGraph to pass true to graph.Draw.
			this.ScaleRefresh = true;
		}

		private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(WaveMatchingPage), no);

		/// <summary>
		/// Each graph's scale event copies its X scale to the other graph, so zooming either one
		/// moves both.
		/// </summary>
		private void calcValueGraph_ScaleChanged(object sender, EventArgs e) => calcMatchGraph.CopyScaleX(calcValueGraph);

		private void calcMatchGraph_ScaleChanged(object sender, EventArgs e) => calcValueGraph.CopyScaleX(calcMatchGraph);
	}
}

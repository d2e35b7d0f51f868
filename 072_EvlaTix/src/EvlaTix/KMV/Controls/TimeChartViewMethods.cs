/*
 * Builds and draws a day-by-day time chart of machine operations with TeeChart. CreateViewData
 * loads operations for the target machine and any added machines, along with their alarms. It then
 * builds one row per date, machine and path, plus the menu and circle-graph data that depend on
 * those rows. DrawGraph rebuilds the main chart over a one-day X range scaled by the zoom rate and
 * adds configured time bands. DrawSubGraph draws the selected sequence and highlights its span on
 * the matching main-chart rows. graph_BeforeDraw hides series outside the visible window and
 * caches the last window to skip repeat work.
 */
#region Reference

using Ralvero.Common;
using Ralvero.Common.Data;
using Steema.TeeChart;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.TimeChartFuncs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.Configs;
using EvlaTix.KMV.Controls.TimeCharts;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;
using GalleVio;

#endregion

namespace EvlaTix.KMV.Controls
{
    public partial class TimeChartView
    {
        #region Method
        private void CreateViewData(ICancellationPending cancel)
		{
			"".Log(this.Method(), () => {
				// GetOperationsDic also rebuilds McInfos, so it must run before the loop below
				// reads McInfos.
				OperationsDic = GetOperationsDic(cancel);
				List<string> mcIds = OperationsDic.Keys.ToList();

				SimpleOpesDic.Clear();
				foreach (MachineInfo mcInfo in McInfos) {
					// Each machine gets a simplified copy of its operations, reduced by the
					// real-work operation type of the target machine's major type.
					Operations ope = cancel.ForcedCancelableInvoke(() => OperationsDic[mcInfo.McId].GetSimple(Result.Config.TargetMc.MajorType.RealWorkOperationType(), null));
					SimpleOpesDic.Add(mcInfo.McId, ope);
				}
				// Dates come from path 0 of the target machine and are kept only inside the
				// configured range, inclusive at both ends. Operations were loaded two days wider
				// on each side, so this cuts that margin off. At least one date must remain,
				// because First() and Last() are used below.
				List<DateTime> dates = OperationsDic[Result.Config.TargetMc.McId].PathDates(0).Where(x => Result.Config.BeginDate <= x && Result.Config.EndDate >= x).ToList();

				foreach (string mcId in mcIds) {
					McAlarms mcAlarm = new McAlarms();
					mcAlarm.Read(mcId, dates.First(), dates.Last());
					// The indexer overwrites any earlier alarm set for the same machine ID instead
					// of failing on duplicates.
					InfoMcErrors[mcId] = mcAlarm;
				}

				IndexInfos.Clear();
				// Each date is paired with each machine and processed in parallel, so adds are
				// locked and the resulting order is arbitrary until the sort below.
				dates.Product(McInfos)
					.AsParallel()
					.ForAll(x => {
						DateTime targetDate = x.Item1;
						MachineInfo info = x.Item2;
						Operations ops = OperationsDic[info.McId];

						for (int p = 0; p < ops.PathCount; p++) {
							// The tooltip holds one line per joined operation of this path on this
							// date, with line breaks replaced by ":".
							List<string> tooltip = Operations.Join(ops.PathItems[p][targetDate]).Select(ope => ope.GetProcessStr(true).ReplaceCRLF(":")).ToList();
							GraphIndexInfo idxInfo = new GraphIndexInfo(targetDate, info, p, tooltip);
							lock (IndexInfos) {
								IndexInfos.Add(idxInfo);
							}
						}
					});

				// Rows are ordered by date, then by the machine's position in McInfos, then by
				// path index.
				IndexInfos.Sort((GraphIndexInfo x, GraphIndexInfo y) => {
					if (x.Date.Equals(y.Date)) {
						// Machine order follows McInfos, which holds the target machine first and
						// the added machines after it.
						int ix = McInfos.IndexOf(x.McInfo);
						int iy = McInfos.IndexOf(y.McInfo);
						if (ix != iy) {
							return ix.CompareTo(iy);
						}
						return x.PathIndex.CompareTo(y.PathIndex);
					} else {
						return x.Date.CompareTo(y.Date);
					}
				});

				// Menu infos are built from the sorted rows and OperationsDic, so both must be
				// complete at this point.
				InitMenuInfos();

				CreateCircleGraphData(dates);
			});
		}

		private void InitMenuInfos()
		{
			"".Log(this.Method(), () => {
				MenuInfos.Clear();
				// One menu info is created per row and keyed by that row; the work runs in
				// parallel, so writes are locked.
				IndexInfos.AsParallel().ForAll(info => {
					TimeChartMenuInfo v = new TimeChartMenuInfo(info, McInfos, OperationsDic);
					lock (MenuInfos) {
						MenuInfos[info] = v;
					}
				});
			});
		}
		/// <summary>
		/// Fills the whole bitmap area with white through the given Graphics.
		/// </summary>
		private static void DrawBackColorWhite(Bitmap image, Graphics g)
		{
			Rectangle rect = new Rectangle(0, 0, image.Width, image.Height);
			g.FillRectangle(Brushes.White, rect);
		}
		/// <summary>
		/// Clears and rebuilds all main-chart series and tools. yAxisRefresh false keeps the
		/// current vertical position and bar height.
		/// </summary>
		private void DrawGraph(bool yAxisRefresh = true)
		{
			(new { yAxisRefresh }.GetDump()).Log(this.Method(), () => {
				MainErrSeries.Clear();
				MainGraphSeries.Clear();

				// Zoom is kept between 1 and 32 by disabling the buttons at each end.
				btnGraphZoomIn.Enabled = GraphZoomRate < 32;
				btnGraphZoomOut.Enabled = GraphZoomRate > 1;

				graph.Series.Clear();
				graph.Tools.Clear();

				graph.XAxis.SetLimitMin(TimeSpan.FromDays(0).ToDblForTChart());
				graph.XAxis.SetLimitMax(TimeSpan.FromDays(1).ToDblForTChart());

				// Visible width is one day divided by the zoom rate. For example, zoom 4 shows 6
				// hours starting at the current minimum.
				graph.XAxis.Maximum = graph.XAxis.Minimum + TimeSpan.FromDays(1).ToDblForTChart() / GraphZoomRate;
				graph.XAxis.AdjustLimit();

				if (yAxisRefresh) {
					graph.YAxis.Minimum = -0.5;
					graph.YAxis.SetLimitMin(graph.YAxis.Minimum);

					SetBarsHeightFromGraphSize();

					if (LoadResultFormSeq?.Config.IsAutoUpdate ?? false) {
						// In auto-update mode the view scrolls to the last rows, keeping the
						// current visible height.
						graph.YAxis.SetMinMax(graph.YAxis.GetLimitMax() - graph.YAxis.Width(), graph.YAxis.GetLimitMax());
					}
				}

				AddYLabelGraph();

				operationTypeLegend.MajorType = Result?.Config?.TargetMc?.MajorType;
				operationTypeLegend.Draw(false);

				AddDaysBarGraph(false);

				DrawBand();

				// A dummy series is added when no series was added, so the chart always has at
				// least one series.
				if (graph.Series.Count <= 0) {
					graph.AddDummySeries();
				}
				graph.Refresh();
			});
		}

		private void DrawBand()
		{
			// Each configured band item is passed on, and unused items are skipped inside the
			// callee.
			foreach (TimeChartBandItemConfig config in Program.EditedConfig.TimeChartBand.Items) {
				DrawBand(config);
			}
		}

		/// <summary>
		/// Bandを追加
		/// </summary>
		private void DrawBand(TimeChartBandItemConfig config)
		{
			if (!config.Use) {
				return;
			}

			// The band covers StartTime to EndTime on the one-day axis, drawn half transparent
			// with no border.
			ColorBand band = graph.XAxis.AddBandTool(config.StartTime.ToDblForTChart(), config.EndTime.ToDblForTChart(), config.Color);
			band.Pen.Visible = false;
			band.Brush.Transparency = 50;
		}

		private void DrawSubGraphHighlight()
		{
			// Earlier highlight series are removed from the chart before rebuilding, so highlights
			// never stack up.
			foreach (Shape line in SubHighlightSeries)
			{
				graph.Series.Remove(line);
			}
			SubHighlightSeries.Clear();

			if (!SubGraphValid)
			{
				return;
			}

			List<GraphIndexInfo> infos = VisibleInfos;
			for (int i = 0; i < infos.Count; i++)
			{
				AddSubGraphHighlight(i, infos[i]);
			}
		}

		/// <summary>
		/// Highlights only rows with the same machine and path as SubGraphInfo, covering the part
		/// of that row's day between the first begin and last end of SubOperations.
		/// </summary>
		private void AddSubGraphHighlight(int index, GraphIndexInfo info)
		{
			if (!SubGraphValid)
			{
				return;
			}

			if (SubGraphInfo.McInfo.McId != info.McInfo.McId)
			{
				return;
			}
			if (SubGraphInfo.PathIndex != info.PathIndex)
			{
				return;
			}

			DateTime date = info.Date;

			DateTime firstBeginDate = SubOperations.First().BeginDate;
			// The row is skipped when its day ends at or before the first operation begins.
			if (date + 1.Day() <= firstBeginDate)
			{
				return;
			}

			// Offset into the day, limited to between zero and one day. For example, a first begin
			// at 06:00 on the row's date gives 6 hours.
			TimeSpan left = (firstBeginDate - date).ToBetween(0.Day(), 1.Day());

			DateTime lastEndDate = SubOperations.Last().EndDate;
			// The row is skipped when it starts at or after the last operation ends.
			if (date >= lastEndDate)
			{
				return;
			}

			TimeSpan right = (lastEndDate - date).ToBetween(0.Day(), 1.Day());

			// The highlight is a translucent white bar with a 3-pixel gold outline.
			Shape line = AddBarGraph(graph, index, Color.White.ChangeA(0x30), left, right);
			line.Pen.Color = Color.Gold;
			line.Pen.Width = 3;
			SubHighlightSeries.Add(line);
		}

		/// <summary>
		/// Stacks one pie chart per date down the panel, each with a one-pixel separator line at
		/// its top. Each chart's height is the number of visible rows for that date times the pixel
		/// height of one Y unit; for example, 3 rows at 20 px give 60 px.
		/// </summary>
		private void DrawPieChart()
		{
			if (ConcurrentStopEnabled) {
				PieBottom = 0;

				foreach (DateTime date in DateConcurrentStopPieCharts.Keys) {
					if (DateConcurrentStopLines.ContainsKey(date)) {
						Panel line = DateConcurrentStopLines[date];
						line.Top = PieBottom;
						line.Left = 0;
						line.Height = 1;
						line.Width = pnlPieChart.Width;
					}

					var c = DateConcurrentStopPieCharts[date];
					c.Top = PieBottom;
					int height = VisibleInfos.Count(x => x.Date.Equals(date)) * Math.Abs(graph.YAxis.CalcYPosValue(1) - graph.YAxis.CalcYPosValue(0));

					PieBottom += height;
					c.Height = height;
					c.Width = pnlPieChart.Width;
				}

				pnlPieChartScroll.Height = PieBottom;
			}

			pnlConcurrentStop.Visible = ConcurrentStopEnabled;
			splConcurrentStop.Visible = ConcurrentStopEnabled;
		}

		/// <summary>
		/// True only when there are sub operations and at least one visible row.
		/// </summary>
		private bool SubGraphValid
		{
			get { return SubOperations.Any() && VisibleInfos.Any(); }
		}

		private void DrawSubGraph()
		{
			SubErrSeries.Clear();
			// Highlights are refreshed before the validity check, so stale highlights are removed
			// even when the sub graph is hidden.
			DrawSubGraphHighlight();
			graph.Refresh();
			pnlSubGraph.Visible = SubGraphValid;

			if (!SubGraphValid) {
				return;
			}

			btnSubGraphZoomIn.Enabled = SubGraphZoomRate < 32;
			btnSubGraphZoomOut.Enabled = SubGraphZoomRate > 1;

			subGraph.Series.Clear();

			// The X range runs from the first operation's cut-base begin to the last one's
			// cut-base end, and SubGraphMinDt keeps that start as a date.
			double value = SubOperations.First().BeginTimeByCutBase.ToDblForTChart();
			SubGraphMinDt = value.ToDateTimeForTChart();
			subGraph.XAxis.SetLimitMin(value);
			subGraph.XAxis.SetLimitMax(SubOperations.Last().EndTimeByCutBase.ToDblForTChart());

			// As in the main graph, the visible width is the full range divided by the zoom rate.
			subGraph.XAxis.Maximum = subGraph.XAxis.Minimum + subGraph.XAxis.GetLimitWidth() / SubGraphZoomRate;
			subGraph.XAxis.AdjustLimit();

			subGraph.YAxis.Minimum = -0.5;
			subGraph.YAxis.Maximum = 0.5;

			AddYLabelSubGraph();

			AddSubBarGraph();

			if (subGraph.Series.Count <= 0) {
				subGraph.AddDummySeries();
			}
			subGraph.Refresh();
		}

		/// <summary>
		/// Returns the share of real-work time over the total span of the operations that start at
		/// op's CutBeginDate on the row's path. For example, 45 minutes of real work in a 60-minute
		/// span gives 0.75. Returns NaN for non-program-execution operations, unknown machines or
		/// an empty part.
		/// </summary>
		private float GetCutRate(Operation op, GraphIndexInfo info)
		{
			if (!op.Type.IsPrgExec(true))
			{
				return Single.NaN;
			}
			if (!OperationsDic.ContainsKey(info.McInfo.McId))
			{
				return Single.NaN;
			}
			List<Operation> gets = OperationsDic[info.McInfo.McId].GetPart(op.CutBeginDate, info.PathIndex);

			if (gets.Count == 0)
			{
				return Single.NaN;
			}

			TimeSpan cut = gets.Where(x => x.Type.IsRealWork()).Select(x => x.Span()).Sum();

			return (float)(cut.TotalSeconds / gets.Span().TotalSeconds);
		}

		/// <summary>
		/// Walks visible rows in order and, within each, program-execution operations, reading only
		/// the general section of each cut result file. The first successful read is kept. Returns
		/// null when canceled or when no file reads.
		/// </summary>
		private CutResult GetFirstCutResult()
		{
			bool canceled = false;
			bool completed = false;
			CutResult ret = null;

			Skin.ExceptionMsg(() => {
				Skin.CancelableProgress(ResStr(23), 500, cancelObj => {
					Stopwatch sw = Stopwatch.StartNew();
					Program.AddLog("GetFirstCutResult", StringMixIn.FormatStr("Start:{0}", sw.ElapsedMilliseconds));
					VisibleInfos.ForEach(info => {
						// A return inside ForEach only leaves the current item, so the canceled
						// and completed flags turn every remaining item into a no-op.
						canceled = cancelObj.cancellationPending;
						if (canceled || completed) {
							return;
						}
						TargetOperations[info.McInfo.McId].PathItems[info.PathIndex][info.Date].Where(x => x.Type.IsPrgExec(true)).ToList().ForEach(ope => {
							canceled = cancelObj.cancellationPending;
							if (canceled || completed) {
								return;
							}
							List<Operation> gets = TargetOperations[info.McInfo.McId].GetPart(ope.CutBeginDate, info.PathIndex);
							if (gets.IsNullOrEmpty()) {
								return;
							}

							CutResult cutResult = new CutResult(Result);
							using (CutResultFileReader reader = new CutResultFileReader(gets.First().CutBeginDate)) {
								if (!reader.ReadGeneralOnly(cutResult, cutResult.Mc.McId, true)) {
									return;
								}
							}

							ret = cutResult;
							completed = true;
						});
					});
					Program.AddLog("GetFirstCutResult", StringMixIn.FormatStr("End:{0}", sw.ElapsedMilliseconds));
				});
			});

			if (canceled) {
				return null;
			}
			return ret;
		}

		/// <summary>
		/// Returns the total pixel height of all scroll pages, or the graph height when there is no
		/// scroll bar. For example, Minimum 0, Maximum 10 and a step of 4 visit 0, 4 and 8, giving
		/// 3 pages. The scroll value and Y range are restored afterwards.
		/// </summary>
		private int GetGraphHeight()
		{
			int height = 0;
			if (!graphScroll.Visible) {
				height = graph.Height;
			} else {
				double preValue = graphScroll.Value;
				double largeChange = graphScroll.LargeChange;
				// The step is floored to whole rows; if that gives almost zero, the raw
				// LargeChange is used instead.
				double largeChageValue = graphScroll.LargeChange.Floor();
				if (largeChageValue.Nearly0()) {
					largeChageValue = graphScroll.LargeChange;
				}
				graph.YAxis.SetMinMax(preValue, preValue + largeChageValue);
				graphScroll.Value = graphScroll.Minimum;
				while (graphScroll.Value < graphScroll.Maximum) {
					height += graph.Height;
					graphScroll.Value = Math.Min(graphScroll.Value + largeChageValue, graphScroll.Maximum);
				}
				graphScroll.Value = preValue;
				graph.YAxis.SetMinMax(preValue, preValue + largeChange);
			}
			return height;
		}

		/// <summary>
		/// Temporarily replaces Result.Config with a copy widened by two days on each side so the
		/// loaders read extra margin, and restores it in finally. McInfos is rebuilt with the
		/// target machine first, or emptied on failure before the exception is rethrown.
		/// </summary>
		private Dictionary<string, Operations> GetOperationsDic(ICancellationPending cancel)
		{
			McInfos = new List<MachineInfo>();
			Dictionary<string, Operations> ret = new Dictionary<string, Operations>();
			LoadResultConfig r = new LoadResultConfig();
			LoadResultConfig pre = Result.Config;

			try {
				r.CopyFrom(Result.Config);
				r.BeginDate = r.BeginDate.AddDays(-2);
				r.EndDate = r.EndDate.AddDays(2);
				Result.Config = r;

				ret[Result.Config.TargetMc.McId] = cancel.ForcedCancelableInvoke(Result.GetOperations);
				McInfos.Add(Result.Config.TargetMc);

				foreach (KeyValuePair<MachineInfo, Operations> item in cancel.ForcedCancelableInvoke(Result.GetAddMcOperations)) {
					ret[item.Key.McId] = item.Value;
					McInfos.Add(item.Key);
				}

				return ret;
			} catch {
				McInfos = new List<MachineInfo>();
				throw;
			} finally {
				Result.Config = pre;
			}
		}

		private Steema.TeeChart.Styles.Series GetSeries(int x, int y)
		{
			// Returns the first series hit at pixel (x, y), or null when none is hit.
			return graph.Series.ToList().FirstOrDefault((Series s2) => s2.IsHit(x, y));
		}

		#endregion

        #region Event Graph

        private void graph_AfterDraw(object sender, Steema.TeeChart.Drawing.Graphics3D graphics3D)
        {
            if (Program.IsDesignMode) {
                return;
            }
        }

        private void graph_BeforeDraw(object sender, Steema.TeeChart.Drawing.Graphics3D graphics3D)
        {
            if (Program.IsDesignMode) {
                return;
            }

			if (graph?.YAxis == null || MainGraphSeries == null || MainGraphSeries.Count <= 0) {
				return;
			}

			// Bounds are rounded outward to whole units, and the visibility pass below runs only
			// when these rounded bounds differ from those cached in the DestMain fields.
			int destMainYmin = (int)Math.Floor(graph.YAxis.Minimum);
            int destMainYMax = (int)Math.Ceiling(graph.YAxis.Maximum);
            double destMainXmin = Math.Floor(graph.XAxis.Minimum);
            double destMainXMax = Math.Ceiling(graph.XAxis.Maximum);

            if (DestMainYMax == destMainYMax && DestMainYmin == destMainYmin && destMainXmin.NearlyEquals(DestMainXmin) && destMainXMax.NearlyEquals(DestMainXMax)) {
                return;
            }
            DestMainYMax = destMainYMax;
            DestMainYmin = destMainYmin;
            DestMainXMax = destMainXMax;
            DestMainXmin = destMainXmin;

            for (int i = 0; i < MainGraphSeries.Count; i++)
            {
                // The outer index i is the row number, which is compared against the visible Y
                // range.
                List<Series> line = MainGraphSeries[i];
                if (line.Count > 0)
                {
                    for (int j = 0; j < line.Count; j++)
                    {
                        var s = line[j];
						// A series is shown only if its row is inside the visible Y range and at
						// least one of its X ends falls in the visible X range, or it spans the
						// whole window.
						bool vis1 = i.IsBetween(destMainYmin, destMainYMax);
						bool vis2 = s.MinXValue().IsBetween(DestMainXmin, DestMainXMax);
						bool vis3 = s.MaxXValue().IsBetween(DestMainXmin, DestMainXMax);
						bool vis4 = s.MinXValue() <= DestMainXmin && s.MaxXValue() >= DestMainXMax;
                        s.Visible = vis1 && (vis2 || vis3 || vis4);
						s.Active = vis1 && (vis2 || vis3 || vis4);
                    }
                }
            }
        }
        #endregion

    }
}

/*
 * Draws the time chart's bar rows and handles the events that redraw them. For each visible row,
 * operation bars are laid end to end across one day, with the spans between operations added as
 * separate bars, thin alarm strips above, and row labels; a single-row sub graph is drawn the same
 * way. The drawing methods share BarBeginTime as a cursor: AddOperationsBarGraph resets it to
 * zero, and each drawn operation or alarm bar starts there and moves it to its own end, so bars in
 * a row must be added in time order. GraphWidth keeps the last positive chart width for
 * minimum-width checks. CalcConcurrentTime splits overlapping intervals into pieces with
 * concurrency counts.
 */
using System;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMV.Controls
{
	public partial class TimeChartView : Controls.LoadViewBase
	{
		/// <summary>
		/// Draws one operation bar from BarBeginTime to the operation's end, both measured from the
		/// row's date. A bar narrower than about five pixels is skipped without moving
		/// BarBeginTime, so its span is absorbed into the next bar drawn in the row. For example,
		/// an axis spanning 24 hours over 480 pixels gives a 15-minute minimum.
		/// </summary>
		private void AddBarGraph(Ralvero.Common.UI.TChartEx graphX, int index, EvlaTix.KMLib.Operation.Operation op, System.DateTime date, EvlaTix.KMLib.TimeChartFuncs.GraphIndexInfo info, bool forImage, bool frameOnly)
		{
			System.TimeSpan endTime = op.EndDate - date;
			System.TimeSpan beginTime = endTime - BarBeginTime;

			// A zero width falls back to the last known width; if none was ever recorded, nothing
			// is drawn.
			if (graphX.Width > 0)
			{
				GraphWidth = graphX.Width;
			}

			if (GraphWidth <= 0)
			{
				return;
			}

			if (beginTime <= Ralvero.Common.UI.TChartMixIn.ToTimeSpanForTChart(Ralvero.Common.UI.AxisMixIn.Width(graphX.XAxis) / GraphWidth * 5.0))
			{
				return;
			}

			System.Drawing.Color c = EvlaTix.KMLib.OperationTypeColorMixIn.GraphColor(op.Type);

			if (graphX == graph)
			{
				c = EvlaTix.KMLib.OperationTypeColorMixIn.GraphColor(op.Type);
			}

			// Operations of type None get a half-transparent background color; frameOnly then
			// overrides any fill with transparency so only the outline set below shows.
			if (op.Type == EvlaTix.KMLib.OperationType.None)
			{
				c = EvlaTix.KMLib.Controls.Gui.BackColor.ChangeA(128);
			}

			if (frameOnly)
			{
				c = System.Drawing.Color.Transparent;
			}

			Steema.TeeChart.Styles.Shape sp = AddBarGraph(graphX, index, c, BarBeginTime, endTime);

			sp.Cursor = EvlaTix.KMLib.OperationTypeMixIn.IsPrgExec(op.Type, true) ? System.Windows.Forms.Cursors.Hand : System.Windows.Forms.Cursors.Default;

			// The Tag ties the shape back to its operation and row.
			sp.Tag = new TimeChartOpeInfo()
			{
				IndexInfo = info,
				Operation = op,

				ForImage = forImage,
				FrameOnly = frameOnly
			};

			if (frameOnly)
			{
				sp.Pen.Color = System.Drawing.Color.Black;
				sp.Pen.Width = 2;
			}

			// Image rendering draws shapes but does not register them in the interactive series
			// lists.
			if(forImage.Not())
			{
				if (graphX == subGraph)
				{
					SubSeries = sp;
				}

				if (graphX == graph)
				{
					MainSeries = sp;

					// MainGraphSeries[index] must already exist; AddDaysBarGraph appends each
					// row's list before drawing that row.
					MainGraphSeries[index].Add(sp);

					bool yVal = index.IsBetween(DestMainYmin, DestMainYMax);
					bool xVal = sp.MinXValue().IsBetween(DestMainXmin, DestMainXMax);
					bool xValB = sp.MaxXValue().IsBetween(DestMainXmin, DestMainXMax);
					bool xSpan = sp.MinXValue() <= DestMainXmin && sp.MaxXValue() >= DestMainXMax;

					// Bars outside the target view are hidden and inactive. A bar that spans the
					// whole target range with neither end inside it is shown too.
					sp.Visible = yVal && (xVal || xValB || xSpan);
					sp.Active = yVal && (xVal || xValB || xSpan);
				}
			}

			// Advances the shared cursor so the next bar in this row starts where this one ended.
			BarBeginTime = endTime;
		}

		/// <summary>
		/// The rectangle covers row index -0.4 to +0.3, leaving the band from +0.3 to +0.4 for the
		/// alarm strips drawn by AddMcErrorBarGraph2.
		/// </summary>
		private Steema.TeeChart.Styles.Shape AddBarGraph(Ralvero.Common.UI.TChartEx graphX, int index, System.Drawing.Color color, System.TimeSpan beginTime, System.TimeSpan endTime)
		{
			Steema.TeeChart.Styles.Shape sp = graphX.AddShape(
				Ralvero.Common.UI.TChartMixIn.ToDblForTChart(beginTime),
				index.ToDbl() - 0.4,
				Ralvero.Common.UI.TChartMixIn.ToDblForTChart(endTime),
				index.ToDbl() + 0.3,
				color,
				Steema.TeeChart.Styles.ShapeStyles.Rectangle);

			sp.Font.SizeFloat = 9F * Ralvero.Common.UI.ControlMixIn.ForcedFontSizeRate;
			sp.Font.Name = Ralvero.Common.UI.ControlMixIn.ForcedFontName;

			sp.Pen.Color = color.Blend(System.Drawing.Color.Black, 0.2);

			return sp;
		}

		/// <summary>
		/// Row i of the chart corresponds to VisibleInfos[i].
		/// </summary>
		private void AddDaysBarGraph(bool forImage = false)
		{
			var infos = VisibleInfos;

			for (int i = 0; i < infos.Count; i++)
			{
				// Operations are looked up by machine id, path index and date, then joined into
				// one sequence.
				var operations = EvlaTix.KMLib.Operation.Operations.Join(TargetOperations[infos[i].McInfo.McId].PathItems[infos[i].PathIndex][infos[i].Date]);

				if (forImage.Not())
				{
					MainGraphSeries.Add(new System.Collections.Generic.List<Steema.TeeChart.Styles.Series>());
				}

				AddDayBarGraph(i, infos[i].Date, operations, infos[i], forImage);

				// Reference comparison: only when the detailed dictionary is shown are the simple
				// operations overlaid on the same row as outline-only bars.
				if (TargetOperations == OperationsDic)
				{
					var operations2 = EvlaTix.KMLib.Operation.Operations.Join(SimpleOpesDic[infos[i].McInfo.McId].PathItems[infos[i].PathIndex][infos[i].Date]);
					AddOperationsBarGraph(graph, i, infos[i].Date, operations2, infos[i], forImage, true);
				}
			}

			SetBarText(graph);

			if (forImage.Not())
			{
				DrawSubGraphHighlight();
			}
		}

		/// <summary>
		/// Draws a thin alarm strip from BarBeginTime to the alarm's end, skipping strips under
		/// about two pixels wide. Outside image rendering the Tag holds the formatted alarm text
		/// and the shape is tracked in SubErrSeries or MainErrSeries depending on the target chart.
		/// </summary>
		private void AddMcErrorBarGraph2(
			Ralvero.Common.UI.TChartEx graphX,
			int index,
			EvlaTix.KMLib.Mc.McAlarm mcError,
			System.DateTime date,
			System.Drawing.Color color,
			bool forImage)
		{
			System.TimeSpan endTime = mcError.EndDate - date;
			System.TimeSpan hitTime = endTime - BarBeginTime;

			if (graphX.Width > 0)
			{
				GraphWidth = graphX.Width;
			}

			if (GraphWidth <= 0)
			{
				return;
			}

			if (hitTime <= Ralvero.Common.UI.TChartMixIn.ToTimeSpanForTChart(Ralvero.Common.UI.AxisMixIn.Width(graphX.XAxis) / GraphWidth * 2.0))
			{
				return;
			}

			Steema.TeeChart.Styles.Shape sp = graphX.AddShape(
				Ralvero.Common.UI.TChartMixIn.ToDblForTChart(BarBeginTime),
				index.ToDbl() + 0.3,
				Ralvero.Common.UI.TChartMixIn.ToDblForTChart(endTime),
				index.ToDbl() + 0.4,
				color,
				Steema.TeeChart.Styles.ShapeStyles.Rectangle);

			sp.Font.SizeFloat = 9F * Ralvero.Common.UI.ControlMixIn.ForcedFontSizeRate;
			sp.Font.Name = Ralvero.Common.UI.ControlMixIn.ForcedFontName;

			if (forImage)
			{
				sp.Tag = null;
			}
			else
			{
				sp.Tag = mcError.GetFormatedAlarmStr("\n");

				if(graphX.Equals(subGraph))
				{
					SubErrSeries.Add(sp);
				}
				else
				{
					MainErrSeries.Add(sp);
				}
			}

			BarBeginTime = endTime;
		}

		/// <summary>
		/// Only EndDate sets where the strip ends, because drawing starts at the current
		/// BarBeginTime; the strip uses the half-transparent background color.
		/// </summary>
		private void AddMcErrorDummyBarGraph(
			Ralvero.Common.UI.TChartEx graphX,
			int index,
			System.DateTime date,
			System.TimeSpan beginTime,
			System.TimeSpan endTime,
			bool forImage)
		{
			var error = new EvlaTix.KMLib.Mc.McAlarm();

			error.BeginDate = date + beginTime;
			error.EndDate = date + endTime;

			AddMcErrorBarGraph2(graphX, index, error, date, EvlaTix.KMLib.Controls.Gui.BackColor.ChangeA(128), forImage);
		}

		/// <summary>
		/// Ops must be in time order. Example: operations at 2h–3h and 5h–6h produce 0–2h span, op,
		/// 3h–5h span, op, then 6h–24h padding. An operation starting exactly where the previous
		/// ended gets no span before it.
		/// </summary>
		private void AddOperationsBarGraph(Ralvero.Common.UI.TChartEx graphX, int index, System.DateTime date, System.Collections.Generic.IEnumerable<EvlaTix.KMLib.Operation.Operation> ops, EvlaTix.KMLib.TimeChartFuncs.GraphIndexInfo info, bool forImage, bool frameOnly = false)
		{
			BarBeginTime = System.TimeSpan.Zero;

			System.TimeSpan endTime = System.TimeSpan.Zero;

			foreach (var op in ops)
			{
				System.TimeSpan date2 = op.BeginDate - date;

				if (endTime != date2)
				{
					AddBarGraph(graphX, index, date, endTime, date2, info, forImage, frameOnly);
				}

				AddBarGraph(graphX, index, op, date, info, forImage, frameOnly);

				endTime = op.EndDate - date;
			}

			// Pads the row to the end of the day; a row whose last operation ends at or past one
			// day gets no padding.
			if (endTime.TotalDays < 1.0)
			{
				AddBarGraph(graphX, index, date, endTime, System.TimeSpan.FromDays(1.0), info, forImage, frameOnly);
			}
		}

		/// <summary>
		/// The sub graph is a single row at index 0 built from SubOperations; with none, nothing is
		/// drawn.
		/// </summary>
		private void AddSubBarGraph()
		{
			if (SubOperations.Any().Not())
			{
				return;
			}

			var date = SubOperations.First().CutBeginDate.Date;

			AddOperationsBarGraph(subGraph, 0, date, SubOperations, SubGraphInfo, false, false);

			System.DateTime start = SubOperations.Min(x => x.BeginDate);
			System.DateTime end = SubOperations.Max(x => x.EndDate);
			// Only alarms overlapping the span from the earliest operation start to the latest end
			// are kept.
			var mcErrors = McErrorsWithCurrentError2(date, SubGraphInfo).Where(x => x.EndDate >= start && x.BeginDate <= end).ToList();
			AddMcErrorBarGraph2(subGraph, 0, date, mcErrors, SubOperations.Last().EndDate, false);

			SetBarText(subGraph);
		}

		private void AddYLabelGraph()
		{
			var Infos = VisibleInfos;

			if (Infos.IsNullOrEmpty())
			{
				return;
			}

			var dates = new System.Collections.Generic.List<DateTime>();
			dates.Initialize(TimeSpan.Zero.ToDateTimeForTChart(), Infos.Count);

			// Values 0..Count-1 match the row indices used by the bars, so each label sits beside
			// its row.
			System.Collections.Generic.List<int> values = System.Linq.Enumerable.Range(0, Infos.Count).ToList();
			System.Collections.Generic.List<string> names = new System.Collections.Generic.List<string>();
			names.AddRange(Infos.Select(info => info.ToStr(AddMcEnabled.Not())));

			var s = graph.AddHorizBarSeries(dates, values, names, System.Drawing.Color.Black);
			// The series exists only to carry the axis labels, so its bars are made transparent.
			s.Color = System.Drawing.Color.Transparent;
		}

		private void AddYLabelSubGraph()
		{
			var dates = new System.Collections.Generic.List<System.DateTime> { System.TimeSpan.Zero.ToDateTimeForTChart() };
			var values = new System.Collections.Generic.List<double>() { 0 };
			var names = new System.Collections.Generic.List<string>();
			// Without sub operations the row gets no label.
			if (SubOperations.Count >= 1)
			{
				names.Add(SubOperations.First().BeginDate.ToYYMMDD(false) + "\n" + SubOperations.First().MainPrgName);
			}

			var s = subGraph.AddHorizBarSeries(dates, values, names, System.Drawing.Color.Black);
			s.Color = System.Drawing.Color.Transparent;
		}

		private void bolUseSimple_ValueChanged(object sender, System.EventArgs e)
		{
			Ralvero.Common.Data.Skin.Progress(ResStr(5), () =>
			{
				DrawGraph(false);
			});
		}

		private void btnDateSelect_Click(object sender, System.EventArgs e)
		{
			var form = new EvlaTix.KMLib.Forms.KmListSelectForm<EvlaTix.KMLib.TimeChartFuncs.GraphIndexInfo>();

			form.MultiSelect = true;
			form.CanEmptySelection = true;

			form.Values = IndexInfos;

			form.SetSelectedValues(Visibles2.Where(x => x.Value.Checked).Select(x => x.Key).ToList());

			form.ValueNameSelector = (x) => x.ToStr(this.AddMcEnabled.Not());

			// A cancelled dialog leaves the current selection unchanged.
			if (form.ShowDialogAndDispose(this).IsNotOk())
			{
				return;
			}

			foreach (var info in this.Visibles2)
			{
				// Selection checkboxes are rewritten for every row, so rows left unselected become
				// hidden.
				info.Value.Checked = form.GetSelectedValues().Contains(info.Key);
			}

			DrawGraph(true);
			DrawSubGraph();

			DrawPieChart();
		}

		private void btnGraphZoomIn_Click(object sender, System.EventArgs e)
		{
			// Zoom doubles or halves the rate, then redraws the main graph inside a progress
			// display.
			GraphZoomRate *= 2;

			Ralvero.Common.Data.Skin.Progress(ResStr(19), () =>
			{
				DrawGraph(false);
			});
		}

		private void btnGraphZoomOut_Click(object sender, System.EventArgs e)
		{
			GraphZoomRate /= 2;

			Ralvero.Common.Data.Skin.Progress(ResStr(20), () =>
			{
				DrawGraph(false);
			});
		}

		private void btnSubGraphZoomIn_Click(object sender, System.EventArgs e)
		{
			SubGraphZoomRate *= 2;

			Ralvero.Common.Data.Skin.Progress(ResStr(21), () =>
			{
				DrawSubGraph();
			});
		}

		private void btnSubGraphZoomOut_Click(object sender, System.EventArgs e)
		{
			SubGraphZoomRate /= 2;

			Ralvero.Common.Data.Skin.Progress(ResStr(22), () =>
			{
				DrawSubGraph();
			});
		}

		/// <summary>
		/// Merges addTime into the existing intervals. Rather than editing concurrentTimes, it
		/// records the pieces to add and the intervals to remove, shrinking addTime from the left
		/// as each overlap is handled. Whatever remains after the loop is added as a new piece.
		/// </summary>
		private static void CalcConcurrentTime(
			System.Collections.Generic.List<OperationConcurrentTime> concurrentTimes,
			OperationConcurrentTime addTime,
			System.Collections.Generic.List<OperationConcurrentTime> addConcurrentTimes,
			System.Collections.Generic.List<OperationConcurrentTime> removeConcurrentTimes)
		{
			if (addTime.EndDate <= addTime.BeginDate)
			{
				return;
			}

			foreach (var concurrentTime in concurrentTimes)
			{
				// The comparisons are strict, so intervals that only touch at an endpoint are not
				// skipped.
				if (addTime.EndDate < concurrentTime.BeginDate || concurrentTime.EndDate < addTime.BeginDate)
				{
					continue;
				}

				// addTime begins first and ends inside the existing interval. The overlap ending
				// at addTime.EndDate gets the existing count plus one. The lead-in from
				// addTime.BeginDate keeps addTime's count. The rest after addTime.EndDate keeps
				// the existing count. addTime is then fully consumed.
				if (addTime.BeginDate <= concurrentTime.BeginDate && addTime.EndDate <= concurrentTime.EndDate)
				{
					var c2 = new OperationConcurrentTime(concurrentTime, default(System.DateTime), addTime.EndDate, concurrentTime.ConcurrentNumber + 1);

					if (c2.BeginDate < c2.EndDate)
					{
						addConcurrentTimes.Add(c2);
					}

					var c3 = new OperationConcurrentTime(concurrentTime, addTime.BeginDate, concurrentTime.BeginDate, addTime.ConcurrentNumber);

					if (c3.BeginDate < c3.EndDate)
					{
						addConcurrentTimes.Add(c3);
					}

					var c4 = new OperationConcurrentTime(concurrentTime, addTime.EndDate, default(System.DateTime), concurrentTime.ConcurrentNumber);

					if (c4.BeginDate < c4.EndDate)
					{
						addConcurrentTimes.Add(c4);
					}

					removeConcurrentTimes.Add(concurrentTime);

					addTime.BeginDate = addTime.EndDate;
				}
				else if (concurrentTime.BeginDate <= addTime.BeginDate && concurrentTime.EndDate <= addTime.EndDate)
				{
					var c2 = new OperationConcurrentTime(concurrentTime, addTime.BeginDate, default(System.DateTime), concurrentTime.ConcurrentNumber + 1);

					if (c2.BeginDate < c2.EndDate)
					{
						addConcurrentTimes.Add(c2);
					}

					var c4 = new OperationConcurrentTime(concurrentTime, default(System.DateTime), addTime.BeginDate, concurrentTime.ConcurrentNumber);

					if (c4.BeginDate < c4.EndDate)
					{
						addConcurrentTimes.Add(c4);
					}

					removeConcurrentTimes.Add(concurrentTime);

					addTime.BeginDate = concurrentTime.EndDate;
				}
				else if (concurrentTime.BeginDate <= addTime.BeginDate && addTime.EndDate <= concurrentTime.EndDate)
				{
					var c2 = new OperationConcurrentTime(concurrentTime, addTime.BeginDate, addTime.EndDate, concurrentTime.ConcurrentNumber + 1);

					if (c2.BeginDate < c2.EndDate)
					{
						addConcurrentTimes.Add(c2);
					}

					var c3 = new OperationConcurrentTime(concurrentTime, default(System.DateTime), addTime.BeginDate, concurrentTime.ConcurrentNumber);

					if (c3.BeginDate < c3.EndDate)
					{
						addConcurrentTimes.Add(c3);
					}

					var c4 = new OperationConcurrentTime(concurrentTime, addTime.EndDate, default(System.DateTime), concurrentTime.ConcurrentNumber);

					if (c4.BeginDate < c4.EndDate)
					{
						addConcurrentTimes.Add(c4);
					}

					removeConcurrentTimes.Add(concurrentTime);

					addTime.BeginDate = concurrentTime.EndDate;
				}
				else if (concurrentTime.BeginDate >= addTime.BeginDate && concurrentTime.EndDate <= addTime.EndDate)
				{
					var c2 = new OperationConcurrentTime(concurrentTime, default(System.DateTime), default(System.DateTime), concurrentTime.ConcurrentNumber + 1);

					if (c2.BeginDate < c2.EndDate)
					{
						addConcurrentTimes.Add(c2);
					}

					var c3 = new OperationConcurrentTime(addTime, default(System.DateTime), concurrentTime.BeginDate, addTime.ConcurrentNumber);

					if (c3.BeginDate < c3.EndDate)
					{
						CalcConcurrentTime(concurrentTimes.Where(x => x != concurrentTime).ToList(), c3, addConcurrentTimes, removeConcurrentTimes);
					}

					removeConcurrentTimes.Add(concurrentTime);

					addTime.BeginDate = concurrentTime.EndDate;
				}

				// Stops once addTime has no length left.
				if (addTime.EndDate <= addTime.BeginDate)
				{
					break;
				}
			}

			if (addTime.BeginDate < addTime.EndDate)
			{
				addConcurrentTimes.Add(addTime);
			}
		}

		private void cboPrgNo_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			if (cboPrgNo.SelectedItem == null)
			{
				return;
			}

			// Changes made while DoDraw is set are ignored.
			if (this.DoDraw)
			{
				return;
			}

			var prgNo = cboPrgNo.SelectedItem<string>();

			var visibles = new System.Collections.Generic.Dictionary<EvlaTix.KMLib.TimeChartFuncs.GraphIndexInfo, GraphVisible>();

			foreach (var info in Visibles2.Keys)
			{
				var visible = Visibles2[info];
				// "-" means no filter; otherwise a row stays only if its process list contains the
				// chosen program number.
				visible.PrgNoRefine = prgNo == "-" || info.ProcessNameList.Contains(prgNo);
				visibles[info] = visible;
			}

			// A new dictionary with the updated entries replaces Visibles2 before redrawing.
			Visibles2 = visibles;
			DrawGraph(true);

			DrawPieChart();
		}

		private void ClearPieChart()
		{
			foreach (var chart in DateConcurrentStopPieCharts.Values)
			{
				pnlPieChartScroll.Controls.Remove(chart);
				chart.Dispose();
			}
			DateConcurrentStopPieCharts.Clear();
			foreach (var chart in DateConcurrentStopLines.Values)
			{
				pnlPieChartScroll.Controls.Remove(chart);
				chart.Dispose();
			}
			DateConcurrentStopLines.Clear();

			// Resets the running bottom offset.
			PieBottom = 0;
		}
	}
}

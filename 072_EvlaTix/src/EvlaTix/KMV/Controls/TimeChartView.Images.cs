/*
 * Builds a printable bitmap of the time chart and computes the data and hover text around it.
 * CreateImages stacks three parts: a header boxing the machine names, the legend, and the chart.
 * When the Y scroll bar is visible, the chart is stitched from page-by-page captures, and pie
 * charts of concurrent stops can be drawn to its right. CreateCircleGraphData fills
 * DateConcurrentOperations per day. CreatePosStr and CreatePosStrSub build hover text for the main
 * and sub graphs. The capture code moves graph, graphScroll and pnlPieChartScroll and restores
 * their saved positions afterwards.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Operation;
using GalleVio;
using Steema.TeeChart;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;
using Application = System.Windows.Forms.Application;

namespace EvlaTix.KMV.Controls {
	public partial class TimeChartView : LoadViewBase {
		/// <summary>
		/// データを基に各機械の日ごとに動作履歴（レベルツリーポンプ(稼働中)停止）を算出する
		/// </summary>
		/// <param name="dates"></param>
		private void CreateCircleGraphData(List<DateTime> dates) {
			// Clearing comes before the machine-count check, so an early return leaves the
			// dictionary empty rather than holding the previous result.
			DateConcurrentOperations.Clear();
			if (McInfos.Count <= 1) {
				// 表示対象機械が1機械以下の場合、処理を中止する
				return;
			}

			// 各機械の動作状況を操作動作種別ごとに分類した一次情報セットを作成
			var opsList = McInfos.ToDictionary(flm => flm.McId, flm => OperationsDic[flm.McId].GetSimple(MachineMajorTypeMixIn.StopOperationType(Result.Config.TargetMc.MajorType), new List<OperationType> { OperationType.k1line, OperationType.move }));

			// The per-date calculation runs inside the delegate handed to Skin.Log together with
			// this.Method().
			Skin.Log(this.Method(), "", () => {
				foreach (DateTime date in dates) {

					// 適切な存在しないレベルツリーポンプ停止かを確認するたのリストを作成
					var tmpIncorrectReevaluate = new List<Operation>();
					foreach (var mcInfo in McInfos) {
						var ops = opsList[mcInfo.McId];
						// Only the first path key of each machine's simplified operations is read;
						// stops on any other path are not collected.
						var pathnum = ops.PathItems.Keys.First();
						tmpIncorrectReevaluate.AddRange(ops.PathItems[pathnum][date].Where(x => x.Type.Equals(MachineMajorTypeMixIn.StopOperationType(Result.Config.TargetMc.MajorType))).ToList());
					}

					// 表示対象機械のレベルツリーポンプ停止動作をソート
					tmpIncorrectReevaluate.Sort((a, b) => a.BeginDate.CompareTo(b.BeginDate));

					// 稼働中レベルツリーポンプ停止動作時間を格納するリストを初期化
					var concurrentOperations = new List<OperationConcurrentTime>();

					// Stops from all machines are fed in begin-time order. Each one is wrapped
					// with a count of 1 and merged by CalcConcurrentTime, which fills the lists of
					// entries to add and entries to replace.
					foreach (var operation in tmpIncorrectReevaluate) {
						var value = new OperationConcurrentTime(operation, default, default, 1);
						var resultOpeConcurrents = new List<OperationConcurrentTime>();
						var removeConcurrentTimes = new List<OperationConcurrentTime>();
						CalcConcurrentTime(concurrentOperations, value, resultOpeConcurrents, removeConcurrentTimes);

						// Replaced entries are removed before their results are added, so the list
						// never holds both an old span and the spans derived from it.
						concurrentOperations.RemoveAll(x => removeConcurrentTimes.Contains(x));
						concurrentOperations.AddRange(resultOpeConcurrents);
					}

					// Dictionary.Add throws if dates contains the same date twice.
					DateConcurrentOperations.Add(date, concurrentOperations);
				}
			});
		}

		private void CreateConcurrentStopImage(Graphics graphics, int top) {
			// 印刷画像領域を拡張
			top += 10;

			var scrollGridAreaHeight = graph.XAxis.Labels.Height + 24; // 15 + 9（タイトル）
			var graphHeight = graph.Height;
			// The pie panel is scrolled to each chart below, so its original Top is kept and
			// restored after all charts are drawn.
			var pieChartScrollTop = pnlPieChartScroll.Top;

			using (var pen = new Pen(Color.Black)) {
				foreach (var date in DateConcurrentStopPieCharts.Keys) {
					// 図の描画が完了できなかった時の問題が発生するため待機
					var pieChart = DateConcurrentStopPieCharts[date];
					// Loops until the chart reports its preferred size; the condition uses ||, so
					// it continues until both width and height match. Scrolling the panel to
					// the chart brings it on screen so Refresh can lay it out.
					while (pieChart.Chart.Width != pieChart.PreferredSize.Width || pieChart.Chart.Height != pieChart.PreferredSize.Height) {
						pnlPieChartScroll.Top = -pieChart.Top;
						pieChart.Refresh();
						Thread.Sleep(1);
					}

					using (var img = pieChart.CreateBitmapForPrint()) {
						// Offsets the chart vertically in proportion to the line's Top relative to
						// the graph height minus the label area, scaled by that label-area height.
						var position = DateConcurrentStopLines[date].Top / (graphHeight - scrollGridAreaHeight) * scrollGridAreaHeight;
						// The separator line and the pie image start at x = graph.Width, just
						// right of the chart image.
						graphics.DrawLine(pen, new Point(graph.Width, top + DateConcurrentStopLines[date].Top + position), new Point(graph.Width + DateConcurrentStopLines[date].Width, top + DateConcurrentStopLines[date].Top + position));
						graphics.DrawImage(img, new Point(graph.Width, top + DateConcurrentStopPieCharts[date].Top + position));
					}
				}

				// 保存前のスクロール位置に戻す
				pnlPieChartScroll.Top = pieChartScrollTop;
			}
		}

		/// <summary>
		/// Before any chart bitmap is created, a full collection runs and pending finalizers are
		/// awaited.
		/// </summary>
		private void CreateGraphImage(Graphics graphics, int top) {
			GC.Collect();
			GC.WaitForPendingFinalizers();
			GC.Collect();
			GC.WaitForFullGCComplete();

			// Without a scroll bar the whole chart fits in one capture.
			if (!graphScroll.Visible) {
				using (var img = graph.CreateBitmapForPrint()) {
					graphics.DrawImage(img, new Point(0, top));
					img.Dispose();
				}

				// レベルツリーポンプ(稼働中)停止数を表す円グラフを出力
				if (ConcurrentStopEnabled) {
					CreateConcurrentStopImage(graphics, top);
				}
			} else {
				// スクロールバーの値から表示位置を求める。

				// 保存前のスクロール位置を覚えておく
				var bakValue = (double)graphScroll.Value;
				var bakLgChg = (double)graphScroll.LargeChange;

				// The page step is LargeChange rounded down. When that rounds to zero, the raw
				// value is used instead so the loop still advances; for example, 3.7 gives 3 and
				// 0.5 stays 0.5.
				var largeChange = graphScroll.LargeChange.Floor();
				if (largeChange.Nearly0()) {
					largeChange = graphScroll.LargeChange;
				}

				// Limits the Y axis to one page, starting at the saved scroll value.
				graph.YAxis.SetMinMax(bakValue, bakValue + largeChange);

				// 描画対象領域の高さ
				int waitHeightTotal = 0;

				//古いグラフのスクロールバーの位置が変更されないように変更
				graph.YAxis.Scroll(graphScroll.Minimum - bakValue, false);
				// Capturing starts from the top of the scroll range.
				graphScroll.Value = graphScroll.Minimum;

				// Each pass captures the visible page and draws it below the previous one, then
				// scrolls down one page, clamping at Maximum. With Minimum 0, Maximum 10 and a
				// step of 4, pages start at 0, 4 and 8; the value then clamps to 10 and the loop
				// ends.
				while (graphScroll.Value < graphScroll.Maximum) {
					graph.Refresh();
					Thread.Sleep(1);
					// これがないとバグが発生するときがあるので追加
					GC.Collect();
					GC.WaitForPendingFinalizers();
					GC.Collect();
					GC.WaitForFullGCComplete();

					using (var img2 = graph.CreateBitmapForPrint()) {
						graphics.DrawImage(img2, new Point(0, top + waitHeightTotal));
						waitHeightTotal += img2.Height;
						img2.Dispose();
					}

					// 上下に動かす
					graph.YAxis.Scroll(largeChange, false);
					graphScroll.Value = Math.Min(graphScroll.Value + largeChange, graphScroll.Maximum);
				}

				if (ConcurrentStopEnabled) {
					// The pie charts are redrawn for the scrolled chart before their images are
					// taken.
					DrawPieChart();
					CreateConcurrentStopImage(graphics, top);
				}

				// 保存前のスクロール位置に戻す
				graphScroll.Value = bakValue;
				// The original LargeChange is restored here, not the rounded step used for paging.
				graph.YAxis.SetMinMax(bakValue, bakValue + bakLgChg);

				if (ConcurrentStopEnabled) {
					// The pies are redrawn once more so they match the restored view.
					DrawPieChart();
				}
			}
		}

		/// <summary>
		/// Returns null in three cases: the combined bitmap cannot be allocated, there are more
		/// than 10000 series, or any exception occurs (reported through Program.SetErr). Otherwise
		/// the caller receives a new bitmap.
		/// </summary>
		private Bitmap CreateImages() {
			try {
				using (var machineNameImg = CreateMachineNameImage()) {
					using (var legendImg = CreateLegendImage()) {
						var width = graph.Width;
						if (ConcurrentStopEnabled) {
							width += pnlConcurrentStop.Width;
						}

						var addHeight = GetGraphHeight();
						Bitmap allImage;
						try {
							// Width is the larger of the chart width (plus the pie panel when
							// enabled) and the header width. Height sums the header, the legend
							// and GetGraphHeight.
							allImage = new Bitmap(Math.Max(width, machineNameImg.Width), machineNameImg.Height + legendImg.Height + addHeight);
						} catch (ArgumentException) {
							return null;
						}
						var height = 0;
						using (var graphics = Graphics.FromImage(allImage)) {
							DrawBackColorWhite(allImage, graphics);
							graphics.DrawImage(machineNameImg, new Point(0, height));
							height += machineNameImg.Height;
							machineNameImg.Dispose();
							graphics.DrawImage(legendImg, new Point(0, height));
							height += legendImg.Height;
							legendImg.Dispose();

							// A true flag means the X axis is zoomed away from the full 0..1
							// range. The full range and the bars are then rebuilt for the capture,
							// and the saved range is reapplied afterwards with Rezoom.
							var firstRunFlag = !graph.XAxis.Minimum.NearlyEquals(0d) 
							                   || !graph.XAxis.Maximum.NearlyEquals(1d);
							
							var bakMinimum = graph.XAxis.Minimum;
							var bakMaximum = graph.XAxis.Maximum;
							if (firstRunFlag) {
								graph.XAxis.Minimum = 0;
								graph.XAxis.Maximum = 1;
								AddDaysBarGraph(true);

								// The zoom is restored before giving up, so the on-screen chart
								// keeps its view.
								if (graph.Series.Count > 10000) {
									// 1万件を超える系列数のとき価値無しとみなし、出力不可能と判断する
									Rezoom(bakMinimum, bakMaximum);
									allImage.Dispose();
									return null;
								}
							
								SetBarsHeightFromGraphSize();
								SetBarText(graph);
							}

							// The chart goes directly below the header and legend at the
							// accumulated height.
							CreateGraphImage(graphics, height);

							if (firstRunFlag) {
								Rezoom(bakMinimum, bakMaximum);
							}

							return allImage;
						}
					}
				}
			} catch (Exception err) {
				Program.SetErr(err);
				return null;
			}
		}

		/// <summary>
		/// Produces the legend with a 5 px white margin. Draw(true) is applied before the capture,
		/// and the finally block calls Draw(false) even if the capture throws.
		/// </summary>
		private Bitmap CreateLegendImage() {
			try {
				var img = new Bitmap(operationTypeLegend.Width + 5, operationTypeLegend.Height + 5);

				using (var graphics = Graphics.FromImage(img)) {
					DrawBackColorWhite(img, graphics);
				}

				operationTypeLegend.Draw(true);
				operationTypeLegend.DrawToBitmap(img, new Rectangle(new Point(5, 5), operationTypeLegend.Size));

				return img;
			} finally {
				operationTypeLegend.Draw(false);
			}
		}

		/// <summary>
		/// Builds a header with the graph title on the left and the machine list on the right. The
		/// list has one line per machine, target first, then AddMcList. The list is framed by a 2
		/// px border with a divider after the title.
		/// </summary>
		private Bitmap CreateMachineNameImage() {
			var title = MakeLabel(ResStr("GRAPH_TITLE"));
			var strTg = new StringBuilder(Result.Config.TargetMc.McStr(","));

			foreach (var mc in Result.Config.AddMcList) {
				strTg.Append(Environment.NewLine);
				strTg.Append(mc.McStr(","));
			}

			var ins = MakeLabel(strTg.ToString());

			var marginPx = 20;
			// With title width 80 and list size 200x45, the bitmap is 20+80+200+4 = 304 wide and
			// 20+45+4+20 = 89 high.
			var img = new Bitmap(marginPx + title.Width + ins.Width + 4, marginPx + ins.Height + 4 + marginPx);
			using (Graphics g = Graphics.FromImage(img)) {
				DrawBackColorWhite(img, g);
				title.DrawToBitmap(img, new Rectangle(new Point(marginPx, marginPx), title.Size));
				ins.DrawToBitmap(img, new Rectangle(new Point(marginPx + title.Width, marginPx), ins.Size));

				using (var p = new Pen(Color.Black, 2)) {
					g.DrawRectangle(p, marginPx, marginPx, img.Width - 2 - marginPx, ins.Height + 2);
					g.DrawLine(p, new Point(marginPx + title.Width, marginPx), new Point(marginPx + title.Width, marginPx + ins.Height + 2));
				}
			}
			return img;
		}


		#region 位置の配列を作成

		/// <summary>
		/// Builds hover text at a screen point. It starts from the graph's own position info, then
		/// adds machine errors and details of the operation under the point, and returns an empty
		/// string on any exception.
		/// </summary>
		private string CreatePosStr(Point pt) {
			try {
				graph.CreatePosInfo(pt, out var keys, out var vals);

				if (MainSeries != null) {
					var time = MainSeries.XScreenToValue(pt.X);
					var value = MainSeries.YScreenToValue(pt.Y);
					// Keeps error series whose X and Y ranges both contain the pointed time and
					// value.
					var errSeries = MainErrSeries.Where(x => time.IsBetween(x.XValues.First, x.XValues.Last) && value.IsBetween(x.YValues.First, x.YValues.Last)).ToList();
					var first = false;
					// Each error text is split into lines; only the first line gets the
					// MACHINE_ERROR key, and later lines get a blank key.
					foreach (var str in errSeries.Where(t => t.Tag != null).Select(t => t.Tag.ToString().Split(Convert.ToChar("\n"))).SelectMany(strings => strings)) {
						(keys, vals).Add(first ? "" : ResStr("MACHINE_ERROR"), str);
						first = true;
					}
				}
				var info = GetSeries(pt.X, pt.Y)?.Tag as TimeChartOpeInfo;
				// Program-execution operations get program, parts, process and work details;
				// transfer-robot operations get their label lines instead.
				if (info != null && info.Operation.Type.IsPrgExec(true)) {
					if (!info.Operation.Type.IsTransferRobotType()) {
						var major = info.Operation.McInfo.MajorType;
						(keys, vals).Add(string.Format(ResStr("PROGRAM_NAME"), major.ProgramWord()), info.Operation.MainPrgName);
						(keys, vals).Add(ResStr("PARTS_CODE"), info.Operation.PartsCode ?? "");
						if (major.PartsNameSupport()) {
							(keys, vals).Add(ResStr("PARTS_NAME"), info.Operation.PartsName ?? "");
						}
						(keys, vals).Add(ResStr("PROCESS_NAME"), info.Operation.ProcessName ?? "");
						(keys, vals).Add(ResStr("WORK_ID"), info.Operation.WorkIds?.FirstOrDefault() ?? "");
						var cutRate = GetCutRate(info.Operation, info.IndexInfo);
						if (!cutRate.IsNaN()) {
							// The rate is shown as a percentage with one decimal, so 0.8234
							// becomes 82.3.
							var show = Math.Round((double)(cutRate * 100f), 1);
							(keys, vals).Add(ResStr("WORK_N").FormatStr(major.RealWorkOperationType().Name()), "{0}".FormatStr(show.ToString()));
						}

						// When parts are found, the start of the first and the end of the last are
						// shown, with the elapsed minutes to two decimals; 08:00 to 09:30 gives
						// 90.00.
						var parts = SimpleOpesDic.ValueOrDefault(info.Operation.McInfo.McId)?.GetPart(info.Operation.CutBeginDate, info.IndexInfo.PathIndex);
						if (parts != null && parts.Any()) {
							(keys, vals).Add(ResStr("START_K5"), parts.First().BeginDate.ToYYYYMMDD_HHMM(false));
							(keys, vals).Add(ResStr("END_K5"), parts.Last().EndDate.ToYYYYMMDD_HHMM(false));
							(keys, vals).Add(ResStr("EXEC_TIME"), (parts.Last().EndDate - parts.First().BeginDate).TotalMinutes.ToString("0.00"));
						}
					} else {
						// Each line of SimpleLabel becomes a row, and only the first row carries
						// the TRANSFER_INFO key.
						var texts = info.Operation.SimpleLabel.SplitCRLF();
						for (var i = 0; i < texts.Length; i++) {
							(keys, vals).Add(i == 0 ? ResStr("TRANSFER_INFO") : "", texts[i]);
						}
					}
				}
				return graph.JoinPosInfo(keys, vals);
			} catch (Exception err) {
				Program.SetErr(err);
				return "";
			}
		}

		/// <summary>
		/// Builds hover text for the sub graph from its position info plus any machine errors at
		/// the pointed time.
		/// </summary>
		private string CreatePosStrSub(Point pt) {
			subGraph.CreatePosInfo(pt, out var keys, out var vals);

			// X軸を秒表示では日跨ぎに気づかないので、日跨ぎが起こったら日をつける
			var strSecond = vals.FirstOrDefault();
			if (!strSecond.IsNullOrEmpty() && DateTime.TryParse(strSecond, out var second)) {
				// Counts whole days between SubGraphMinDt and the parsed time and prefixes them
				// when non-zero, so a point one day and two hours later shows "1." before the
				// time.
				var day = Math.Max(Math.Abs((SubGraphMinDt - second).Days), 0);
				vals[0] = (day > 0 ? $"{day}." : "") + second.ToHHMMSS(false);
			}

			if (SubSeries != null) {
				var time = SubSeries.XScreenToValue(pt.X);
				// Sub graph errors are matched on time only, not on the Y value.
				var errSeries = SubErrSeries.Where(x => time.IsBetween(x.XValues.First, x.XValues.Last)).ToList();
				var first = false;
				foreach (var str in errSeries.Where(t => t.Tag != null).Select(t => t.Tag.ToString().Split(Convert.ToChar("\n"))).SelectMany(strings => strings)) {
					keys.Add(first ? "" : ResStr("MACHINE_ERROR"));
					first = true;
					vals.Add(str);
				}
			}

			return graph.JoinPosInfo(keys, vals);
		}
		#endregion
	}
}

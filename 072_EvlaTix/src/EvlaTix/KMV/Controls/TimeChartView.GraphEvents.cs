/*
 * Handles mouse, scroll and resize events of the time chart, and also builds helper controls,
 * exports an image, writes cut results and fits labels onto bars. A left click on a
 * program-execution bar loads that machine path's operations into the shared Sub* fields and
 * redraws the sub graph, and a right click on a tagged bar opens a menu for it. Scrolling moves
 * the pie-chart panel in step with the scroll bar, and resizing recomputes bar heights and which
 * bar labels fit. SetBarText depends on GetLabel and on each shape's Y0 pointing at its row in
 * VisibleInfos.
 */
using EvlaTix.KMLib.Forms;
using System;
using System.Collections.Generic;
using System.IO;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.TimeChartFuncs;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.Controls.TimeCharts;
using System.Linq;
using System.Windows.Forms;
using GalleVio;
using static Ralvero.Common.Data.BoolMixIn;

namespace EvlaTix.KMV.Controls {
	public partial class TimeChartView: LoadViewBase {
		private void graph_MouseClick(object sender, MouseEventArgs e) {
			if (e.Button != System.Windows.Forms.MouseButtons.Left) return;
			// A press that moved 10 or more before release counts as a drag, so no sub graph is
			// drawn for it.
			if (graph.MouseLeftDownDistance >= 10) return;
			var ser = GetSeries(e.X, e.Y);
			if (ser == null || Not(ser.Tag is TimeChartOpeInfo)) return;
			var opInfo = (TimeChartOpeInfo)ser.Tag;

			// SubOperations is cleared before the type check, so clicking a bar that is not a
			// program execution redraws an empty sub graph while the other Sub* fields keep their
			// earlier values.
			SubOperations.Clear();
			var op = opInfo.Operation;
			if (opInfo.Operation.Type.IsPrgExec(true)) {
				SubGraphPathIndex = opInfo.IndexInfo.PathIndex;
				// Takes the part of this machine's operations that starts at the clicked bar's cut
				// begin date on the same path.
				SubOperations = OperationsDic[opInfo.IndexInfo.McInfo.McId].GetPart(op.CutBeginDate, opInfo.IndexInfo.PathIndex);
				SubCutBeginDate = op.CutBeginDate;
				SubGraphInfo = opInfo.IndexInfo;
			}

			DrawSubGraph();
		}

		private void graph_MouseUp(object sender, MouseEventArgs e) {
			if (e.Button != System.Windows.Forms.MouseButtons.Right) return;
			var ser = GetSeries(e.X, e.Y);
			if (ser == null) return;
			// Bars without a TimeChartOpeInfo tag get no menu, as the null check below shows.
			var opInfo = Steema.TeeChart.SeriesMixIn.TagOrDefault<TimeChartOpeInfo>(ser);
			if (opInfo == null) return;
			ShowMenu(opInfo);
		}

		private void ShowMenu(TimeChartOpeInfo opInfo) {
			// The menu receives the clicked bar's index info together with the view's machine
			// list, load config and operations dictionary.
			var menu = new TimeChartMenu(opInfo.IndexInfo, McInfos, Result.Config, OperationsDic);
			menu.Show(ParentForm);
		}


		private void graph_Scroll(object sender, EventArgs e) {
			// Uses the graphScroll field rather than the sender, so scrolling the chart itself and
			// dragging the scroll bar move the pie panel the same way.
			DoubleScrollBar scrollBar = graphScroll;
			ScrollConcurrentStopPanel(scrollBar);
		}


		private void graphScroll_Scroll(object sender, EventArgs e) {
			DoubleScrollBar scrollBar = (DoubleScrollBar)sender;
			ScrollConcurrentStopPanel(scrollBar);
		}

		private void graph_SizeChanged(object sender, EventArgs e) {
			// Heights are set before the labels are re-fitted, for both graphs, because label fit
			// depends on the new size.
			SetBarsHeightFromGraphSize();
			SetBarText(graph);
			SetBarText(subGraph);
		}


		/// <summary>イメージ画像作成</summary>
		private void MakeImageFile() {
			// The created image is registered with dis, so it is disposed when this using block
			// ends, after it has been saved.
			using (var dis = new DisposableManager()) {
				Skin.ExceptionMsg(() => {
					// The default file name is a date and time stamp in the documents folder.
					var path = KmSaveFileDialog.ShowAndOpen(this, "png", $@"{Program.DocPath}\{System.DateTime.Now.ToYYMMDD()}_{System.DateTime.Now.ToHHMMSS()}.png");
					// An empty path means the dialog was cancelled, and nothing is created.
					if (path.IsNullOrEmpty()) return;
					Skin.Progress(ResStr(43), () => {
						var image1 = CreateImages();
						if (image1 == null) {
							MsgBox.Show(ResStr(44), ResStr(45));
							return;
						}
						dis.Add(image1);

						// The save path is assembled from the chosen path's directory, base name
						// and extension, joined with a backslash.
						var path1 = $@"{Path.GetDirectoryName(path)}\{Path.GetFileNameWithoutExtension(path)}{Path.GetExtension(path)}";
						image1.Save(path1, System.Drawing.Imaging.ImageFormat.Png);
						Toast.Show(ResStr(46));
					});
				});
			}
		}

		/// <summary>
		/// Width and height are taken from the preferred size only after text and font are set, so
		/// the label fits its text.
		/// </summary>
		private Label MakeLabel(string text) {
			var p = new Label();
			p.Text = text;
			p.Font = this.label1.Font;
			p.BorderStyle = BorderStyle.FixedSingle;
			p.BackColor = System.Drawing.Color.White;
			p.Width = p.PreferredWidth;
			p.Height = p.PreferredHeight;
			return p;
		}

		/// <summary>
		/// The zero-size bordered panel is anchored left and right, so it stretches horizontally
		/// when its parent is resized.
		/// </summary>
		private Panel MakeLine() {
			var p = new Panel();
			p.Size = new System.Drawing.Size(0, 0);
			p.Anchor = ((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
			| System.Windows.Forms.AnchorStyles.Right);
			p.BorderStyle = BorderStyle.FixedSingle;
			return p;
		}

		/// <summary>
		/// Marks show label and percent over several lines, and the pie starts at 90 degrees.
		/// </summary>
		private Steema.TeeChart.Styles.Pie MakePie() {
			var pie = new Steema.TeeChart.Styles.Pie();
			pie.Brush.Style = System.Drawing.Drawing2D.HatchStyle.DiagonalCross;
			pie.Circled = true;
			pie.Marks.Init();
			pie.Marks.ArrowLength = -20;
			pie.Marks.MultiLine = true;
			pie.Marks.Style = Steema.TeeChart.Styles.MarksStyles.LabelPercent;
			pie.RotationAngle = 90;
			return pie;
		}

		/// <summary>
		/// Builds a flat chart with fixed 0 to 100 axes, hidden header, legend, top and right axes,
		/// no zoom or panning, and a DragMarks tool so marks can be moved by mouse.
		/// </summary>
		private TChartEx MakeTChart() {
			var c = new TChartEx() {
				Aspect = {
					Orthogonal = false,
					Perspective = 0,
					Rotation = 360,
					RotationFloat = 360,
					View3D = false,
				},
				Axes = {
					Bottom = {
						Automatic = false,
						AutomaticMaximum = false,
						AutomaticMinimum = false,
						AxisPen = { Width = 1 },
						Labels = {
							Separation = 1,
							ValueFormat = "0.#####;;0",
						},
						Maximum = 100,
						MaximumOffset = 1,
						Minimum = 0,
						MinimumOffset = 1,
					},
					Depth = {
						Automatic = false,
						AutomaticMaximum = false,
						AutomaticMinimum = false,
						AxisPen = { Width = 1 },
						Labels = {
							Separation = 1,
							ValueFormat = "0.#####;;0",
						},
						LabelsAsSeriesTitles = true,
						Maximum = 100,
						MaximumOffset = 1,
						Minimum = 0,
						MinimumOffset = 1,
					},
					DepthTop = {
						Automatic = false,
						AutomaticMaximum = false,
						AutomaticMinimum = false,
						AxisPen = { Width = 1 },
						Labels = {
							Separation = 1,
							ValueFormat = "0.#####;;0",
						},
						LabelsAsSeriesTitles = true,
						Maximum = 100,
						MaximumOffset = 1,
						Minimum = 0,
						MinimumOffset = 1,
					},
					Left = {
						Automatic = false,
						AutomaticMaximum = false,
						AutomaticMinimum = false,
						AxisPen = { Width = 1 },
						Labels = {
							Separation = 1,
							ValueFormat = "0.#####;;0",
						},
						Maximum = 100,
						MaximumOffset = 1,
						Minimum = 0,
						MinimumOffset = 1,
					},
					Right = {
						Visible = false,
					},
					Top = {
						Visible = false,
					},
				},
				BackColor = System.Drawing.Color.Transparent,
				BufferStyle = Steema.TeeChart.Drawing.BufferStyle.DoubleBuffer,
				CanMovePosLabelToHorizon = false,
				Header = {
					Visible = false,
				},
				Legend = {
					Visible = false,
				},
				Location = new System.Drawing.Point(0, 0),
				Margin = new Padding(5, 6, 5, 6),
				Name = "tChartEx1",
				Panel = {
					Bevel = {
						Outer = Steema.TeeChart.Drawing.BevelStyles.None,
					},
					Brush = {
						Gradient = {
							Visible = false,
						},
					},
					MarginBottom = 6,
					MarginLeft = 6,
					MarginRight = 6,
					MarginTop = 12,
					MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels,
					Transparent = true,
				},
				Panning = {
					Allow = Steema.TeeChart.ScrollModes.None,
				},
				PosLabelTextAlign = Ralvero.Common.Data.Way2H.Right,
				ShowPosLabel = false,
				Size = new System.Drawing.Size(788, 510),
				TabIndex = 0,
				Tools = {
					new Steema.TeeChart.Tools.DragMarks()
				},
				Walls = {
					Back = {
						Brush = {
							Color = System.Drawing.Color.White,
							Gradient = {
								Visible = false,
							},
						},
					},
				},
				Zoom = {
					Allow = false,
				},
			};
			return c;
		}

		private IEnumerable<McAlarm> McErrorsWithCurrentError2(DateTime date, GraphIndexInfo info) {
			// Alarms are looked up by the machine id and path index of info and cut down to the
			// part for date.
			return InfoMcErrors[info.McInfo.McId].GetPart(date, info.PathIndex);
		}

		private void OutputCutResults(DateTime beginDate, DateTime endDate, TimeSpan startTime, TimeSpan endTime, string path, double interval) {
			var dateRange = new Range<DateTime>(beginDate, endDate);
			// Only rows currently visible whose date lies in the requested range are considered.
			var graphInfos = VisibleInfos.Where(x => dateRange.Contains(x.Date)).ToList();

			var timeRange = new Range<TimeSpan>(startTime, endTime);

			var Targets = new List<(MachineInfo, int, DateTime)>();

			foreach (var info in graphInfos) {
				// Times are compared relative to the row's date, and an operation is kept if its
				// begin or its end falls in the time window or it spans the whole window; with a
				// window of 08:00 to 09:00, an operation from 07:30 to 10:00 is kept by the third
				// test.
				var ops = TargetOperations[info.McInfo.McId].PathItems[info.PathIndex][info.Date]
					.Where(x => x.Type.IsPrgExec(true))
					.Where(x => timeRange.Contains(x.BeginDate - info.Date) || timeRange.Contains(x.EndDate - info.Date) || (x.BeginDate - info.Date <= startTime && x.EndDate - info.Date >= endTime))
					.ToList();
				// Each kept operation becomes one target of machine, path index and cut begin
				// date.
				Targets.AddRange(ops.Select(x => (info.McInfo, info.PathIndex, x.CutBeginDate)));
			}

			// Targets whose cut has no operations in OperationsDic are dropped before grouping.
			Targets = Targets.Where(x => !OperationsDic[x.Item1.McId].GetPart(x.Item3, x.Item2).IsNullOrEmpty()).ToList();
			// Targets count as the same when machine, path index and cut start match to the second;
			// the first of each group is kept.
			Targets = Targets.Distinct((x, y) => x.Item1.McId == y.Item1.McId && x.Item2 == y.Item2 && x.Item3.EqualsWithoutMsec(y.Item3)).ToList();
			CutResultExcels.Write(path, interval, Targets);
		}

		private void OutputShortcut() {
			// The current load config is copied into a time-chart share config, and an error box
			// is shown if writing it fails.
			var config = new DataShareFuncs.ShareConfigs.TimeChartShareConfig();
			config.TargetType = KMLib.ShareConfigs.TargetFormType.TimeChart;
			config.LoadConfig.CopyFrom(Result.Config);
			if (!KMLib.ShareConfigs.ShareFileMngLib.OutputShareConfig(config))
				Program.ShowErrMsgBox();
		}

		private void pnlPieChart_SizeChanged(object sender, EventArgs e) {
			foreach (var chart in this.DateConcurrentStopPieCharts.Values) {
				// Every per-date pie chart is kept as wide as the panel that holds it.
				chart.Width = this.pnlPieChart.Width;
			}
		}

		private static string ResStr(int no) => Program.ResStr.Get(nameof(TimeChartView), no);
		private static string ResStr(string name) => Program.ResStr.Get(nameof(TimeChartView), name);

		/// <summary>
		/// Undoes the image layout: image-only shapes are removed, the old X range is restored, and
		/// heights, labels and highlight are recomputed for that range.
		/// </summary>
		private void Rezoom(double xOldMin, double xOldMax) {
			var ss = new List<Steema.TeeChart.Styles.Shape>();
			foreach (var item in graph.Series) {
				if (!(item is Steema.TeeChart.Styles.Shape shape)) continue;
				var opInfo = (shape).Tag as TimeChartOpeInfo;
				// A shape without TimeChartOpeInfo is removed unless its tag is a string, and a
				// tagged shape is removed only when it was marked ForImage.
				if (opInfo == null) {
					if (shape.Tag is string) continue;
					ss.Add(shape);
					continue;
				}
				if (!opInfo.ForImage) continue;
				ss.Add(shape);
			}
			// Shapes are collected first and removed afterwards, so the series collection is not
			// changed while it is being enumerated.
			foreach (var s in ss) {
				graph.Series.Remove(s);
			}

			graph.XAxis.Minimum = xOldMin;
			graph.XAxis.Maximum = xOldMax;

			SetBarsHeightFromGraphSize();
			SetBarText(graph);
			DrawSubGraphHighlight();
		}

		/// <summary>同時停止図パネルの位置を下ScrollBarの値から変更。</summary>
		private void ScrollConcurrentStopPanel(DoubleScrollBar scrollBar) {
			if (Not(graph.YAxis.Width().Nearly0())) {
				// The thumb position becomes a ratio from 0 upward; with Minimum 0, Maximum 200,
				// Value 50 and PieBottom 400, the ratio is 0.25, top is 100 and the panel moves up
				// by 100.
				double raito = Math.Max((scrollBar.Value - scrollBar.Minimum) / (double)(scrollBar.Maximum - scrollBar.Minimum), 0);
				int top = (PieBottom * raito).ToInt();

				pnlPieChartScroll.Top = -top;
			}
		}


		/// <summary>
		/// <para>バーの幅に収まる場合に作業名を表示。</para>
		/// </summary>
		private void SetBarText(TChartEx graphX) {
			if (graphX.Width <= 0) return;
			if (Not(VisibleInfos.Any())) return;

			// subTotalDuration holds the end of the previous bar in the same row, so each bar's
			// width is its end minus that end; the shapes of one row must come together and in
			// end-time order.
			TimeSpan subTotalDuration = default;
			DateTime? dDate = null;
			foreach (var s in graphX.Series) {
				if (!(s is Steema.TeeChart.Styles.Shape p)) continue;
				if (!(p.Tag is TimeChartOpeInfo tag)) continue;

				if (tag.FrameOnly) continue;
				// p.Y0 plus 0.25, passed through ToInt, selects the VisibleInfos row that the
				// shape sits on.
				var info = VisibleInfos[(p.Y0 + 0.25).ToInt()];
				if (dDate != info.Date) {
					dDate = info.Date;
					subTotalDuration = default;
				}

				var endDate = tag.Operation.EndDate;
				var duration = endDate - info.Date;
				var width2 = duration - subTotalDuration;
				string text = GetLabel(tag, graphX == this.subGraph);
				// Pixel width is the graph width times the bar's share of the X-axis span; on an
				// 800 px graph showing 24 hours, a one-hour bar gets about 33 px, so a 30 px text
				// (needing 35) is hidden.
				bool lengthEnough = (graphX.Width * width2.TotalSeconds) / graphX.XAxis.Width().ToTimeSpanForTChart().TotalSeconds >= p.Font.DrawingFont.PreferredWidth(text) + 5;
				if (lengthEnough) {
					// The label comes from GetLabel joined with newlines and is split back into
					// one line per entry.
					p.Text = text.Split('\n');
				} else {
					p.Text = null;
				}

				subTotalDuration = duration;
			}
		}

		private string GetLabel(TimeChartOpeInfo opInfo, bool isSubGraph) {
			var op = opInfo.Operation;
			var majorType = opInfo.IndexInfo.McInfo.MajorType;
			// Empty text is returned when there is no result, for operations that are not program
			// executions, and for PrgEnd.
			if (Result == null) return "";
			if (Not(op.Type.IsPrgExec(true))) return "";
			if (op.Type == OperationType.PrgEnd) return "";

			var list = new List<string>();
			if (Not(op.Type.IsTransferRobotType())) {
				// The sub graph shows program name and tool number; these entries are not
				// filtered, so a blank one stays as an empty line.
				if (isSubGraph) {
					list.Add(op.PrgName);
					if (majorType.ToolSupport())
						list.Add(op.ToolNoStr);
				} else {
					list.Add(op.MainPrgName);
					list.Add(op.PartsCode);
					if (majorType.PartsNameSupport())
						list.Add(op.PartsName);
					list.Add(op.ProcessName);
					list.Add(op.WorkIds.FirstOrDefault());
					// Blank entries are dropped and at most four kept; if all five are present,
					// the work id is the one left out.
					list = list.Where(x => Not(string.IsNullOrWhiteSpace(x))).Take(4).ToList();
				}
			} else if (isSubGraph || Not(UseSimple)) {
				list.Add(op.DetailLabel);
			} else {
				list.Add(op.SimpleLabel);
			}
			return list.JoinStr("\n");
		}
	}
}

/*
 * Draws one machine's day as a chart: one row of coloured spans per displayed worker linkage area,
 * an optional extra row of Fanuc operation spans, and an upper time chart of operations and alarms
 * that UpperTimeChartDrawer draws on the same chart. Init must run before Draw, because Draw reads
 * the MachineInfo and Date that Init stores, and Init also sets up the axes, the zoom history and
 * the timer. Scroll, zoom and undo-zoom pin the Y range, restart a stopwatch and raise
 * ScaleChanged. The 100 ms timer redraws the linkage rows once that stopwatch passes 0.2 s. A
 * right click on a linkage span offers a movie download.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.FanucOpeHistoryFuncs;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Graph;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.WorkerDataLinkages;
using EvlaTix.WorkerLinkagePlugin.Properties;
using Steema.TeeChart;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.WorkerLinkagePlugin
{
	public partial class GraphCtrl : UserControl
	{
		/// <summary>
		/// Y value of the top of the first row on the 0–BaseYRange axis. Row n runs downward from
		/// 80 - HeightOffset * n for ChartHeight units, so with the defaults row 0 covers 80..74
		/// and row 1 covers 72..66.
		/// </summary>
		readonly int LinkageGraphStart = 80;
		public double ChartHeight = 6;
		/// <summary>
		/// With the default ChartHeight of 6 this is 15. Init hands it to the time chart as its
		/// height.
		/// </summary>
		public double TimeChartHeight => ChartHeight * 2.5;
		/// <summary>
		/// Pixel width given to the Y-axis labels. GetLabelWidth trims area names to fit within 30
		/// px less than this.
		/// </summary>
		readonly int LabelWidth = 110;

		List<Operation> OperationList { get; set; } = new List<Operation>();
		List<McAlarm> Alarms { get; set; } = new List<McAlarm>();

		/// <summary>
		/// Starts with an empty handler, so OnGraphScaleChanged can raise the event without a null
		/// check.
		/// </summary>
		public event EventHandler ScaleChanged = (e, g) => { };

		/// <summary>
		/// Restarted on each scale change. timer_Tick polls it to delay the expensive row redraw
		/// until scrolling pauses.
		/// </summary>
		private Stopwatch GraphRefreshStopwatch { get; } = new Stopwatch();

		public bool ShowPrgNo { get; set; }

		public GraphCtrl()
		{
			InitializeComponent();
			TimeChart = new UpperTimeChartDrawer(graph);
			TimeChart.ChartDrawn += TimeChartOnChartDrawn;
		}

		/// <summary>
		/// Vertical pitch between rows: the bar height plus a 2-unit gap.
		/// </summary>
		public double HeightOffset { get { return ChartHeight + 2; } }

		/// <summary>
		/// Control height in pixels when the whole 0..BaseYRange Y range is shown. DrawLinkageGraph
		/// scales the height down from this.
		/// </summary>
		public static int BaseCtrlSize => 300;

		public static int BaseYRange => 100;
		private MachineInfo MachineInfo { get; set; }
		private DateTime Date { get; set; }
		UpperTimeChartDrawer TimeChart { get; }

		WorkerLinkageInfos LinkageInfos { get; set; }
		/// <summary>
		/// Last non-zero pixel width of the chart. It is kept because the chart reports width 0
		/// while it is not visible.
		/// </summary>
		int GraphWidth { get; set; }
		/// <summary>
		/// Lowest Y that any drawn row reached. RefreshAxis restores the Y minimum to it after
		/// every scroll or zoom.
		/// </summary>
		double DrawMin { get; set; }
		/// <summary>
		/// Transparent horizontal-bar series whose bar labels serve as the row captions on the Y
		/// axis. It is replaced on each redraw.
		/// </summary>
		private Series LabelSeries { get; set; }
		bool CurrentChartIsSimple { get; set; }
		bool FanucOperationGraphEnabled { get; set; }
		public List<FanucUserOpSpanInfo> FanucInfos { get; set; }

		/// <summary>
		/// DrawLinkageGraph runs before DrawTimeChart because it sets TimeChart.CustomYAxisMin,
		/// which the time chart's refresh then uses.
		/// </summary>
		public void Draw(
			int labelWidth,
			List<Operation> operations,
			List<McAlarm> alarms,
			WorkerLinkageInfos linkageInfos,
			List<FanucUserOpSpanInfo> fanucOpInfos,
			bool simpleChart,
			bool drawFanuc)
		{

			lblMcName.Text = MachineInfo.Name + "\n" + Date.ToYYMMDD(false);
			lblMcName.Width = labelWidth;
			// The label's minimum width is the width of the date text, so the date line is never
			// clipped.
			lblMcName.MinimumSize = new Size(FontMixIn.PreferredWidth(lblMcName.Font, Date.ToYYMMDD(false)), 0);

			OperationList = Operations.Join(operations);
			Alarms = alarms;
			LinkageInfos = linkageInfos;
			CurrentChartIsSimple = simpleChart;
			FanucInfos = fanucOpInfos;
			FanucOperationGraphEnabled = drawFanuc;

			DrawLinkageGraph();
			DrawTimeChart();
		}

		public void Init(MachineInfo info, DateTime date, List<ZoomSnapshot> zoomHistory)
		{
			MachineInfo = info;
			Date = date;

			graph.ShowPosLabel = true;
			// A dummy series with date-time X values, so the X axis formats its labels as times of
			// day.
			graph.AddDummySeries().XValues.DateTime = true;
			graph.XAxis.SetParam(true,
				0.Day().ToDblForTChart(), 1.Day().ToDblForTChart(), 1.Minute().ToDblForTChart());
			graph.XAxis.Title.SetParam(false, null, ResStr(1));
			graph.XAxis.Labels.SetParam(true, 10f * ControlMixIn.ForcedFontSizeRate);
			graph.XAxis.Labels.DateTimeFormat = "HH:mm";
			graph.XAxis.SetLimit(graph.XAxis.Minimum, graph.XAxis.Maximum);
			
			graph.YAxis.Automatic = false;
			graph.YAxis.SetParam(true, 0, BaseYRange);
			graph.YAxis.SetLimit(graph.YAxis.Minimum, graph.YAxis.Maximum);
			graph.YAxis.Visible = true;

			graph.YAxis.Grid.Visible = false;
			graph.YAxis.Labels.CustomSize = LabelWidth;
			graph.YAxis.Labels.AutoSize = false;
			graph.YAxis.Labels.Font.Size = 9;

			graph.Panel.SetMargin(20, 10, 30, 0);

			graph.Zoom.SetParam();
			graph.Zoom.HistorySteps = zoomHistory;
			graph.WheelZoomAllow = false;
			graph.Panning.Allow = ScrollModes.Both;

			// Polling interval for the deferred redraw in timer_Tick.
			timer.Interval = 100;
			timer.Enabled = true;

			TimeChart.Height = TimeChartHeight;
			TimeChart.AlarmVisible = true;


			// Captured after the X axis is configured. graph_UndoneZoom restores this range once
			// the zoom history is empty.
			InitXMinValue = graph.XAxis.Minimum;
			InitXMaxValue = graph.XAxis.Maximum;
			MinimumSize = new Size(0, 90);
		}

		public double InitXMaxValue { get; set; }
		public double InitXMinValue { get; set; }

		/// <summary>
		/// RefreshAxis then resets Y to this control's own BaseYRange..DrawMin range, so the copied
		/// Y limits do not stay. Restarting the stopwatch schedules a row redraw for the new X
		/// range. ScaleChanged is not raised here.
		/// </summary>
		public void CopyScaleXy(GraphCtrl src)
		{
			graph.XAxis.Minimum = src.graph.XAxis.Minimum;
			graph.XAxis.Maximum = src.graph.XAxis.Maximum;
			graph.YAxis.Minimum = src.graph.YAxis.Minimum;
			graph.YAxis.Maximum = src.graph.YAxis.Maximum;
			RefreshAxis();

			GraphRefreshStopwatch.Restart();

			TimeChart.RefreshAxisAndGraph();
		}
		
		/// <summary>
		/// Each bar sits at X zero and at the centre of its row, 80 - 8n - 3 with the defaults (77,
		/// 69, …). The order matches DrawLinkageGraph: area rows first, then the Fanuc row. Without
		/// linkage data and with Fanuc drawing off, a single dummy bar is added and 0 is returned.
		/// </summary>
		private int DrawLabelGraph(List<WorkerLinkageAreaIdType> areaTypes)
		{
			if (LabelSeries != null)
			{
				graph.Series.Remove(LabelSeries);
			}
			if (LinkageInfos.WorkerLinkageInfoList.Count <= 0 && !FanucOperationGraphEnabled)
			{
				AddDummyLabelGraph();
				return 0;
			}
			List<DateTime> values = new List<DateTime>();

			var linkageCount = areaTypes.Count;
			if (FanucOperationGraphEnabled)
			{
				linkageCount++;
			}
			//デフォの値を生成
			values.Initialize(TimeSpan.Zero.ToDateTimeForTChart(), linkageCount);			
			
			List<double> val = Enumerable.Range(0, linkageCount).Select(x => LinkageGraphStart - HeightOffset * x - ChartHeight / 2).ToList();
			List<string> lbls = new List<string>();
			lbls.AddRange(areaTypes.Select(x => 
			{
				var name = LinkageInfos.WorkerLinkAreaInfo.FirstOrDefault(y => y.AreaId.Equals(x))?.Name ?? "";
				// Caption is the trimmed area name plus that area's worker hours. For example, 7.5
				// becomes "07.5h".
				return GetLabelWidth(name) + $" {LinkageInfos.WorkerExistHourList.ValueOrDefault(x):00.0}h";
			}));
			if(FanucOperationGraphEnabled)
			{
				lbls.Add(ResStr(4));
			}
			Series labelSeries = graph.AddHorizBarSeries(
				values, val, lbls, Color.Black);
			// Only the labels should show, so the bars are made transparent.
			labelSeries.Color = Color.Transparent;

			LabelSeries = labelSeries;

			return lbls.Count;
		}
		private void AddDummyLabelGraph()
		{
			Series labelSeries = graph.AddHorizBarSeries(new List<int> { 1 }, new List<int> { 0 }, new List<string> { " " }, Color.Black);
			labelSeries.Color = Color.Transparent;

			LabelSeries = labelSeries;
		}

		/// <summary>
		/// Shapes tagged LinkageInfo or FanucUserOpSpanInfo are removed first, so repeated timer
		/// redraws do not stack duplicates.
		/// </summary>
		public void DrawLinkageGraph(TimeSpan closingTime = default(TimeSpan))
		{
			// Clear all linkageinfo graph
			foreach (var shape in graph.Series.Cast<Series>().Where(x => x.Tag is LinkageInfo || x.Tag is FanucUserOpSpanInfo)
				.ToList())
			{
				graph.Series.Remove(shape);
			}

			// Non-CutTask items are held in temp. When a CutTask starts no more than tg after the
			// end of the last emitted item in the same area, the held items are dropped and that
			// item's end is extended. Otherwise the held items and the CutTask are emitted. With
			// tg zero, CutTasks 9:00–9:10 and 9:10–9:20 join into 9:00–9:20. Extending changes
			// EndDate on the objects returned by CloneInfo, not on the listed items.
			List<LinkageInfo> CloseLinkageInfos(IList<LinkageInfo> items, TimeSpan tg)
			{
				List<LinkageInfo> newItems = new List<LinkageInfo>();
				List<LinkageInfo> temp = new List<LinkageInfo>();
				foreach (LinkageInfo item in items)
				{
					LinkageInfo newItem = item.CloneInfo();
					if (newItem.StateType != WorkerStateType.CutTask)
					{
						temp.Add(newItem);
					}
					else
					{
						LinkageInfo lastItem = newItems.LastOrDefault();
						if (lastItem != null && newItem.AreaType == lastItem.AreaType && newItem.StartDate - lastItem.EndDate <= tg)
						{
							temp.Clear();
							lastItem.EndDate = newItem.EndDate;
						}
						else
						{
							newItems.AddRange(temp);
							newItems.Add(newItem);
							temp.Clear();
						}
					}
				}
				newItems.AddRange(temp);
				return newItems;
			}
			//他のNUEのグラフ開始位置からタイムチャートの下端までの長さの1.5倍の高さ

			var max = ((100.0) - ((TimeChart.Height + (TimeChart.Height / 2))));

			List<WorkerLinkageAreaIdType> areaTypes = LinkageInfos.GetDisplayAreaKey();
			int i = 0;

			//ワーカーデータリンケージのグラフ生成
			for (var areaType = 0; areaType < areaTypes.Count; areaType++)
			{
				var areaId = areaTypes[areaType];

				var item = LinkageInfos.WorkerLinkAreaInfo.FirstOrDefault(x => x.AreaId.Equals(areaId));

				if (item == null)
				{
					continue;
				}

				var closingInfo = CloseLinkageInfos(LinkageInfos.WorkerLinkageInfoList[areaId], closingTime);

				TimeSpan closeEndTime = new TimeSpan();
				closeEndTime = default(TimeSpan);

				// Each span is drawn from the previous span's end (day start for the first) to its
				// own EndDate, not from its StartDate.
				foreach (var state in closingInfo)
				{
					Color col = state.StateType.GraphColor(item.WorkType);
					var endTime = state.EndDate - Date;

					var timeWidth = endTime - closeEndTime;
					if (graph.Width > 0)//グラフの幅が0だとvisible_falseだとみなされる
					{
						GraphWidth = graph.Width;
					}
					// Spans no wider than two pixels' worth of axis are skipped. With a one-day
					// axis over 1000 px that is about 172.8 s. closeEndTime is not advanced when a
					// span is skipped, so the next drawn span also covers it.
					if (GraphWidth <= 0 || timeWidth <= (graph.XAxis.Width() / GraphWidth * 2).ToTimeSpanForTChart())//タイムスパンが非可視領域の２倍以下なら数秒だったら飛ばしてしまおう
					{
						continue;
					}
					if (endTime.TotalSeconds < 0)
					{
						continue;
					}

					if (closeEndTime.TotalSeconds < 0)
					{
						closeEndTime = default(TimeSpan);
					}

					var ty = closeEndTime.ToDateTimeForTChart().ToDblForTChart();//始めの値（本来はグラフの可視部分のX軸最小値以下の数値が入る予定）
					var ty2 = endTime.ToDateTimeForTChart().ToDblForTChart();//アイコン用XY座標は2か所設定しなければならない(1:左上,2:右下)
					var baseYMax = LinkageGraphStart - HeightOffset * areaType;//graphY始点-高さ*0から数値(0,2,4,6,,,)
					var baseYMin = baseYMax - ChartHeight;
					// Only spans that overlap the visible range, widened by one axis width on each
					// side, are added. With 8:00–10:00 visible, that means spans that start before
					// 12:00 and end after 6:00. This is why scrolling triggers a redraw.
					if (ty < graph.XAxis.Maximum + graph.XAxis.Width() &&
						ty2 > graph.XAxis.Minimum - graph.XAxis.Width())
						{
							graph.AddShape(ty, baseYMax, ty2, baseYMin, col).Tag = state;
							if (max > baseYMin)
							{
								max = baseYMin;
							}
						}
					closeEndTime = endTime;
				}
				i = areaType;
			}

			if (FanucOperationGraphEnabled)
			{
				// The Fanuc row goes after the last area's row; DrawFanucGraph adds one to this
				// index.
				max = DrawFanucGraph(areaTypes.Count - 1, max);
			}
			
			//下端位置缩减
			DrawMin = max;
			// Passed on so the time chart uses the same lower Y bound.
			TimeChart.CustomYAxisMin = DrawMin;

			DrawLabelGraph(areaTypes);
			graph.YAxis.Minimum = max;

			// The control height scales with the Y range. For example, a minimum of 50 gives 0.5 ×
			// 300 = 150 px, capped at 300. The MinimumSize from Init keeps it at least 90.
			var hRateTem = (graph.YAxis.Maximum - graph.YAxis.Minimum) / BaseYRange;
			this.Height = Math.Min((int)(BaseCtrlSize * hRateTem), BaseCtrlSize);
		}

		/// <summary>
		/// Uses the same span, skip and visible-range rules as the linkage rows, but reads
		/// FanucInfos and returns the lowered Y bound.
		/// </summary>
		private double DrawFanucGraph(int lastIndex, double baseYMin)
		{
			var seriesList = graph.Series.Cast<Series>().Where(x => x.Tag is FanucUserOpSpanInfo)
				.ToList();
			foreach (var shape in seriesList)//すべてのF線を削除
			{
				graph.Series.Remove(shape);
			}
			TimeSpan blankEndTime = new TimeSpan();
			blankEndTime = default(TimeSpan);
			double max = baseYMin;
			// The Fanuc row comes after the last area's row, where its label sits.
			lastIndex++;

			foreach (var state in FanucInfos)
			{
				Color col = state.UserOperationState.FanucGraphColor();
				var endTime = state.EndDate - Date;

				var timeWidth = endTime - blankEndTime;
				if (graph.Width > 0)//グラフの幅が0だとvisible_falseだとみなされる
				{
					GraphWidth = graph.Width;
				}
				if (GraphWidth <= 0 || timeWidth <= (graph.XAxis.Width() / GraphWidth * 2).ToTimeSpanForTChart())//タイムスパンが非可視領域の２倍以下なら数秒だったら飛ばしてしまおう
				{
					continue;
				}
				if (endTime.TotalSeconds < 0)
				{
					continue;
				}

				if (blankEndTime.TotalSeconds < 0)
				{
					blankEndTime = default(TimeSpan);
				}

				var ty = blankEndTime.ToDateTimeForTChart().ToDblForTChart();//始めの値（本来はグラフの可視部分のX軸最小値以下の数値が入る予定）
				var ty2 = endTime.ToDateTimeForTChart().ToDblForTChart();//アイコン用XY座標は2か所設定しなければならない(1:左上,2:右下)
				var baseYMax = LinkageGraphStart - HeightOffset * lastIndex;
				var shapeYMin = baseYMax - ChartHeight;
				if (ty < graph.XAxis.Maximum + graph.XAxis.Width() &&
					ty2 > graph.XAxis.Minimum - graph.XAxis.Width())
				{
					graph.AddShape(ty, baseYMax, ty2, shapeYMin, col).Tag = state;
					if (max > shapeYMin)
					{
						max = shapeYMin;
					}
				}
				blankEndTime = endTime;
			}
			return max;

		}

		/// <summary>
		/// Works only in simple-chart mode and while the chart is visible. A span's pixel width is
		/// the control Width × span seconds / visible axis seconds: 1000 px × 3600 s / 86400 s ≈
		/// 41.7 px. The label is shown only if its text width plus 5 fits within that.
		/// </summary>
		void SetBarText(TChartEx graphX)
		{
			if (graphX.Width <= 0)
			{
				return;
			}
			if (!CurrentChartIsSimple)
			{
				return;
			}

			var blankEndTime = new TimeSpan();
			blankEndTime = default(TimeSpan);

			foreach (Series series in graphX.Series)
			{
				if (series is Steema.TeeChart.Styles.Shape shape &&
					shape.Tag is Operation op)
				{
					//将棒グラフ区分終了時間に対応する横軸位置に変換
					var start = op.EndDate - Date;
					var width = start - blankEndTime;

					var label = GetLabel(op);

					if (graphX.Width * width.TotalSeconds /
						graphX.XAxis.Width().ToTimeSpanForTChart().TotalSeconds >=
						FontMixIn.PreferredWidth(shape.Font.DrawingFont, label) + 5)
					{
						shape.Text = label.Split('\n');
					}
					else
					{
						shape.Text = null;
					}

					blankEndTime = start;
				}
			}
		}

		/// <summary>
		/// Runs after every time-chart draw, so operation labels follow each redraw.
		/// </summary>
		void TimeChartOnChartDrawn(object sender, EventArgs e)
		{
			SetBarText(graph);
		}

		/// <summary>
		/// Returns blank for operations that are not program runs and for applied system-variable
		/// operations. Otherwise it joins the parts code and the program line, skipping empty
		/// entries. With ShowPrgNo set, "O100" and "P1" give "O100:P1".
		/// </summary>
		private string GetLabel(Operation op)
		{
			if (!op.Type.IsPrgExec(true))
			{
				return "";
			}

			if (op.Type == OperationType.AppliedSystemVarOperation)
			{
				return "";
			}

			List<string> items = new List<string>();
			items.Add(op.PartsCode);

			if (op.ProcessName.IsNullOrEmpty())
			{
				items.Add(op.MainPrgName);
			}
			else
			{
				items.Add(ShowPrgNo ?
					op.MainPrgName + ":" + op.ProcessName :
					op.ProcessName);
			}

			return items.Where(x => !x.IsNullOrEmpty()).JoinStr("\n");
		}

		private void DrawTimeChart()
		{
			TimeChart.BeginDate = Date;
			TimeChart.Refresh(OperationList, Alarms);

		}

		/// <summary>
		/// Despite its name, this returns the text, not a width. Characters are dropped from the
		/// right until the text measures under 80 px in the Y-axis label font, and ResStr(2) is
		/// appended if anything was cut.
		/// </summary>
		private string GetLabelWidth(string baseLbl)
		{
			using (var fontFamily = new FontFamily(graph.YAxis.Labels.Font.Name))
			using (var font = new Font(fontFamily,
				graph.YAxis.Labels.Font.Size))
			{
				//余白10(Text)+10(Line)+余裕10
				var mustWidth = LabelWidth - 30;
				var s = baseLbl;
				while (true)
				{
					if (FontMixIn.PreferredWidth(font, s) < mustWidth)
					{
						return s + (s.Length == baseLbl.Length ? "" : ResStr(2));
					}

					s = s.Left(s.Length - 1);
				}
			}
		}


		private void Graph_ScrollAndZoom(object sender, EventArgs e)
		{
			RefreshAxis();

			GraphRefreshStopwatch.Restart();

			OnGraphScaleChanged();
		}

		/// <summary>
		/// Pins Y to DrawMin..BaseYRange, so scrolling and zooming only move X.
		/// </summary>
		private void RefreshAxis()
		{
			if (graph.YAxis != null)
			{
				graph.YAxis.Maximum = BaseYRange;
				graph.YAxis.Minimum = DrawMin;
			}

		}

		private void timer_Tick(object sender, EventArgs e)
		{
			Skin.ExceptionIgnore(() =>
			{
				// Reset stops the stopwatch at zero, so each burst of scale changes leads to
				// exactly one redraw until the next restart.
				if (GraphRefreshStopwatch.Elapsed >= 0.2.Sec())
				{
					GraphRefreshStopwatch.Reset();
					DrawLinkageGraph();
				}
			});
		}

		protected void OnGraphScaleChanged()
		{
			ScaleChanged(this, EventArgs.Empty);
		}


		/// <summary>
		/// Resource strings are looked up by this class's name and a number.
		/// </summary>
		static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(GraphCtrl), no);

		private void graph_Zoomed(object sender, EventArgs e)
		{
			Graph_ScrollAndZoom(sender, e);
		}

		private void graph_UndoneZoom(object sender, EventArgs e)
		{
			// Once no zoom steps remain, the X range captured in Init is restored.
			if (graph.Zoom.HistorySteps.Count <= 0)
			{
				graph.XAxis.Minimum = InitXMinValue;
				graph.XAxis.Maximum = InitXMaxValue;
			}
			
			Graph_ScrollAndZoom(sender, e);
		}

		// ====================================================================
		private void graph_MouseUp(object sender, MouseEventArgs e)
		{
			// Ignores other buttons and right releases whose MouseRightDownDistance is above 4.
			if (e.Button != MouseButtons.Right ||
				graph.MouseRightDownDistance > 4)
			{
				return;
			}

			Series s1 = GetSeries(e.X, e.Y);
			if (s1 == null)
			{
				return;
			}

			// Only linkage spans open the menu. Fanuc spans and operation shapes return here.
			var link = s1.TagOrDefault<LinkageInfo>();
			if (link == null)
			{
				return;
			}

			//AreaAndールIDによって紐づくMcが変わる
			string mcId = link.HumanDetectMcId;
			// The span's own machine id is used first, with the area's id as a fallback. With
			// neither there is no menu.
			if (mcId.IsNullOrWhiteSpace())
			{
				mcId = LinkageInfos.GetHumanDetectMcId(link.AreaType);
			}

			if (mcId.IsNullOrWhiteSpace())
			{
				return;
			}

			// The clicked X position is turned into a time offset and added to the day's date.
			var date = Date + graph.XAxis.CalcPosPoint(e.X).ToTimeSpanForTChart();

			var items = new List<KmSelectFormItem<Action>>();
			KmSelectFormItemMixIn.Add(items, ResStr(3), () =>
					{
						MovieDownloader.Show(MachineInfo, mcId, date);
					},
					Properties.Resources.Download);

			new KmContextMenu(items).ShowDropDown(graph, e.X, e.Y);
		}

		private Series GetSeries(int x, int y)
		{
			// Returns the first series, in series order, that reports a hit at the point.
			return graph.Series.ToList().FirstOrDefault(s2 => s2.IsHit(x, y));
		}
	}
}

/*
 * A WinForms control that charts one area's object-detection status over a one-day window, as
 * either coloured blocks or stepped lines depending on Config.GraphType. Draw runs the pipeline:
 * it fetches StatusList from Seq, clears the chart, draws the chosen style, then sets the X window
 * and the block labels. X values are time offsets from Config.DateOnly, produced by GetTime and
 * turned back into dates by GetDate. CreatePosStr and the mouse handlers read the StatusList kept
 * by the last Draw, so Seq must be set and Draw called first.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.ObjectDetections;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using static Ralvero.Common.Data.IntMixIn;

namespace EvlaTix.ObjectDetectionResultPlugin {
internal class GraphView: UserControl {
	private System.ComponentModel.IContainer components;
	private System.Windows.Forms.Label lblObject;
	private Ralvero.Common.UI.TChartEx graph;

	public GraphView() {
		InitializeComponent();
		graph.ShowPosLabel = true;
		graph.XAxis.SetParam(true, 0.Day().ToDblForTChart(), 1.Day().ToDblForTChart());
		graph.XAxis.Labels.SetParam(true, 9);
		graph.XAxis.Labels.DateTimeFormat = "HH:mm";
		graph.XAxis.SetLimit(graph.XAxis.Minimum, graph.XAxis.Maximum);
		graph.YAxis.SetParam(true, 0, 100, 1);
		graph.YAxis.Labels.Angle = 90;
		graph.YAxis.Labels.SetParam(true, 9);
		graph.YAxis.SetLimit(graph.YAxis.Minimum, graph.YAxis.Maximum);
		graph.Panel.SetMargin(20, 5, 20, 0);
		graph.Panning.Allow = ScrollModes.None;
		// The chart calls this for the hover label's text at the pointer position.
		graph.CreatePosStr = CreatePosStr;

		graph.Invalidate();
	}

	/// <summary>
	/// Read from Seq on every access rather than cached, so a changed config applies at the next
	/// Draw.
	/// </summary>
	private Config Config => this.Seq.UpdatedConfig;
	public MainSeq Seq { get; set; }
	public int AreaNo { get; set; }
	public int ObjectNo { get; set; }

	/// <summary>
	/// Replaced on each Draw and searched by time in CreatePosStr.
	/// </summary>
	ObjectDetectionStatusList StatusList { get; set; } = new ObjectDetectionStatusList();
	public bool IsBigGraph { get; set; }

	public void Draw() {
		var areaName = Seq.ObjectConfig.Detection.GetAllObjectNames().ValueOrDefault(ObjectNo) ?? "";
		if (this.IsBigGraph) {
			areaName = Seq.ObjectConfig.AreaNames.ValueOrDefault(AreaNo) + "\n" + areaName;
		}
		lblObject.Text = areaName;
		
		RefreshStatusList();

		graph.CanMovePosLabelToVertical = IsBigGraph;
		graph.Series.Clear();

		// Any other GraphType draws nothing and falls through to the dummy series.
		if (Config.GraphType == GraphType.Timechart) DrawTimeChart();
		if (Config.GraphType == GraphType.Line) DrawLineGraph();

		// x軸目盛りのために、ダミーシリーズを追加する
		if (graph.Series.IsNullOrEmpty()) {
			var s = graph.AddDummySeries();
			s.XValues.DateTime = true;
		}
		// Runs after drawing, and before RefreshTimechartText, which needs the final axis width.
		RefreshXAxis();
		RefreshTimechartText();
		graph.Invalidate();
	}

	void RefreshStatusList() {
		StatusList = Seq.ObjectStatusList.GetSimple(AreaNo, ObjectNo, Seq.ObjectConfig.Detection);
	}

	void DrawTimeChart() {
		foreach (var st in StatusList) {
			var item = st.Items.FirstOrDefault();
			// A status with no items gets no block.
			if (item == null) continue;

			var orangeBegin = GetTime(st.BeginDate).ToDblForTChart();
			var orangeEnd = GetTime(st.EndDate).ToDblForTChart();

			var c = Seq.GetCountColor(item.Count);
			// Each block fills Y from 0 to 1, which matches the fixed 0–1 Y range set after the
			// loop.
			var s = graph.AddShape(orangeBegin, 0, orangeEnd, 1, c, ShapeStyles.Rectangle);
			s.Pen.Visible = false;
			s.XValues.DateTime = true;
			s.Font.Color = c.BackToFore();
			// The tag lets RefreshTimechartText find the status behind each shape.
			s.Tag = st;
		}
		// draw axis
		graph.YAxis.Visible = false;
		graph.YAxis.Minimum = 0;
		graph.YAxis.Maximum = 1;
	}

	void DrawLineGraph() {

		// 時間的に連続しているグループに分ける
		var stGroups = new List<ObjectDetectionStatusList>();
		foreach (var st in StatusList) {
			// Statuses join the current group while each one begins where the previous one ended.
			// For example, 10:00–10:05 and 10:05–10:10 share a line, but one starting at 10:12
			// starts a new series, leaving a gap.
			if (stGroups.Any() && stGroups.Last().Last().EndDate.NearlyEquals(st.BeginDate)) {
				stGroups.Last().Add(st);
			} else {
				var group = new ObjectDetectionStatusList();
				group.Add(st);
				stGroups.Add(group);
			}
		}

		foreach (var group in stGroups) {
			// Each status adds its begin and end with the same count, so the line is flat across
			// every status and steps between them.
			var timeList = group.SelectMany(x => new[] { x.BeginDate, x.EndDate })
				.ToList(x => GetTime(x).ToDblForTChart());
			var countList = group.SelectMany(x => new[] { x, x })
				.ToList(x => x.Items.First().Count);

			var serie = graph.AddLineSeries(timeList, countList, graph.GetStandardColor());
			serie.LinePen.Width = 2;
			serie.XValues.DateTime = true;
		}

		// draw axis
		graph.YAxis.Visible = true;
		graph.YAxis.AdjustMax(0.1);
		graph.YAxis.Minimum = 0;
	}

	void RefreshXAxis() {
		graph.XAxis.Minimum = Seq.BeginTime.ToDblForTChart();
		// Zoom divides one day. At rate 4 the window is 6 hours with 30-minute ticks, and at rate
		// 16 it is 1.5 hours with 10-minute ticks.
		graph.XAxis.Maximum = graph.XAxis.Minimum + 1.Day().ToDblForTChart() / Seq.GraphZoomRate;
		var incrTime = 1.Hour();
		if (Seq.GraphZoomRate >= 4) incrTime = 30.Minute();
		if (Seq.GraphZoomRate >= 16) incrTime = 10.Minute();
		graph.XAxis.Increment = incrTime.ToDblForTChart();
	}

	public void ScrollTime() {
		RefreshXAxis();
		graph.Refresh();
	}

	string CreatePosStr(Point pt) {
		var time = GetDate(pt.X);
		var st = StatusList.FindByBinarySearch(time);
		var titles = new List<string>();
		var values = new List<string>();

		(titles, values).Add(ResStr(1), this.Config.DateOnly.ToYYYYMMDD());
		(titles, values).Add(ResStr(2), GetTime(time).ToHHMMSS());
		(titles, values).Add(ResStr(3), Seq.ObjectConfig.AreaNames.ValueOrDefault(AreaNo) ?? "");
		(titles, values).Add(ResStr(4), lblObject.Text);
		// Count and span rows appear only when a status covers the pointer time.
		if (st != null) {
			(titles, values).Add(ResStr(5), st.Items.FirstOrDefault()?.Count.ToString());
			(titles, values).Add(ResStr(6), st.BeginDate.ToHHMMSS());
			(titles, values).Add(ResStr(7), st.EndDate.ToHHMMSS());
			(titles, values).Add(ResStr(8), st.Span().TotalMinutes.ToString("f1"));
		}

		return graph.JoinPosInfo(titles, values);
	}
	TimeSpan GetTime(DateTime date) {
		return (date - this.Config.DateOnly).ToBetween(0.Day(), 1.Day());
	}

	void RefreshTimechartText() {
		// A zero-width chart would make every pixel estimate zero, so labels are left as they are.
		if (graph.Width <= 0) return;
		foreach (var tmp in graph.Series) {
			var s = tmp as Shape;
			if (s == null) continue;
			var st = s.TagOrDefault<ObjectDetectionStatus>();
			if (st == null) continue;

			var span = st.Span();
			var item = st.Items.FirstOrDefault();
			var text = item?.Count.ToString();
			// The block's pixel width is estimated from its share of the visible span. For
			// example, 1800 s in a 21600 s window on a 600 px chart gives 50 px, and the count is
			// shown only if its text fits within that width plus 2 px.
			if (graph.Width * span.TotalSeconds / graph.XAxis.Width().ToTimeSpanForTChart().TotalSeconds
				>= s.Font.DrawingFont.PreferredWidth(text) - 2) {
				s.Text = text.SplitCRLF();
			} else {
				s.Text = null;
			}
		}
	}

	private void graph_Resize(object sender, EventArgs e) {
		RefreshTimechartText();
	}

	/// <summary>
	/// Inverse of GetTime: a pixel x is turned into an axis value and added to the config date.
	/// </summary>
	DateTime GetDate(int x) {
		return this.Config.DateOnly + graph.XAxis.CalcPosPoint(x).ToTimeSpanForTChart();
	}

	private void graph_MouseUp(object sender, MouseEventArgs e) {
		if (e.Button != MouseButtons.Right) return;

		var date = GetDate(e.X);
		Seq.ShowMenu(date);
	}

	private void graph_MouseDoubleClick(object sender, MouseEventArgs e) {
		if (e.Button != MouseButtons.Left) return;
		// Only the small line graph opens the enlarged view.
		if (!IsBigGraph && Config.GraphType == GraphType.Line) {
			// ライン型の時だけ
			Seq.ShowBigGraph(AreaNo, ObjectNo);
		}
	}

	static string ResStr(int no) {
		return ViewerPlugin.ResStr.Get("GraphView", no);
	}

	protected override void Dispose(bool disposing) {
		if (disposing && (components != null)) {
			components.Dispose();
		}
		base.Dispose(disposing);
	}

	private void InitializeComponent() {
		this.lblObject = new System.Windows.Forms.Label();
		this.graph = new Ralvero.Common.UI.TChartEx();
		this.SuspendLayout();
		// 
		// lblObject
		// 
		this.lblObject.Dock = System.Windows.Forms.DockStyle.Left;
		this.lblObject.Location = new System.Drawing.Point(0, 0);
		this.lblObject.Name = "lblObject";
		this.lblObject.Size = new System.Drawing.Size(100, 100);
		this.lblObject.TabIndex = 0;
		this.lblObject.Text = "***";
		this.lblObject.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
		// 
		// graph
		// 
		this.graph.Aspect.View3D = false;
		this.graph.Axes.Bottom.Automatic = false;
		this.graph.Axes.Bottom.AutomaticMaximum = false;
		this.graph.Axes.Bottom.AutomaticMinimum = false;
		this.graph.Axes.Bottom.AxisPen.Width = 1;
		this.graph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
		this.graph.Axes.Bottom.Labels.Font.Size = 9;
		this.graph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
		this.graph.Axes.Bottom.Labels.Separation = 1;
		this.graph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
		this.graph.Axes.Bottom.Maximum = 100D;
		this.graph.Axes.Bottom.MaximumOffset = 1;
		this.graph.Axes.Bottom.Minimum = 0D;
		this.graph.Axes.Bottom.MinimumOffset = 1;
		this.graph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
		this.graph.Axes.Bottom.MinorTicks.Length = 1;
		this.graph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
		this.graph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
		this.graph.Axes.Bottom.Ticks.Length = 3;
		this.graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
		this.graph.Axes.Bottom.Title.Font.Size = 9;
		this.graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
		this.graph.Axes.Depth.Automatic = false;
		this.graph.Axes.Depth.AutomaticMaximum = false;
		this.graph.Axes.Depth.AutomaticMinimum = false;
		this.graph.Axes.Depth.AxisPen.Width = 1;
		this.graph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
		this.graph.Axes.Depth.Labels.Font.Size = 9;
		this.graph.Axes.Depth.Labels.Font.SizeFloat = 9F;
		this.graph.Axes.Depth.Labels.Separation = 1;
		this.graph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
		this.graph.Axes.Depth.LabelsAsSeriesTitles = true;
		this.graph.Axes.Depth.Maximum = 100D;
		this.graph.Axes.Depth.MaximumOffset = 1;
		this.graph.Axes.Depth.Minimum = 0D;
		this.graph.Axes.Depth.MinimumOffset = 1;
		this.graph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
		this.graph.Axes.Depth.MinorTicks.Length = 1;
		this.graph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
		this.graph.Axes.Depth.RelativePosition = 1D;
		this.graph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
		this.graph.Axes.Depth.Ticks.Length = 3;
		this.graph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
		this.graph.Axes.Depth.Title.Font.Size = 9;
		this.graph.Axes.Depth.Title.Font.SizeFloat = 9F;
		this.graph.Axes.DepthTop.Automatic = false;
		this.graph.Axes.DepthTop.AutomaticMaximum = false;
		this.graph.Axes.DepthTop.AutomaticMinimum = false;
		this.graph.Axes.DepthTop.AxisPen.Width = 1;
		this.graph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
		this.graph.Axes.DepthTop.Labels.Font.Size = 9;
		this.graph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
		this.graph.Axes.DepthTop.Labels.Separation = 1;
		this.graph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
		this.graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
		this.graph.Axes.DepthTop.Maximum = 100D;
		this.graph.Axes.DepthTop.MaximumOffset = 1;
		this.graph.Axes.DepthTop.Minimum = 0D;
		this.graph.Axes.DepthTop.MinimumOffset = 1;
		this.graph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
		this.graph.Axes.DepthTop.MinorTicks.Length = 1;
		this.graph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
		this.graph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
		this.graph.Axes.DepthTop.Ticks.Length = 3;
		this.graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
		this.graph.Axes.DepthTop.Title.Font.Size = 9;
		this.graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
		this.graph.Axes.Left.Automatic = false;
		this.graph.Axes.Left.AutomaticMaximum = false;
		this.graph.Axes.Left.AutomaticMinimum = false;
		this.graph.Axes.Left.AxisPen.Width = 1;
		this.graph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
		this.graph.Axes.Left.Labels.Font.Size = 9;
		this.graph.Axes.Left.Labels.Font.SizeFloat = 9F;
		this.graph.Axes.Left.Labels.Separation = 1;
		this.graph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
		this.graph.Axes.Left.Maximum = 100D;
		this.graph.Axes.Left.MaximumOffset = 1;
		this.graph.Axes.Left.Minimum = 0D;
		this.graph.Axes.Left.MinimumOffset = 1;
		this.graph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
		this.graph.Axes.Left.MinorTicks.Length = 1;
		this.graph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
		this.graph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
		this.graph.Axes.Left.Ticks.Length = 3;
		this.graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
		this.graph.Axes.Left.Title.Font.Size = 9;
		this.graph.Axes.Left.Title.Font.SizeFloat = 9F;
		this.graph.Axes.Right.Automatic = false;
		this.graph.Axes.Right.AutomaticMaximum = false;
		this.graph.Axes.Right.AutomaticMinimum = false;
		this.graph.Axes.Right.AxisPen.Width = 1;
		this.graph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
		this.graph.Axes.Right.Labels.Font.Size = 9;
		this.graph.Axes.Right.Labels.Font.SizeFloat = 9F;
		this.graph.Axes.Right.Labels.Separation = 1;
		this.graph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
		this.graph.Axes.Right.Maximum = 100D;
		this.graph.Axes.Right.MaximumOffset = 1;
		this.graph.Axes.Right.Minimum = 0D;
		this.graph.Axes.Right.MinimumOffset = 1;
		this.graph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
		this.graph.Axes.Right.MinorTicks.Length = 1;
		this.graph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
		this.graph.Axes.Right.RelativePosition = 1D;
		this.graph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
		this.graph.Axes.Right.Ticks.Length = 3;
		this.graph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
		this.graph.Axes.Right.Title.Font.Size = 9;
		this.graph.Axes.Right.Title.Font.SizeFloat = 9F;
		this.graph.Axes.Right.Visible = false;
		this.graph.Axes.Top.Automatic = false;
		this.graph.Axes.Top.AutomaticMaximum = false;
		this.graph.Axes.Top.AutomaticMinimum = false;
		this.graph.Axes.Top.AxisPen.Width = 1;
		this.graph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
		this.graph.Axes.Top.Labels.Font.Size = 9;
		this.graph.Axes.Top.Labels.Font.SizeFloat = 9F;
		this.graph.Axes.Top.Labels.Separation = 1;
		this.graph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
		this.graph.Axes.Top.Maximum = 100D;
		this.graph.Axes.Top.MaximumOffset = 1;
		this.graph.Axes.Top.Minimum = 0D;
		this.graph.Axes.Top.MinimumOffset = 1;
		this.graph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
		this.graph.Axes.Top.MinorTicks.Length = 1;
		this.graph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
		this.graph.Axes.Top.RelativePosition = 1D;
		this.graph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
		this.graph.Axes.Top.Ticks.Length = 3;
		this.graph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
		this.graph.Axes.Top.Title.Font.Size = 9;
		this.graph.Axes.Top.Title.Font.SizeFloat = 9F;
		this.graph.Axes.Top.Visible = false;
		this.graph.BackColor = System.Drawing.Color.Transparent;
		this.graph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.OptimizedBuffer;
		this.graph.CanMovePosLabelToHorizon = false;
		this.graph.CanMovePosLabelToVertical = false;
		this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
		this.graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Footer.Bevel.StringColorTwo = "FF808080";
		this.graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Header.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Header.Bevel.StringColorTwo = "FF808080";
		this.graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
		this.graph.Header.Lines = new string[0];
		this.graph.Header.Visible = false;
		this.graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Legend.Bevel.StringColorTwo = "FF808080";
		this.graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
		this.graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
		this.graph.Legend.Visible = false;
		this.graph.Location = new System.Drawing.Point(100, 0);
		this.graph.Name = "graph";
		this.graph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
		this.graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Panel.Bevel.StringColorTwo = "FF808080";
		this.graph.Panel.Brush.Color = System.Drawing.Color.FromArgb(216, 216, 216);
		this.graph.Panel.Brush.Gradient.Visible = false;
		this.graph.Panel.MarginBottom = 6D;
		this.graph.Panel.MarginLeft = 6D;
		this.graph.Panel.MarginRight = 6D;
		this.graph.Panel.MarginTop = 12D;
		this.graph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
		this.graph.Panel.Transparent = true;
		this.graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
		this.graph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
		this.graph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
		this.graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Center;
		this.graph.ShowPosLabel = false;
		this.graph.Size = new System.Drawing.Size(500, 100);
		this.graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.SubFooter.Bevel.StringColorTwo = "FF808080";
		this.graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.SubHeader.Bevel.StringColorTwo = "FF808080";
		this.graph.TabIndex = 1;
		this.graph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
		this.graph.Walls.Back.Brush.Color = System.Drawing.Color.White;
		this.graph.Walls.Back.Brush.Gradient.Visible = false;
		this.graph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
		this.graph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
		this.graph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
		this.graph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
		this.graph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
		this.graph.Walls.Right.Bevel.StringColorTwo = "FF808080";
		this.graph.WheelZoomAllow = null;
		this.graph.Zoom.Allow = false;
		this.graph.Zoom.AnimatedSteps = 16;
		this.graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
		this.graph.Zoom.Brush.Visible = false;
		this.graph.Zoom.History = true;
		this.graph.Zoom.MinPixels = 4;
		this.graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
		this.graph.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.graph_MouseDoubleClick);
		this.graph.MouseUp += new System.Windows.Forms.MouseEventHandler(this.graph_MouseUp);
		this.graph.Resize += new System.EventHandler(this.graph_Resize);
		// 
		// GraphView
		// 
		this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
		this.Controls.Add(this.graph);
		this.Controls.Add(this.lblObject);
		this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
		this.Name = "GraphView";
		this.Size = new System.Drawing.Size(600, 100);
		this.ResumeLayout(false);
	}
}
}

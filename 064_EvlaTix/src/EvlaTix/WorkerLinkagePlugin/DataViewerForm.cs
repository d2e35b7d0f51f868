/*
 * Shows worker linkage data for a date range: a per-date graph list on the left and, on the right,
 * one donut chart per display date comparing exist and non-exist hours, plus legends, Excel export
 * and a man-machine chart button. Load builds the graph list, the legends and the donut charts,
 * and fills only the labels. Shown then queues the full Draw, which fills pnlGraph, has Seq
 * compute daily rate data, fills the donuts and sizes each donut to its date's rows. A 1 ms timer
 * keeps the donut column's Top in step with the graph list's vertical scroll once GraphDrawn is
 * set.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using EvlaTix.ViewerPluginBase.FuncArgses;
using EvlaTix.KMLib.Controls;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Steema.TeeChart;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Tools;
using System.Drawing;
using EvlaTix.KMLib.WorkerDataLinkages;
using Page = Ralvero.Common.UI.TChartEx;

namespace EvlaTix.WorkerLinkagePlugin
{
	public partial class DataViewerForm : MdiChildFormBase
	{
		/// <summary>
		/// In design mode it returns right after InitializeComponent, so Gui setup and
		/// resource-string lookups are skipped. At run time the resource strings replace the
		/// designer's placeholder texts.
		/// </summary>
		public DataViewerForm()
		{
			InitializeComponent();

			if (Program.IsDesignMode)
			{
				return;
			}
			Gui.Init(this);
			this.ChangeFont();
			this.RefreshTabIndex();

			// 設定用リソース文字列取得
			this.pnlPeriod.Text = ResStr(5);
			this.pnlSelectedMcs.Text = ResStr(6);

			this.btnExcelOut.Text = ResStr(7);
			this.ConfigTitle = ResStr(8);
			this.Text = ResStr(9);
			this.label1.Text = ResStr(12);
			this.bolUseSimple.FalseText = ResStr(13);
			this.bolUseSimple.TrueText = ResStr(14);
			this.btnManMachineChart.Text = ResStr(16);
		}

		public override string MenuId
		{
			get
			{
				return "18783D11-9CA1-4574-B462-51414EC0AEB7";
			}
		}
		/// <summary>
		/// Must be set before Load, since Condition, DisplayDateList and every draw step read
		/// through it.
		/// </summary>
		public WorkerLinkDataSeq Seq { get; set; }
		ShowWorkerLinkDataCondition Condition => Seq.DataCondition;
		List<DateTime> DisplayDateList => this.Seq.DisplayDateList;
		/// <summary>
		/// Stays false until the first full Draw; timer_Tick does no scroll syncing before that.
		/// </summary>
		bool GraphDrawn { get; set; }

		private Color ExistColor       //とりあえず定義しておく
		{
			get
			{
				// 作業中
				return Color.RoyalBlue;
			}
		}
		private Color NoneColor       //とりあえず定義しておく
		{
			get
			{
				// 作業なし
				return Color.Gray;
			}
		}

		/// <summary>
		/// Height of each separator panel between donut charts. It is also subtracted in
		/// CalcRateGraphSize, so a chart plus its separator spans exactly that date's rows.
		/// </summary>
		private const int RateGraphLineHeight = 6;

		/// <summary>
		/// One chart per display date, created in InitWorkerRateGraph; DrawWorkerRateGraph looks up
		/// every date of Seq.WorkerRateData here, so each such date needs an entry.
		/// </summary>
		private Dictionary<DateTime, Page> WorkerCircleGraphs { get; } = new Dictionary<DateTime, Page>();

		/// <summary>
		/// An empty path means the dialog was cancelled. The export runs inside Skin.Progress, and
		/// a false result goes to Program.ThrowException.
		/// </summary>
		private void btnExcelOut_Click(object sender, EventArgs e)
		{
			string writePath = KmSaveFileDialog.ShowAndOpen(this, new List<string> { "xlsx" }, $"{Program.Viewer.DocPath}\\{ResStr(1)}_{DateTime.Now.ToYYYYMMDD_HHMMSS(true)}");
			if (writePath.IsNullOrEmpty())
			{
				return;
			}
			if (!Skin.Progress(ResStr(2), () => new ExcelOutputSeq(Seq).Output(writePath)))
			{
				Program.ThrowException();
			}

			Toast.Show(ResStr(3));
		}

		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("DataViewerForm", no);
		}

		/// <summary>
		/// Passes true, so only the period label and machine list are filled here; graph drawing
		/// waits for Shown.
		/// </summary>
		private void DataViewerForm_Load(object sender, EventArgs e)
		{
			this.InitGraph();
			this.InitLegendView();
			this.InitWorkerRateGraph();

			this.Draw(true);

			this.timer.Start();
		}

		/// <summary>
		/// With ignoreGraphDraw false, pnlGraph must be drawn before the donuts are resized,
		/// because CalcRateGraphSize reads the row heights that pnlGraph.Draw produces for simple
		/// or detail mode.
		/// </summary>
		private void Draw(bool ignoreGraphDraw = false)
		{
			Program.AddLog(MethodInfoLiteMixIn.Method(this), $"1 ignoreGraphDraw={ignoreGraphDraw}");
			this.lblPeriod.Text = this.Condition.StartDate.ToYYYYMMDD() + "-" + this.Condition.EndDate.ToYYYYMMDD();
			this.pnlSelectedMcs.McInfos = this.Condition.SearchMcs;

			Program.AddLog(MethodInfoLiteMixIn.Method(this), $"2 ignoreGraphDraw={ignoreGraphDraw}");
			if (!ignoreGraphDraw)
			{
				Program.AddLog(MethodInfoLiteMixIn.Method(this), $"3 ignoreGraphDraw={ignoreGraphDraw}");
				pnlGraph.Draw(bolUseSimple.Value);
				Seq.CreateDailyWorkerRateData();

				this.DrawWorkerRateGraph();
				this.ResizeCircleGraph();

				this.GraphDrawn = true;
			}

			Program.AddLog(MethodInfoLiteMixIn.Method(this), $"4 ignoreGraphDraw={ignoreGraphDraw}");
		}

		/// <summary>
		/// Series and tools are cleared first so a redraw does not stack donuts. Values go in
		/// non-exist then exist order, matching the colour list. Example: NonExistHour 6 and
		/// ExistHour 2 give 2 / 8 * 100 = 25, shown as "25%".
		/// </summary>
		private void DrawWorkerRateGraph()
		{
			foreach (var (date, rate) in Seq.WorkerRateData)
			{
				var chart = WorkerCircleGraphs[date];
				chart.Series.Clear();
				chart.Tools.Clear();
				var series = chart.AddDonutSeries(new List<double> { rate.NonExistHour, rate.ExistHour }, new List<Color> { this.NoneColor, this.ExistColor });
				var annotation = series.AddCenterAnnotationTool();
				annotation.Text = (rate.ExistHour / (rate.NonExistHour + rate.ExistHour) * 100).ToValue().ToString("0") + "%";
				annotation.Shape.Font.Color = Gui.TextColor;
				annotation.Shape.Font.Size = 9;
				annotation.Shape.Font.Name = this.Font.Name;
			}
		}

		private void InitGraph()
		{
			pnlGraph.Init(Seq);
		}

		/// <summary>
		/// The Area state is split into one legend item per area work type, each with its own
		/// colour; every other state gets a single item.
		/// </summary>
		private void InitLegendView()
		{
			this.legendView.ForeColor = Gui.TextColor;

			this.legendView.ClearItem();
			foreach (var state in WorkerStateTypeMixin.GetAllForGraph())
			{

				if(WorkerStateType.Area == state)
				{
					foreach (var areaType in AreaWorkTypeMixIn.GetAllForDisplay())
					{
						legendView.AddItem(areaType.GetGraphName(), state.GraphColor(areaType));
					}
				}
				else
				{
					legendView.AddItem(state.DisplayName(), state.GraphColor());
				}
			}

			this.lvWorkerRate.ForeColor = Gui.TextColor;
			this.lvWorkerRate.ClearItem();
			lvWorkerRate.AddItem(ResStr(10), ExistColor);
			lvWorkerRate.AddItem(ResStr(11), NoneColor);
		}

		/// <summary>
		/// WinForms lays out docked controls starting from the last one added, so adding dates in
		/// descending order puts the earliest date at the top. Removing the last added control
		/// therefore drops the separator above the first chart. With no dates the collection is
		/// empty and nothing is removed.
		/// </summary>
		private void InitWorkerRateGraph()
		{
			this.WorkerCircleGraphs.Clear();


			foreach (var date in this.DisplayDateList.OrderByDescending(x => x))
			{
				this.WorkerCircleGraphs[date] = MakeTChart();
				this.WorkerCircleGraphs[date].Height = this.CalcRateGraphSize(date);
				this.WorkerCircleGraphs[date].Dock = DockStyle.Top;

				this.pnlPieChartScroll.Controls.Add(this.WorkerCircleGraphs[date]);

				var line = MakeLine();
				line.Dock = DockStyle.Top;
				this.pnlPieChartScroll.Controls.Add(line);

				Gui.Init(this.WorkerCircleGraphs[date]);
			}
			if (this.pnlPieChartScroll.Controls.Count >= 2)
			{
				this.pnlPieChartScroll.Controls.RemoveAt(this.pnlPieChartScroll.Controls.LastIndex());
			}

			// Example: 3 dates give 3 charts and 2 separators, so height = chart heights + 2 * 6.
			// The exact type check counts only separator panels, not the charts.
			this.pnlPieChartScroll.Height = this.WorkerCircleGraphs.Sum(x => x.Value.Height) + this.pnlPieChartScroll.Controls.Cast<Control>().Count(x => x.GetType() == typeof(Panel)) * RateGraphLineHeight;
		}

		private Panel MakeLine()
		{
			return new Panel()
			{
				Height = RateGraphLineHeight,
				BorderStyle = BorderStyle.None,
				BackColor = Gui.LightBackColor,
			};
		}

		/// <summary>
		/// Builds a transparent 2D chart with no header, legend, zoom or panning; a dummy series is
		/// added before it is returned.
		/// </summary>
		private TChartEx MakeTChart()
		{
			var chart = new TChartEx();
			chart.Aspect.Orthogonal = false;
			chart.Aspect.Perspective = 0;
			chart.Aspect.Rotation = 360;
			chart.Aspect.RotationFloat = 360D;
			chart.Aspect.View3D = false;
			chart.Axes.Bottom.Automatic = false;
			chart.Axes.Bottom.AutomaticMaximum = false;
			chart.Axes.Bottom.AutomaticMinimum = false;
			chart.Axes.Bottom.AxisPen.Width = 1;
			chart.Axes.Bottom.Labels.Separation = 1;
			chart.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
			chart.Axes.Bottom.Maximum = 100;
			chart.Axes.Bottom.MaximumOffset = 1;
			chart.Axes.Bottom.Minimum = 0;
			chart.Axes.Bottom.MinimumOffset = 1;
			chart.Axes.Depth.Automatic = false;
			chart.Axes.Depth.AutomaticMaximum = false;
			chart.Axes.Depth.AutomaticMinimum = false;
			chart.Axes.Depth.AxisPen.Width = 1;
			chart.Axes.Depth.Labels.Separation = 1;
			chart.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
			chart.Axes.Depth.LabelsAsSeriesTitles = true;
			chart.Axes.Depth.Maximum = 100;
			chart.Axes.Depth.MaximumOffset = 1;
			chart.Axes.Depth.Minimum = 0;
			chart.Axes.Depth.MinimumOffset = 1;
			chart.Axes.DepthTop.Automatic = false;
			chart.Axes.DepthTop.AutomaticMaximum = false;
			chart.Axes.DepthTop.AutomaticMinimum = false;
			chart.Axes.DepthTop.AxisPen.Width = 1;
			chart.Axes.DepthTop.Labels.Separation = 1;
			chart.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
			chart.Axes.DepthTop.LabelsAsSeriesTitles = true;
			chart.Axes.DepthTop.Maximum = 100;
			chart.Axes.DepthTop.MaximumOffset = 1;
			chart.Axes.DepthTop.Minimum = 0;
			chart.Axes.DepthTop.MinimumOffset = 1;
			chart.Axes.Left.Automatic = false;
			chart.Axes.Left.AutomaticMaximum = false;
			chart.Axes.Left.AutomaticMinimum = false;
			chart.Axes.Left.AxisPen.Width = 1;
			chart.Axes.Left.Labels.Separation = 1;
			chart.Axes.Left.Labels.ValueFormat = "0.#####;;0";
			chart.Axes.Left.Maximum = 100;
			chart.Axes.Left.MaximumOffset = 1;
			chart.Axes.Left.Minimum = 0;
			chart.Axes.Left.MinimumOffset = 1;
			chart.Axes.Right.Visible = false;
			chart.Axes.Top.Visible = false;
			chart.BackColor = System.Drawing.Color.Transparent;
			chart.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.DoubleBuffer;
			chart.CanMovePosLabelToHorizon = false;
			chart.Header.Visible = false;
			chart.Legend.Visible = false;
			chart.Location = new System.Drawing.Point(0, 0);
			chart.Margin = new System.Windows.Forms.Padding(5, 6, 5, 6);
			chart.Name = "tChartEx1";
			chart.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
			chart.Panel.Brush.Gradient.Visible = false;
			chart.Panel.MarginBottom = 6D;
			chart.Panel.MarginLeft = 6D;
			chart.Panel.MarginRight = 6D;
			chart.Panel.MarginTop = 12D;
			chart.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
			chart.Panel.Transparent = true;
			chart.Panning.Allow = Steema.TeeChart.ScrollModes.None;
			chart.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Center;
			chart.ShowPosLabel = false;
			chart.Size = new System.Drawing.Size(788, 510);
			chart.TabIndex = 0;
			var dragMarks = new Steema.TeeChart.Tools.DragMarks();
			chart.Tools.Add(dragMarks);
			chart.Walls.Back.Brush.Color = Gui.BackColor;
			chart.Walls.Back.Brush.Gradient.Visible = false;
			chart.Zoom.Allow = false;

			chart.AddDummySeries();
			return chart;
		}

		/// <summary>
		/// Repeats the sizing from InitWorkerRateGraph after each Draw, because pnlGraph row
		/// heights can change between simple and detail mode.
		/// </summary>
		private void ResizeCircleGraph()
		{
			foreach (var (date, chart) in this.WorkerCircleGraphs)
			{
				chart.Height = CalcRateGraphSize(date);
			}
			this.pnlPieChartScroll.Height = this.WorkerCircleGraphs.Sum(x => x.Value.Height) + this.pnlPieChartScroll.Controls.Cast<Control>().Count(x => x.GetType() == typeof(Panel)) * RateGraphLineHeight;
		}

		/// <summary>
		/// Example: two rows of 100 for a date give 200 - 6 = 194, and with the 6-pixel separator
		/// the pair spans 200.
		/// </summary>
		int CalcRateGraphSize(DateTime date)
		{
			return pnlGraph.Graphs.Where(x => x.TagOrDefault<McDateKey>().Date == date).Sum(x => x.Height) - RateGraphLineHeight;
		}

		private void pnlGraph_Scroll(object sender, ScrollEventArgs e)
		{
			ScrollGraph();
		}

		/// <summary>
		/// On the first tick after Shown it sets InitDrawn if the Shown task has not set it yet.
		/// After that, ticks only sync scrolling, and only once GraphDrawn is true.
		/// </summary>
		private void timer_Tick(object sender, EventArgs e)
		{
			if (this.ShownFlag && this.InitDrawn.Not())
			{
				this.Invoke(() =>
				{
					Program.AddLog(MethodInfoLiteMixIn.Method(this), "Init Draw");
					this.InitDrawn = true;
				});
				return;
			}
			if (this.GraphDrawn.Not())
			{
				return;
			}
			this.ScrollGraph();
		}

		/// <summary>
		/// Moves the donut column up by the graph list's scroll offset so each donut stays beside
		/// its date's rows. The equality check avoids setting Top on every 1 ms tick.
		/// </summary>
		private void ScrollGraph()
		{
			if (pnlPieChartScroll.Top == -pnlGraph.VerticalScroll.Value)
			{
				return;
			}
			pnlPieChartScroll.Top = -pnlGraph.VerticalScroll.Value;
		}

		/// <summary>
		/// Writes the new machine selection back into Condition, re-sorts Seq and rebuilds pnlGraph
		/// before a full redraw.
		/// </summary>
		private void pnlSelectedMcs_CtlChange(object sender, ConfigCtlChangeEventArgs e)
		{
			Condition.SearchMcs = this.pnlSelectedMcs.McInfos;
			this.Seq.Sort();
			this.InitGraph();
			this.Draw();
		}

		private void bolUseSimple_ValueChanged(object sender, System.EventArgs e)
		{
			this.Draw();
		}

		/// <summary>
		/// Needs at least two selected machines; with fewer it shows an error message and opens
		/// nothing.
		/// </summary>
		private void btnManMachineChart_Click(object sender, System.EventArgs e)
		{
			if (this.Condition.SearchMcs.Count < 2)
			{
				Program.ShowErrMsgBox(ResStr(15), MsgBoxButtons.OK);
				return;
			}
			var seq = new ManMachineSeq(Seq);
			seq.ShowForm();
		}

		/// <summary>
		/// The pool task hands Draw back to the UI thread with Invoke, so Draw runs only after this
		/// handler returns. ShownFlag is set immediately.
		/// </summary>
		private void DataViewerForm_Shown(object sender, EventArgs e)
		{
			Task.Factory.StartNew(() =>
				{
					this.Invoke(() =>
					{
						this.Draw();
						this.InitDrawn = true;
					});
				});
			this.ShownFlag = true;
		}

		/// <summary>
		/// ShownFlag and InitDrawn are read by timer_Tick; InitDrawn can be set by either the Shown
		/// task or the timer.
		/// </summary>
		public bool ShownFlag { get; set; }
		bool InitDrawn { get; set; }

	}
}

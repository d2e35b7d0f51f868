/*
 * Draws a bar chart of machine operation time for one load result, grouped by the configured
 * aggregate type: by date or month, by program, by cut program per date, by pause reason, or by
 * program and pause reason. Draw checks the result, loads OperationSpans into the DestSpans cache
 * when the axis is reset, and passes them to one Draw* method. That method clears the chart, sets
 * WidthIsUnderThreshold, builds bar series through CreateBarSeries, and returns the number of x
 * slots, which Draw then uses for axis limits and panning. Init must run before any drawing or
 * output, because those paths go through Seq. Seq holds the option values and receives the spans,
 * sort orders and volumes used for Excel output. The option radio boxes are synced with Seq
 * through the editor1 CtlToConfig and ConfigToCtl handlers.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV;
using EvlaTix.KMV.LoadResultOutputFuncs;
using GalleVio;
using GalleVio.KaizenApps;
using GalleVio.LoadViews;
using OfficeOpenXml;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;

namespace EvlaTix.KMV.Controls
{
    [Guid("F13CC2F8-92A0-4B9B-B18F-F539B1CAC7DE")]
    public partial class OperationAggeregateView : LoadViewBase
    {
        private System.ComponentModel.IContainer components;
        private Ralvero.Common.UI.TChartEx graph;
        private Ralvero.Common.UI.DoubleBufferPanel pnlDbl;
        private System.Windows.Forms.ContextMenuStrip ctmMenu;
        private System.Windows.Forms.ToolStripMenuItem tsmExcelOut;
        private System.Windows.Forms.ToolStripMenuItem tsmGraphOut;
        private Ralvero.Common.UI.LinerPanel lpOperationOff;
        private Ralvero.Common.UI.BoolBox bolOffContain;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanel lpOption;
        private Ralvero.Common.UI.Editor editor1;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.BoolBox blnIsCustomOccupancy;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label label3;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
        private EvlaTix.KMLib.Controls.KmButton btnCustomOccupancy;
        /// <summary>
        /// Floating label that graph_MouseMove moves next to the cursor and fills with the x label
        /// of the bar under it.
        /// </summary>
        private System.Windows.Forms.Label lblBarLabel;

        /// <summary>
        /// Volume counts per date, keyed by string. Draw replaces this only when it reloads spans,
        /// and the output methods copy it into Seq so the export matches the chart.
        /// </summary>
        public Dictionary<DateTime, Dictionary<string, VolumeCount>> GraphVolumes { get; set; } =
            new Dictionary<DateTime, Dictionary<string, VolumeCount>>();

        /// <summary>
        /// One total per GraphVolumes entry, in enumeration order. VolumeLineOnGetSeriesMark reads
        /// it by point index, which lines up because the volume line is built from volumes.Count
        /// points.
        /// </summary>
        public List<int> VolumeLabels { get; set; } = new List<int>();
        public OperationAggeregateView()
        {
            // In design mode the constructor stops here, so resource texts, chart styling and the
            // path-change hook are set up only at run time.
            InitializeComponent();
            if (KMV.Program.IsDesignMode)
                return;

            Gui.Init(this);
            this.tsmExcelOut.Text = ResStr(14);
            this.tsmGraphOut.Text = ResStr(15);

            this.label1.Text = ResStr(17);
            this.bolOffContain.FalseText = ResStr(18);
            this.bolOffContain.TrueText = ResStr(19);
            this.btnCustomOccupancy.Text = ResStr(21);
            this.blnIsCustomOccupancy.FalseText = ResStr(22);
            this.blnIsCustomOccupancy.TrueText = ResStr(23);
            this.label3.Text = ResStr(24);
            ctmMenu.Font = new Font(ResStr(20), 12, FontStyle.Regular, GraphicsUnit.Point, 128);

            this.lblBarLabel.Visible = false;
            // Replaces the designer value of 81. Draw later puts up to four leading newlines in
            // the x-axis title, so this margin is where that title is drawn.
            graph.Panel.MarginBottom = 70;
            graph.XAxis.Labels.CustomSize = 14;
            graph.XAxis.Labels.Style = AxisLabelStyle.Text;
            graph.XAxis.Labels.Separation = 1;
            graph.XAxis.MinorTicks.Visible = false;
            graph.XAxis.Ticks.Visible = true;
            graph.XAxis.MinorTicks.Visible = false;
            graph.XAxis.Grid.Visible = false;
            graph.XAxis.Title.Font.Size = 12;
            graph.XAxis.Labels.Font.Size = 12;

            graph.XAxis.Title.Text = "";
            graph.YAxis.Title.Font.Size = 12;
            graph.YAxis.Labels.Font.Size = 12;
            graph.YAxis.Title.Text = ResStr(1);
            // The left axis starts at 0. Each Draw* method later sets its maximum, either as a
            // fixed value or as automatic.
            graph.YAxis.Minimum = 0;
            graph.YAxis.AutomaticMaximum = true;
            graph.YAxis.MaximumOffset = 0;
            graph.Y2Axis.Title.Font.Size = 12;
            graph.Y2Axis.Labels.Font.Size = 12;
            graph.Y2Axis.Minimum = 0;
            graph.Y2Axis.AutomaticMaximum = false;
            // The right axis is fixed at 0–100 because the operation-rate line is plotted as a
            // percentage, and DrawTargetOperationRate places its line on the same scale.
            graph.Y2Axis.Maximum = 100;
            graph.Y2Axis.Visible = true;
            graph.Y2Axis.Grid.Visible = false;

            // Gives the chart a series before any data arrives. Draw adds another one after an
            // axis reset if no series was created.
            graph.AddDummySeries();

            graph.Legend.Visible = true;
            graph.Legend.Font.Size = 9;
            graph.Legend.HorizMargin = 5;
            graph.Legend.TopLeftPos = 0;
            graph.Legend.Shadow.Visible = false;
            graph.Legend.ResizeChart = true;
            graph.Legend.Inverted = true;

            graph.Refresh();

            // Changing the selected path redraws with resetAxis false, so the cached spans are
            // reused and filtered by the new SelectedPathIndex.
            this.SelectedPathChange += SelectIndexChange;
        }

        /// <summary>
        /// 電源断運転を含むか。
        /// </summary>
        public bool OffOperationIncluding =>
            (this.Seq?.IsOffContain ?? true) && this.LoadResultFormSeq.Config.AggregateType.IsDayType();

        /// <summary>
        /// ファイル出力メニューを返す。
        /// </summary>
        public override ContextMenuStrip FileOutputMenu => ctmMenu;
        /// <summary>
        /// Spans from the last reload. Draw fetches new spans only when resetAxis is true or this
        /// is null, so a path change or option change redraws from this cache.
        /// </summary>
        OperationSpans DestSpans { get; set; }
        private VolumeViews.VolumeViewData ViewData { get; } = new VolumeViews.VolumeViewData();
        /// <summary>
        /// Set in DrawDateGraph to the operation-rate line series.
        /// </summary>
        Series VolumeSeries { get; set; }

        /// <summary>
        /// Created in Init. OnClosed, Draw, the option handlers and the output methods all
        /// dereference it.
        /// </summary>
        OperationAggeregateViewSeq Seq { get; set; }
        public void Init(AppValuesConfig appValues)
        {
            // The editor update runs after Seq exists, because the ConfigToCtl handler reads Seq
            // values.
            Seq = new OperationAggeregateViewSeq(this, appValues);
            this.editor1.Update(false);
        }
        public override void OnClosed()
        {
            base.OnClosed();
            // Writes the option values held in Seq back to the application values after the base
            // close logic runs.
            Seq.UpdateAppValues();
        }
        public override void Draw()
        {
            // Runs a full draw with resetAxis true inside a cancellable progress, which reloads
            // spans and volumes.
            Skin.CancelableProgress(ResStr(3), args => Draw(true, args));
        }
        /// <summary>
        /// Clears every chart tool first. A non-positive rate is then only recorded, and no line is
        /// drawn. Otherwise, for Day, Unknown and Month aggregation only, a 2-pixel red line is
        /// added on the right axis; for example, 85 draws a line at 85 on the 0–100 scale. For any
        /// other type the method returns before DrawnOpeRate is updated.
        /// </summary>
        public void DrawTargetOperationRate(double opeRate)
        {
            graph.Tools.Clear();
            if (opeRate <= 0)
            {
                DrawnOpeRate = opeRate;
                return;
            }

            if (!LoadResultFormSeq.Config.AggregateType.EqualsAny(LoadAggregateType.Day, LoadAggregateType.Unknown,
                LoadAggregateType.Month))
            {
                return;
            }
            var val = opeRate;
            var l = graph.Y2Axis.AddLineTool(val, System.Drawing.Color.Red);
            l.DrawBehind = false;
            l.Pen.Width = 2;

            // Remembered so that Draw can add the line again after GraphSeriesClear has removed
            // all tools.
            DrawnOpeRate = opeRate;
        }
        double DrawnOpeRate { get; set; }
        /// <summary>
        /// 再描画する。
        /// </summary>
        public override void Redraw()
        {
            // Same as Draw apart from the progress text, so a redraw also resets the axes and
            // reloads the data.
            Skin.CancelableProgress(ResStr(7), args => Draw(true, args));
        }

        public override bool ResultOutput(string fileFullPath)
        {
            // Seq must receive the volumes currently shown before it writes the file.
            this.Seq.GraphVolumes = this.GraphVolumes;
            return Seq.ResultOutput(fileFullPath);
        }

        public override bool CreateResultSheet(Action<ExcelWorksheet> onCreatedAct)
        {
            this.Seq.GraphVolumes = this.GraphVolumes;
            // Same handoff as ResultOutput, but the sheet is passed to the callback instead of
            // being written to a path.
            return Seq.ResultOutput(onCreatedAct);
        }

        private void btnCustomOccupancy_Click(object sender, EventArgs e)
        {
            Seq.EditCustomOccupancy();

            // The editor update runs after the custom occupancy settings change so the controls
            // and chart pick up the new state.
            this.editor1.Update();
        }

        private bool CalcWidthIsUnderThreshold(int count)
        {
            // Half of the chart width in pixels, divided by the bar count, is compared with 25.
            // For a 1000-pixel chart: 500 / 30 bars ≈ 16.7 gives true, while 500 / 10 = 50 gives
            // false. A count of 0 gives an infinite quotient, so the result is false.
            return CurrentBarPercentWidth / count < BarWidthMinThreshold;
        }

        /// <summary>
        /// Set by each Draw* method before it creates bars. SetBarWidth, Draw's panning setup and
        /// graph_MouseMove's hit width all read it.
        /// </summary>
        bool WidthIsUnderThreshold { get; set; }
        private const int BarPercentWidth = 50;
        private const int BarWidthMinThreshold = 25;
        double CurrentBarPercentWidth => this.graph.Width * (BarPercentWidth / 100.0d);
        /// <summary>
        /// Adds one bar series through the chart helper and sets its fill to alpha 192 of the given
        /// color. It applies the width rule from SetBarWidth and tags the series with the domain
        /// object (operation type, reason key or group code). The default Stacked mode stacks
        /// series that share an x position.
        /// </summary>
        private void CreateBarSeries(List<double> xs, List<double> ys, List<string> labels, Color graphColor, object tagObj, string title, MultiBars multiStyle = MultiBars.Stacked)
        {
            var s = this.graph.AddBarSeries(xs, ys, labels, graphColor);
            s.Color = Color.FromArgb(192, graphColor);
            s.Title = title;
            SetBarWidth(s);
            s.ShowInLegend = true;
            s.SideMargins = false;
            s.Tag = tagObj;
            s.MultiBar = multiStyle;
        }
        private void Draw(bool resetAxis, ICancellationPending cancel = null)
        {
            // Nothing is drawn without a result, for a non-bar graph type, or when no target
            // machine id is set.
            if (Result == null)
                return;
            if (this.Result.Config.GraphType != LoadGraphType.Bar)
                return;

            if ((Result.Config.TargetMc?.McId ?? "").IsNullOrEmpty())
                return;

            // The option strip is shown only for day-type aggregation, the only mode that uses the
            // off-operation and occupancy options.
            lpOption.Visible = this.Result.Config.AggregateType.IsDayType();
            btnCustomOccupancy.Visible = Seq.IsCustomOccupancy;

            var spans = DestSpans;

            if (resetAxis || DestSpans == null)
            {
                // Spans and volumes are reloaded together, and the path combo is rebuilt from the
                // new path count.
                spans = cancel.ForcedCancelableInvoke(this.Result.GetOperationSpans);
                DestSpans = spans;
                GraphVolumes = GetVolumes(resetAxis, cancel);
                this.PathComboInit(spans.PathCount);

            }

            // Runs on every draw, including cached redraws, when either ignore flag is off.
            if (this.Result.Config.IgnorePrg.Not() || this.Result.Config.IgnoreProcessName.Not())
                spans.RemoveInvalidPrg();

            // Passes the spans being drawn to Seq so the Excel graph data matches the chart.
            this.Seq.spansXlsGraphData = spans;

            // Number of x slots reported by the chosen Draw* method and used as the x-axis limit.
            // It stays 0 if the aggregate type matches none of the branches.
            int count = 0;
            if (this.Result.Config.AggregateType.IsDayType())
            {
                DrawDateGraph(spans, out count);
                // Must follow DrawDateGraph, because the volume marks are placed relative to the
                // left-axis maximum set there.
                DrawDateGraphAddVolumeInfo();
            }
            else if (this.Result.Config.AggregateType.Equals(LoadAggregateType.PRG))
            {
                DrawPrgNoGraph(spans, out count);
            }
            else if (this.Result.Config.AggregateType.EqualsAny(LoadAggregateType.DayCutPRG,
                         LoadAggregateType.PeriodCutPRG))
            {
                DrawPrgNoAndDayCutOnlyGraph(spans, out count);
            }
            else if (this.Result.Config.AggregateType.Equals(LoadAggregateType.PauseReason))
            {
                DrawPauseGraph(spans, out count);
            }
            else if (this.Result.Config.AggregateType.Equals(LoadAggregateType.PRGPauseReason))
            {
                DrawPausePrgGraph(spans, out count);
            }
            // Leading newlines push the title below the axis labels. Cut-program-per-date labels
            // have two lines (key and date), so that case gets four newlines instead of two.
            // Pause-reason mode uses a resource text without any prefix.
            graph.XAxis.Title.Text = this.Result.Config.AggregateType switch
            {
                var x when LoadAggregateType.PRG == x  => "\n\n" + this.Result.Config.AggregateType.Name(),
                var x when LoadAggregateType.PauseReason == x  => ResStr(4),
                var x when x.EqualsAny(LoadAggregateType.DayCutPRG, LoadAggregateType.PeriodCutPRG) 
                    => "\n\n\n\n" + this.Result.Config.AggregateType.Name(),
                _ => "\n\n" + this.Result.Config.AggregateType.Name()
            };

            if (resetAxis)
            {
                // The minimum of -1 leaves half a slot of space before bar 0.
                this.graph.XAxis.Minimum = -1;
                this.graph.XAxis.SetLimitMin(graph.XAxis.Minimum);
                // When bars would be narrower than 25 pixels, the left mouse button pans
                // horizontally and only floor(half-width / 25) slots are visible; a 1000-pixel
                // chart shows 20 bars. Otherwise all count slots fit.
                if (WidthIsUnderThreshold)
                {
                    graph.Panning.Allow = ScrollModes.Horizontal;
                    graph.Panning.MouseButton = MouseButtons.Left;
                    this.graph.XAxis.Maximum = Math.Floor(CurrentBarPercentWidth / BarWidthMinThreshold);
                }
                else
                {
                    graph.Panning.Allow = ScrollModes.None;
                    this.graph.XAxis.Maximum = count;
                }
                // The upper limit is always count, so panning stops at the last bar.
                this.graph.XAxis.SetLimitMax(count);
                this.graph.XAxis.AdjustLimit();

                if (graph.Series.Count <= 0)
                    this.graph.AddDummySeries();
            }
            // The alternate title is used only for day-type aggregation with off-operation
            // excluded, which is the Stacked100 percentage mode.
            graph.YAxis.Title.Text = this.Result.Config.AggregateType.IsDayType().Not() || OffOperationIncluding ? ResStr(1) : ResStr(16);

            this.graph.Refresh();
            // The path selector is enabled only when the spans have two or more paths.
            this.EnablePathSelect = spans.PathCount >= 2;
            // Puts the target-rate line back, because GraphSeriesClear removed all tools during
            // this draw.
            this.DrawTargetOperationRate(DrawnOpeRate);


        }
        /// <summary>
        /// 日付指定の場合。
        /// </summary>
        /// <param name="spans"></param>
        /// <param name="count"></param>
        private void DrawDateGraph(OperationSpans spans, out int count)
        {
            // count and xs come from the unshifted date list. The shift below changes the values
            // in the list but not how many there are.
            var dates = this.Result.Config.GetDates();
            count = dates.Count;
            List<double> xs = List.FromRange(0d, dates.Count - 1);

            var aggregateType = this.Result.Config.AggregateType;

            // Each date is moved by the day-shift start time, so spans.Find and the labels use
            // shift-start timestamps. The list is refilled in place.
            if (this.Result.Config.EnableDayNightShiftTime)
            {
                var fr = new List<DateTime>(dates);
                dates.Clear();
                foreach (var dateTime in fr)
                {
                    dates.Add(dateTime.Add(this.Result.Config.DayShiftBeginTime));
                }
            }
            var labels = new List<string>();
            foreach (var date in dates)
            {
                // Unknown and Month labels are the date text followed by "-". With shifts on, the
                // label comes from the resource format with the date and the time. Day labels are
                // the date text alone. Other day types add no label.
                if (aggregateType.EqualsAny(LoadAggregateType.Unknown, LoadAggregateType.Month))
                {
                    labels.Add(StringMixIn.FormatStr("{0}-", date.ToYYMMDD(false)));
                }
                else if (this.Result.Config.EnableDayNightShiftTime)
                {
                    labels.Add(StringMixIn.FormatStr(ResStr(11),date.ToYYMMDD(false), date.ToString(ResStr(12))));
                }

                else if (this.Result.Config.AggregateType == LoadAggregateType.Day)
                {
                    labels.Add(date.ToYYMMDD(false));
                }
            }

            GraphSeriesClear();
            // One stacked series per operation type. A date with no span for the selected path
            // uses a new OperationSpan's value.
            var types = Seq.CalcOperationTypes();
            // Computed before CreateBarSeries, because SetBarWidth reads it.
            WidthIsUnderThreshold = CalcWidthIsUnderThreshold(count);
            foreach (var type in types)
            {
                var span = new List<double>();
                foreach (var date in dates)
                {
                    var spanAggre = spans.Find(date, type, this.SelectedPathIndex) ??
                                    new OperationSpan();
                    span.Add(spanAggre.Value.TotalMinutes);
                }

                {
                    // With off-operation included, bars show absolute minutes. Without it,
                    // Stacked100 scales each bar to 100%.
                    var multiBar = OffOperationIncluding ? MultiBars.Stacked : MultiBars.Stacked100;
                    CreateBarSeries(xs, span, labels, type.GraphColor(), type, type.Name(), multiBar);
                }
            }

            // The left-axis maximum is set as follows. It is 100 in percentage mode. It is 1 when
            // the path total is about zero, so the axis keeps a non-zero range. Otherwise it is
            // the length of one period in minutes.
            int maxMinutes;
            if (OffOperationIncluding.Not())
            {
                maxMinutes = 100;
            }
            else if (spans.CalcSum(this.SelectedPathIndex).TotalSeconds.Nearly0())
            {
                maxMinutes = 1;
            }
            else
            {
                if (this.Result.Config.AggregateType == LoadAggregateType.Month)
                {
                    var max = 0;
                    foreach (var date in dates)
                    {
                        // Each month runs from its date to the next month's first date, bounded by
                        // the day after EndDate through ToUnder. The longest of these in days sets
                        // the maximum; if Day.TotalTime() were 24, a 31-day month would give 31 ×
                        // 24 × 60 = 44640.
                        var months = Seq.NextMonthFirstDate(date).ToUnder(this.Result.Config.EndDate.AddDays(1));

                        max = Math.Max(max, (months - date).Days);
                    }

                    maxMinutes = max * LoadAggregateType.Day.TotalTime() * 60;

                }
                else
                {
                    maxMinutes = this.Result.Config.AggregateType.TotalTime() * 60;
                }
            }

            this.graph.YAxis.AutomaticMaximum = false;
            this.graph.YAxis.Maximum = maxMinutes;


            // Rates from Seq are multiplied by 100 to fit the 0–100 right axis. The series title
            // and the right-axis title share the name plus "[%]".
            var ys = Seq.CalcOperationRate(spans, dates, this.Result.Config.AggregateType, this.Result.Config.EndDate).Select(x => x.Value * 100).ToList();
            var ope = this.graph.AddOperationRateLine(ys);
            ope.CustomVertAxis = this.graph.Y2Axis;
            graph.Y2Axis.Title.Text = ope.Title = Seq.OperationRateName + "[%]";
            this.VolumeSeries = ope;
            graph.Series.Add(ope);
        }
        /// <summary>
        /// Adds an invisible line whose marks print the summed volume count above each date slot.
        /// Both vertical axes start at 4, leaving a band at the top. The mark font scales with
        /// XAxis.Width() checked against 3–30: a width of 16.5 gives adjustVal 1 - 13.5 / 27 = 0.5
        /// and a font size of 10. Narrower widths move toward 12 and wider ones toward 8.
        /// </summary>
        private void DrawDateGraphAddVolumeInfo()
        {
            var volumes = GraphVolumes;
            var topPar = 100;
            var volumeAreaHeight = 4;
            var topOffset = 2.5d;
            this.graph.YAxis.StartPosition = volumeAreaHeight;
            graph.Y2Axis.StartPosition = volumeAreaHeight;

            var width = graph.XAxis.Width();
            var minWidth = 3;
            var maxWidth = 30;
            var widthAdjust = new Range<double>(minWidth, maxWidth)
                .ValidateValue(width) - minWidth;
            var adjustVal = 1 - widthAdjust / (maxWidth - minWidth);
            var fontSize = 8 + adjustVal * 4;

            Color veriableColor = Color.LightSeaGreen;
            // Each date's total is the sum of Count over all of its entries.
            this.VolumeLabels = volumes.Select(x => x.Value.Sum(y => y.Value.Count)).ToList();

            var vols = List.FromRange(0d, volumes.Count - 1);

            double multiParValue() { return graph.YAxis.Maximum / 100; }

            // Every point sits at 101.5% of the left-axis maximum, from (100 + 4 - 2.5) × Maximum
            // / 100; a maximum of 1440 puts the marks at 1461.6.
            var pars = vols.Select(x => (topPar + volumeAreaHeight - topOffset) * multiParValue()).ToList();
            var volumeLineSeries = graph.AddAnyLineSeries<double, double, Line>(vols, pars, Color.Transparent);
            // Mark text is replaced with the volume totals. GraphSeriesClear removes this
            // subscription.
            volumeLineSeries.GetSeriesMark += VolumeLineOnGetSeriesMark;
            volumeLineSeries.Title = ResStr(27);
            volumeLineSeries.Color = veriableColor;
            // With a transparent color and a hidden pen, only the marks are visible, and the
            // series stays out of the legend.
            volumeLineSeries.LinePen.Visible = false;
            volumeLineSeries.ShowInLegend = false;
            volumeLineSeries.Marks.Visible = true;
            volumeLineSeries.Marks.Pen.Visible = false;
            volumeLineSeries.Marks.Font.Color = veriableColor;
            volumeLineSeries.Marks.Font.Name = ControlMixIn.ForcedFontName;
            volumeLineSeries.Marks.Brush.Visible = false;
            volumeLineSeries.Marks.Brush.Color = Color.FromArgb(128, Gui.DarkBackColor);
            volumeLineSeries.Marks.Shadow.Visible = false;
            volumeLineSeries.Marks.Font.Size = fontSize.ToInt();
            volumeLineSeries.Marks.Font.Bold = true;
            volumeLineSeries.Marks.Arrow.Visible = false;
            volumeLineSeries.Marks.ArrowLength = 1;

           // Kept so GraphSeriesClear can unhook the mark handler before the series is dropped.
           VolumeLabelLine = volumeLineSeries;

           graph.Series.Add(volumeLineSeries);
        }

        public Line VolumeLabelLine { get; set; }

        private void VolumeLineOnGetSeriesMark(Series series, GetSeriesMarkEventArgs e)
        {
            // With no totals, the default mark text is kept.
            if (VolumeLabels.IsNullOrEmpty())
                return;
            e.MarkText = VolumeLabels[e.ValueIndex].ToString();
        }

        /// <summary>
        /// 予兆用見た目から不要な列を削除した理由コード表のグラフ
        /// </summary>
        /// <param name="spans"></param>
        /// <param name="count"></param>
        private void DrawPauseGraph(OperationSpans spans, out int count)
        {
            // Reason data for the selected path is grouped by Seq into a map from group code to
            // reason durations. Only reason keys found in the first group become x positions.
            var reasonsData = spans.GetPauseReasonData(this.SelectedPathIndex);
            var groupedReasonsData = Seq.AggreagePauseReason(reasonsData);

            var totalBarReasons = new KeyValueList<PauseReasonKey, double>(); // ならび替えようの辞書を作る
            foreach (var reasonKey in groupedReasonsData.FirstOrDefault().Value.Keys().ToList())
            {
                // A reason's bar total is its minutes summed over all groups, with 0 for a group
                // that lacks it; for example, 30 + 0 + 12 gives 42.
                var reasonValue = groupedReasonsData.Sum(x => x.Value.ContainsKey(reasonKey) == false
                    ? 0 : x.Value[x.Value.FindIndex(y => y.Key.Equals(reasonKey))].Value.TotalMinutes);

                totalBarReasons.Add(reasonKey, reasonValue);
            }

            // 和が大きい順にならび替える
            totalBarReasons.Sort((x, y) => y.Value.CompareTo(x.Value));

            // Reason keys in descending order of total minutes, so the largest reason is at x 0.
            var sortedPauseReasonKeys = totalBarReasons.Keys().ToList(); // さっきの辞書からかりだす
            List<double> graphXs = List.FromRange(0d, sortedPauseReasonKeys.Count - 1);
            var mCodes = groupedReasonsData.Keys.ToList();
            mCodes.Sort();
            // Colors follow the sorted group codes by index, so each code keeps the same color
            // while the set of codes does not change.
            var reasonColors = mCodes.Indexes()
                .ToDictionary(x => mCodes[x], x => graph.GetStandardBarColor(x));

            var pauseReasons = sortedPauseReasonKeys.Select(date => StringMixIn.FormatStr("{0}", date.NameNonMCode)).ToList();
            // Computed before any series is created, because SetBarWidth reads it.
            WidthIsUnderThreshold = CalcWidthIsUnderThreshold(sortedPauseReasonKeys.Count);
            GraphSeriesClear();

            // One stacked series per group code, with one value per sorted reason (0 when the
            // group lacks that reason).
            foreach (var value in mCodes)
            {
                var info = groupedReasonsData[value];

                var graphYs = new List<double>();
                var groupTimeSum = 0d;
                foreach (var reason in sortedPauseReasonKeys)
                {
                    var tm = info.ContainsKey(reason) ? info.FirstOrDefault(x => x.Key.Equals(reason)).Value.TotalMinutes : 0;

                    graphYs.Add(tm);
                    groupTimeSum += tm;
                }

                CreateBarSeries(new List<double>(graphXs), graphYs, pauseReasons, reasonColors[value], value, Seq.ToGraphMStr(value));
            }

            // Stores the drawn order in Seq for output.
            Seq.LastSortedPauseReasonKeys = sortedPauseReasonKeys;

            // A total of about zero fixes the maximum at 1; otherwise the axis is fitted to the
            // data.
            if (spans.CalcSum(this.SelectedPathIndex).TotalSeconds.Nearly0())
            {
                this.graph.YAxis.AutomaticMaximum = false;
                this.graph.YAxis.Maximum = 1;
            }
            else
            {
                graph.YAxis.AutomaticMaximum = true;
                graph.YAxis.AdjustMax();
            }
            count = sortedPauseReasonKeys.Count;
        }
        /// <summary>
        /// 予兆& 日付けの場合。
        /// </summary>
        /// <param name="spans"></param>
        /// <param name="count"></param>
        private void DrawPausePrgGraph(OperationSpans spans, out int count)
        {
            var reasonsData = spans.GetPauseReasonPrgData(this.Result, out var _, this.SelectedPathIndex, true);
            var filter = Result.Config.PauseReasonFilter;

            Seq.LastPrgPauseReasons = reasonsData;
            List<double> xs = List.FromRange(0d, reasonsData.Count - 1);
            var labels = reasonsData.Keys.ToList();

            var pauseReasonses = Seq.PauseReasonKeys(reasonsData, filter);

            // 理由コードの数だけ色分け
            var reasonColors = pauseReasonses.Indexes()
                .ToDictionary(x => pauseReasonses[x], x => Seq.CalcPausePrgGraphColor(pauseReasonses, pauseReasonses[x]));
            // Computed before any series is created, because SetBarWidth reads it.
            WidthIsUnderThreshold = CalcWidthIsUnderThreshold(reasonsData.Count);
            GraphSeriesClear();
            double allYSum = 0d;

            foreach (var reasonType in pauseReasonses)
            {
                var ys = reasonsData.Keys.ToList()
                    .Select(key => reasonsData[key].ContainsKey(reasonType) ? reasonsData[key][reasonType].TotalMinutes : 0d).ToList();
                allYSum += ys.Sum();
                this.CreateBarSeries(xs, ys, labels, reasonColors[reasonType], reasonType, reasonType.Name);
                Program.AddLog(this.Method(nameof(DrawPausePrgGraph)), $"name={reasonType.Name} reasonSum={ys.Sum()}", false);
            }
            Program.AddLog(this.Method(nameof(DrawPausePrgGraph)), $"ysSum={allYSum}", false);

            if (spans.CalcSum(this.SelectedPathIndex).TotalSeconds.Nearly0())
            {
                this.graph.YAxis.AutomaticMaximum = false;
                this.graph.YAxis.Maximum = 1;
            }
            else
            {
                graph.YAxis.AutomaticMaximum = true;
                graph.YAxis.AdjustMax();
            }
            count = reasonsData.Count;
        }


        /// <summary>
        /// 切削順、日付けの場合。
        /// </summary>
        /// <param name="spans"></param>
        /// <param name="count"></param>
        private void DrawPrgNoAndDayCutOnlyGraph(OperationSpans spans, out int count)
        {
            var dates = this.Result.Config.GetDates();
            // The spans begin at the day-shift start when shifts are on
            if (this.Result.Config.EnableDayNightShiftTime)
                dates = dates.Select(d => d.Add(this.Result.Config.DayShiftBeginTime)).ToList();
            var aggregateType = this.Result.Config.AggregateType;
            var cutTypes = Seq.GetOperationTypeValuePairs(spans, OperationType.Cut)
                .ToDictionary(x => x.Key, x => x.Value);

            // This product must equal the number of labels and values added by the nested loops
            // below.
            count = cutTypes.Count * dates.Count;
            List<double> xs = List.FromRange(0d, count - 1);
            var labels = new List<string>();
            WidthIsUnderThreshold = CalcWidthIsUnderThreshold(count);
            foreach (var type in cutTypes.Keys.ToList())
                foreach (var date in dates)
                    labels.Add(StringMixIn.FormatStr("{0}\n{1}-", type, date.ToYYMMDD(false)));

            GraphSeriesClear();
            var cutType = OperationType.Cut;
            var cutYs = new List<double>();
            foreach (var opeSpan in cutTypes.Keys.ToList())
                foreach (var date in dates)
                {
                    cutYs.Add(cutTypes[opeSpan].PathItems[this.SelectedPathIndex].Where(
                                x => x.Type.Equals(cutType) && x.BeginDate.Equals(date))
                            .Sum(x => x.Value.TotalMinutes));
                }

            CreateBarSeries(xs, cutYs, labels,
                cutType.GraphColor(), cutType, cutType.Name());
            // When nothing was recorded, the maximum is fixed at 1 and automatic fitting is
            // skipped.
            if (spans.CalcSum(this.SelectedPathIndex).TotalSeconds.Nearly0())
            {
                this.graph.YAxis.AutomaticMaximum = false;
                this.graph.YAxis.Maximum = 1;
                return;
            }

            this.graph.YAxis.AutomaticMaximum = true;
            this.graph.YAxis.AdjustMax();
        }

        /// <summary>
        /// 切削順モード。
        /// </summary>
        /// <param name="spans"></param>
        /// <param name="count"></param>
        private void DrawPrgNoGraph(OperationSpans spans, out int count)
        {
            var prgs = spans.GetPrgDatePair(this.SelectedPathIndex);
            prgs.Sort((x, y) =>
            {
                var yt = y.Value.PathItems[this.SelectedPathIndex].Sum(z => z.Value.TotalMinutes);
                return yt.CompareTo(x.Value.PathItems[this.SelectedPathIndex].Sum(z => z.Value.TotalMinutes));
            });

            // ToDictionary throws if GetPrgDatePair returns the same key twice.
            var valuesDict = prgs.ToDictionary(x => x.Key, x => x.Value);
            List<double> xs = List.FromRange(0d, valuesDict.Count - 1);
            var labels = valuesDict.Select(date => StringMixIn.FormatStr("{0}", date.Key)).ToList();
            WidthIsUnderThreshold = CalcWidthIsUnderThreshold(prgs.Count);
            GraphSeriesClear();
            foreach (var opeType in this.Seq.SortedOperationTypes)
            {
                var ys = valuesDict.Keys.Select(key =>
                        valuesDict[key].PathItems[this.SelectedPathIndex].Where(x => x.Type.Equals(opeType)).Sum(x => x.Value.TotalMinutes))
                    .ToList();
                CreateBarSeries(xs, ys, labels, opeType.GraphColor(), opeType, opeType.Name());
            }

            if (spans.CalcSum(this.SelectedPathIndex).TotalSeconds.Nearly0())
            {
                this.graph.YAxis.AutomaticMaximum = false;
                this.graph.YAxis.Maximum = 1;
            }
            else
            {
                this.graph.YAxis.AutomaticMaximum = true;
                this.graph.YAxis.AdjustMax();
            }

            count = prgs.Count;
        }


        /// <summary>
        /// 誤操作防止用。
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ctrl_Change(object sender, EventArgs e)
        {
            // Both option radio boxes send their ValueChanged events here.
            this.editor1.Update();
        }

        private void editor1_ConfigToCtl(object sender, EventArgs e)
        {
            // Fills the radio boxes from Seq. The redraw uses resetAxis false, so the cached spans
            // are reused, and it is skipped while the view is hidden.
            this.bolOffContain.Value = Seq.IsOffContain;
            this.blnIsCustomOccupancy.Value = Seq.IsCustomOccupancy;
            if (this.Visible)
                this.Draw(false);
        }

        private void editor1_CtlToConfig(object sender, EventArgs e)
        {
            // Copies the radio box values into Seq, where OffOperationIncluding and Draw read
            // them.
            Seq.IsOffContain = this.bolOffContain.Value;
            Seq.IsCustomOccupancy = this.blnIsCustomOccupancy.Value;
        }

        private void graph_MouseMove(object sender, MouseEventArgs e)
        {
            // The label is offset from the cursor by the graph position plus (10, 20). If it would
            // pass the right or bottom edge, it is moved back by the overflow; for example, an
            // 800-pixel graph at X 0 with a 60-pixel label and e.X 760 gives 770, then 760 - 30 =
            // 730.
            var pt = new Point(graph.Location.X + 10, graph.Location.Y + 20);
            bool beforeVisible = lblBarLabel.Visible;
            bool visible;

            int x = e.X + pt.X;
            int y = e.Y + pt.Y;

            if (x + lblBarLabel.Width > graph.Width)
                x = e.X - (x + lblBarLabel.Width - graph.Width);
            if (y + lblBarLabel.Height > graph.Height)
                y = e.Y - (y + lblBarLabel.Height - graph.Height);

            lblBarLabel.Left = x;
            lblBarLabel.Top = y;

            // The nearest slot index comes from the x value under the cursor on the first series.
            var index = Math.Round(graph.Series[0].XScreenToValue(e.X)).ToInt();

            // Bar width in pixels: a fixed 25 when bars are narrow, otherwise the same
            // half-width-per-label value used by CalcWidthIsUnderThreshold.
            var allChartWidth = WidthIsUnderThreshold ? BarWidthMinThreshold : CurrentBarPercentWidth / graph.Series[0].Labels.Count;

            var isOver = index < 0 || graph.Series[0].Labels.Count <= index;
            int sPosX = 0;
            if (!isOver)
            {
                sPosX = graph.Series[0].CalcXPos(index);
            }

            // The label shows only when the index is within the labels and the cursor is between
            // the bar's left pixel and that pixel plus the bar width.
            if (isOver.Not() && e.X <= sPosX + allChartWidth && sPosX <= e.X)
            {
                lblBarLabel.Text = this.graph.Series[0].Labels[index];
                visible = true;
            }
            else
            {
                visible = false;
            }
            // Visible is assigned only when the state changes.
            if (beforeVisible != visible)
            {
                lblBarLabel.Visible = visible;
            }
        }
        /// <summary>
        /// Removes every series and every tool, including the target-rate line. It also unhooks the
        /// volume mark handler so the dropped line stops calling it. VolumeLabelLine stays null
        /// until the next day-type draw.
        /// </summary>
        private void GraphSeriesClear()
        {
            this.graph.Series.Clear();
            this.graph.Tools.Clear();
            if (VolumeLabelLine != null)
            {
                VolumeLabelLine.GetSeriesMark -= VolumeLineOnGetSeriesMark;
                VolumeLabelLine = null;
            }
                
        }

        /// <summary>
        /// Resource strings are looked up by this class name and a number.
        /// </summary>
        private static string ResStr(int no) => Program.ResStr.Get(nameof(OperationAggeregateView), no);

        private void SelectIndexChange(object e, EventArgs v) => this.Draw(false);

        /// <summary>
        /// Narrow charts get a fixed 25-pixel bar width. Otherwise bars take 50 percent of their
        /// slot.
        /// </summary>
        private void SetBarWidth(Bar bar)
        {
            if (WidthIsUnderThreshold)
            {
                bar.CustomBarWidth = BarWidthMinThreshold;
            }
            else
            {
                bar.BarWidthPercent = BarPercentWidth;
            }
        }

        private void tsmExcelOut_Click(object sender, EventArgs e)
        {
            // Excel output goes through the base class, which reaches this view's ResultOutput
            // override.
            this.ResultFileOut();
        }

        private void tsmGraphOut_Click(object sender, EventArgs e)
        {
            // Saves an image of the chart together with its panel.
            LoadResultOutput.OutputGraphImageFile(this, this.pnlDbl, this.graph);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
                components.Dispose();
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout. The option strip lpOption is docked at the top of pnlDbl and holds the
        /// off-operation and occupancy radio boxes. The chart fills the rest and sends MouseMove to
        /// graph_MouseMove. The constructor replaces the default texts with resource strings. The
        /// off-operation box starts true and the occupancy box starts false.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(OperationAggeregateView));
            this.pnlDbl = new Ralvero.Common.UI.DoubleBufferPanel();
            this.lblBarLabel = new System.Windows.Forms.Label();
            this.graph = new Ralvero.Common.UI.TChartEx();
            this.lpOption = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnCustomOccupancy = new EvlaTix.KMLib.Controls.KmButton();
            this.blnIsCustomOccupancy = new Ralvero.Common.UI.BoolBox();
            this.panel2 = new System.Windows.Forms.Panel();
            this.label3 = new System.Windows.Forms.Label();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.lpOperationOff = new Ralvero.Common.UI.LinerPanel();
            this.bolOffContain = new Ralvero.Common.UI.BoolBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.ctmMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.tsmExcelOut = new System.Windows.Forms.ToolStripMenuItem();
            this.tsmGraphOut = new System.Windows.Forms.ToolStripMenuItem();
            this.editor1 = new Ralvero.Common.UI.Editor(this.components);
            this.pnlDbl.SuspendLayout();
            this.lpOption.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.lpOperationOff.SuspendLayout();
            this.ctmMenu.SuspendLayout();
            this.SuspendLayout();
            // pnlDbl
            this.pnlDbl.CanChangeChildControlVisible = false;
            this.pnlDbl.Controls.Add(this.lblBarLabel);
            this.pnlDbl.Controls.Add(this.graph);
            this.pnlDbl.Controls.Add(this.lpOption);
            this.pnlDbl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlDbl.Fixed = false;
            this.pnlDbl.Location = new System.Drawing.Point(0, 38);
            this.pnlDbl.Name = "pnlDbl";
            this.pnlDbl.Size = new System.Drawing.Size(1280, 482);
            this.pnlDbl.TabIndex = 4;
            // lblBarLabel
            this.lblBarLabel.AutoSize = true;
            this.lblBarLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblBarLabel.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblBarLabel.Location = new System.Drawing.Point(0, 0);
            this.lblBarLabel.Name = "lblBarLabel";
            this.lblBarLabel.Size = new System.Drawing.Size(2, 17);
            this.lblBarLabel.TabIndex = 2;
            // graph
            this.graph.Aspect.View3D = false;
            this.graph.Axes.Bottom.Automatic = false;
            this.graph.Axes.Bottom.AutomaticMaximum = false;
            this.graph.Axes.Bottom.AutomaticMinimum = false;
            this.graph.Axes.Bottom.AxisPen.Width = 1;
            this.graph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Bottom.Labels.Font.Size = 9;
            this.graph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Bottom.Labels.Separation = 1;
            this.graph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Bottom.Maximum = 0;
            this.graph.Axes.Bottom.MaximumOffset = 1;
            this.graph.Axes.Bottom.Minimum = 0;
            this.graph.Axes.Bottom.MinimumOffset = 1;
            this.graph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.MinorTicks.Length = 1;
            this.graph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.Ticks.Length = 3;
            this.graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Title.Caption = "aaaaa";
            this.graph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Bottom.Title.Font.Shadow.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(104)))), ((int)(((byte)(104)))), ((int)(((byte)(104)))));
            this.graph.Axes.Bottom.Title.Font.Shadow.Width = -100;
            this.graph.Axes.Bottom.Title.Font.Size = 9;
            this.graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Bottom.Title.Lines = new string[] {
        "aaaaa"};
            this.graph.Axes.Depth.Automatic = false;
            this.graph.Axes.Depth.AutomaticMaximum = false;
            this.graph.Axes.Depth.AutomaticMinimum = false;
            this.graph.Axes.Depth.AxisPen.Width = 1;
            this.graph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Depth.Labels.Font.Size = 9;
            this.graph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Labels.Separation = 1;
            this.graph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graph.Axes.Depth.Maximum = 100;
            this.graph.Axes.Depth.MaximumOffset = 1;
            this.graph.Axes.Depth.Minimum = 0;
            this.graph.Axes.Depth.MinimumOffset = 1;
            this.graph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.MinorTicks.Length = 1;
            this.graph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Depth.RelativePosition = 1;
            this.graph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.Ticks.Length = 3;
            this.graph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Depth.Title.Font.Size = 9;
            this.graph.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Automatic = false;
            this.graph.Axes.DepthTop.AutomaticMaximum = false;
            this.graph.Axes.DepthTop.AutomaticMinimum = false;
            this.graph.Axes.DepthTop.AxisPen.Width = 1;
            this.graph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.DepthTop.Labels.Font.Size = 9;
            this.graph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Labels.Separation = 1;
            this.graph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graph.Axes.DepthTop.Maximum = 100;
            this.graph.Axes.DepthTop.MaximumOffset = 1;
            this.graph.Axes.DepthTop.Minimum = 0;
            this.graph.Axes.DepthTop.MinimumOffset = 1;
            this.graph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.MinorTicks.Length = 1;
            this.graph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.Ticks.Length = 3;
            this.graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.DepthTop.Title.Font.Size = 9;
            this.graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Automatic = false;
            this.graph.Axes.Left.AutomaticMaximum = false;
            this.graph.Axes.Left.AutomaticMinimum = false;
            this.graph.Axes.Left.AxisPen.Width = 1;
            this.graph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Left.Labels.Font.Size = 9;
            this.graph.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Labels.Separation = 1;
            this.graph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Left.Maximum = 100;
            this.graph.Axes.Left.MaximumOffset = 1;
            this.graph.Axes.Left.Minimum = 0;
            this.graph.Axes.Left.MinimumOffset = 1;
            this.graph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.MinorTicks.Length = 1;
            this.graph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.Ticks.Length = 3;
            this.graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Left.Title.Font.Size = 9;
            this.graph.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Automatic = false;
            this.graph.Axes.Right.AutomaticMaximum = false;
            this.graph.Axes.Right.AutomaticMinimum = false;
            this.graph.Axes.Right.AxisPen.Width = 1;
            this.graph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Right.Labels.Font.Size = 9;
            this.graph.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Labels.Separation = 1;
            this.graph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Right.Maximum = 100;
            this.graph.Axes.Right.MaximumOffset = 1;
            this.graph.Axes.Right.Minimum = 0;
            this.graph.Axes.Right.MinimumOffset = 1;
            this.graph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.MinorTicks.Length = 1;
            this.graph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Right.RelativePosition = 1;
            this.graph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.Ticks.Length = 3;
            this.graph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Right.Title.Font.Size = 9;
            this.graph.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Visible = false;
            this.graph.Axes.Top.Automatic = false;
            this.graph.Axes.Top.AutomaticMaximum = false;
            this.graph.Axes.Top.AutomaticMinimum = false;
            this.graph.Axes.Top.AxisPen.Width = 1;
            this.graph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Top.Labels.Font.Size = 9;
            this.graph.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Labels.Separation = 1;
            this.graph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Top.Maximum = 100;
            this.graph.Axes.Top.MaximumOffset = 1;
            this.graph.Axes.Top.Minimum = 0;
            this.graph.Axes.Top.MinimumOffset = 1;
            this.graph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.MinorTicks.Length = 1;
            this.graph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Top.RelativePosition = 1;
            this.graph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.Ticks.Length = 3;
            this.graph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Axes.Top.Title.Font.Size = 9;
            this.graph.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Visible = false;
            this.graph.BackColor = System.Drawing.Color.Transparent;
            this.graph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.Panel;
            this.graph.CanMovePosLabelToHorizon = false;
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Footer.Bevel.StringColorTwo = "FF808080";
            this.graph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Header.Bevel.StringColorTwo = "FF808080";
            this.graph.Header.Bottom = 0;
            this.graph.Header.CustomPosition = true;
            this.graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Header.Left = 0;
            this.graph.Header.Lines = new string[0];
            this.graph.Header.Right = 0;
            this.graph.Header.Top = -38;
            this.graph.Header.Visible = false;
            this.graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.Legend.Title.TextAlign = System.Drawing.StringAlignment.Center;
            this.graph.Legend.Visible = false;
            this.graph.Location = new System.Drawing.Point(0, 38);
            this.graph.Name = "graph";
            this.graph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Panel.Bevel.StringColorTwo = "FF808080";
            this.graph.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
            this.graph.Panel.Brush.Gradient.Visible = false;
            this.graph.Panel.MarginBottom = 81;
            this.graph.Panel.MarginLeft = 6;
            this.graph.Panel.MarginRight = 6;
            this.graph.Panel.MarginTop = 12;
            this.graph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graph.Panel.Transparent = true;
            this.graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Right;
            this.graph.ShowPosLabel = true;
            this.graph.Size = new System.Drawing.Size(1280, 444);
            this.graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            this.graph.TabIndex = 0;
            this.graph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graph.Walls.Back.Brush.Gradient.Visible = false;
            this.graph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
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
            this.graph.ClickSeries += new Steema.TeeChart.TChart.SeriesEventHandler(this.graph_ClickSeries);
            this.graph.MouseMove += new System.Windows.Forms.MouseEventHandler(this.graph_MouseMove);
            // lpOption
            this.lpOption.Controls.Add(this.linerPanel1);
            this.lpOption.Controls.Add(this.linerPanelSeparator1);
            this.lpOption.Controls.Add(this.lpOperationOff);
            this.lpOption.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpOption.Header.FontSize = 0F;
            this.lpOption.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpOption.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpOption.Header.Text = "";
            this.lpOption.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpOption.Header.Visible = false;
            this.lpOption.Header.Width = 150;
            this.lpOption.Location = new System.Drawing.Point(0, 0);
            this.lpOption.Name = "lpOption";
            this.lpOption.Padding = new System.Windows.Forms.Padding(1);
            this.lpOption.Size = new System.Drawing.Size(1280, 38);
            this.lpOption.TabIndex = 1;
            this.lpOption.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpOption.UnderlineVisible = false;
            // linerPanel1
            this.linerPanel1.AutoSize = true;
            this.linerPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel1.Controls.Add(this.btnCustomOccupancy);
            this.linerPanel1.Controls.Add(this.blnIsCustomOccupancy);
            this.linerPanel1.Controls.Add(this.panel2);
            this.linerPanel1.Controls.Add(this.label3);
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.lpOption.SetHorizontalDock(this.linerPanel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanel1.Location = new System.Drawing.Point(321, 1);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(414, 36);
            this.linerPanel1.TabIndex = 3;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            this.lpOption.SetVerticalDock(this.linerPanel1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // btnCustomOccupancy
            this.btnCustomOccupancy.AutoSize = true;
            this.btnCustomOccupancy.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnCustomOccupancy.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCustomOccupancy.BackgroundImage")));
            this.btnCustomOccupancy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCustomOccupancy.BackgroundSize = Ralvero.Common.UI.EnlargeSize.Normal;
            this.btnCustomOccupancy.DisabledImage = null;
            this.btnCustomOccupancy.EnabledImage = null;
            this.btnCustomOccupancy.FillColor = System.Drawing.Color.Transparent;
            this.btnCustomOccupancy.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnCustomOccupancy, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnCustomOccupancy.Location = new System.Drawing.Point(346, 5);
            this.btnCustomOccupancy.Name = "btnCustomOccupancy";
            this.btnCustomOccupancy.Size = new System.Drawing.Size(65, 26);
            this.btnCustomOccupancy.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnCustomOccupancy.TabIndex = 3;
            this.btnCustomOccupancy.Text = "||設定||";
            this.btnCustomOccupancy.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnCustomOccupancy, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.btnCustomOccupancy.Click += new System.EventHandler(this.btnCustomOccupancy_Click);
            // blnIsCustomOccupancy
            this.blnIsCustomOccupancy.AutoSize = true;
            this.blnIsCustomOccupancy.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.blnIsCustomOccupancy.FalseText = "||稼働率||";
            this.linerPanel1.SetHorizontalDock(this.blnIsCustomOccupancy, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.blnIsCustomOccupancy.IsVertical = false;
            this.blnIsCustomOccupancy.Location = new System.Drawing.Point(113, 8);
            this.blnIsCustomOccupancy.Name = "blnIsCustomOccupancy";
            this.blnIsCustomOccupancy.ReversArrange = true;
            this.blnIsCustomOccupancy.Size = new System.Drawing.Size(233, 20);
            this.blnIsCustomOccupancy.Style = Ralvero.Common.UI.BoolBoxStyle.DressUpRadioButton;
            this.blnIsCustomOccupancy.TabIndex = 1;
            this.blnIsCustomOccupancy.TrueText = "||カスタム占有率||";
            this.blnIsCustomOccupancy.Value = false;
            this.linerPanel1.SetVerticalDock(this.blnIsCustomOccupancy, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.blnIsCustomOccupancy.ValueChanged += new System.EventHandler(this.ctrl_Change);
            // panel2
            this.linerPanel1.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(103, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(10, 36);
            this.panel2.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // label3
            this.label3.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(0, 10);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(103, 16);
            this.label3.TabIndex = 0;
            this.label3.Text = "||折れ線グラフ||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // linerPanelSeparator1
            this.lpOption.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(291, 1);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 1;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(30, 36);
            this.linerPanelSeparator1.TabIndex = 4;
            this.lpOption.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // lpOperationOff
            this.lpOperationOff.AutoSize = true;
            this.lpOperationOff.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.lpOperationOff.Controls.Add(this.bolOffContain);
            this.lpOperationOff.Controls.Add(this.panel1);
            this.lpOperationOff.Controls.Add(this.label1);
            this.lpOperationOff.Header.FontSize = 0F;
            this.lpOperationOff.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpOperationOff.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpOperationOff.Header.Text = "";
            this.lpOperationOff.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpOperationOff.Header.Visible = false;
            this.lpOperationOff.Header.Width = 150;
            this.lpOption.SetHorizontalDock(this.lpOperationOff, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lpOperationOff.Location = new System.Drawing.Point(1, 1);
            this.lpOperationOff.Name = "lpOperationOff";
            this.lpOperationOff.Size = new System.Drawing.Size(290, 36);
            this.lpOperationOff.TabIndex = 2;
            this.lpOperationOff.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpOperationOff.UnderlineVisible = false;
            this.lpOption.SetVerticalDock(this.lpOperationOff, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // bolOffContain
            this.bolOffContain.AutoSize = true;
            this.bolOffContain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.bolOffContain.FalseText = "||含まない||";
            this.lpOperationOff.SetHorizontalDock(this.bolOffContain, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolOffContain.IsVertical = false;
            this.bolOffContain.Location = new System.Drawing.Point(113, 8);
            this.bolOffContain.Name = "bolOffContain";
            this.bolOffContain.ReversArrange = false;
            this.bolOffContain.Size = new System.Drawing.Size(174, 20);
            this.bolOffContain.Style = Ralvero.Common.UI.BoolBoxStyle.DressUpRadioButton;
            this.bolOffContain.TabIndex = 1;
            this.bolOffContain.TrueText = "||含む||";
            this.bolOffContain.Value = true;
            this.lpOperationOff.SetVerticalDock(this.bolOffContain, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.bolOffContain.ValueChanged += new System.EventHandler(this.ctrl_Change);
            // panel1
            this.lpOperationOff.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(103, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 36);
            this.panel1.TabIndex = 2;
            this.lpOperationOff.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // label1
            this.label1.AutoSize = true;
            this.lpOperationOff.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 10);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(103, 16);
            this.label1.TabIndex = 0;
            this.label1.Text = "||電源断状態||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpOperationOff.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // ctmMenu
            this.ctmMenu.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctmMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsmExcelOut,
            this.tsmGraphOut});
            this.ctmMenu.Name = "ctmMenu";
            this.ctmMenu.Size = new System.Drawing.Size(197, 52);
            // tsmExcelOut
            this.tsmExcelOut.Image = EvlaTix.KMV.Properties.Resources.Excel;
            this.tsmExcelOut.Name = "tsmExcelOut";
            this.tsmExcelOut.Size = new System.Drawing.Size(196, 24);
            this.tsmExcelOut.Text = "||EXCEL出力||";
            this.tsmExcelOut.Click += new System.EventHandler(this.tsmExcelOut_Click);
            // tsmGraphOut
            this.tsmGraphOut.Image = EvlaTix.KMV.Properties.Resources.BarGraphFile;
            this.tsmGraphOut.Name = "tsmGraphOut";
            this.tsmGraphOut.Size = new System.Drawing.Size(196, 24);
            this.tsmGraphOut.Text = "||グラフ画像出力||";
            this.tsmGraphOut.Click += new System.EventHandler(this.tsmGraphOut_Click);
            // editor1
            this.editor1.ConfigToCtl += new System.EventHandler(this.editor1_ConfigToCtl);
            this.editor1.CtlToConfig += new System.EventHandler(this.editor1_CtlToConfig);
            // OperationAggeregateView
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.pnlDbl);
            this.Name = "OperationAggeregateView";
            this.Controls.SetChildIndex(this.pnlDbl, 0);
            this.pnlDbl.ResumeLayout(false);
            this.pnlDbl.PerformLayout();
            this.lpOption.ResumeLayout(false);
            this.lpOption.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.lpOperationOff.ResumeLayout(false);
            this.lpOperationOff.PerformLayout();
            this.ctmMenu.ResumeLayout(false);
            this.ResumeLayout(false);

        }
    }
}

/*
 * Builds one dashboard chart on a TeeChart graph, plotting one fiscal year per X-axis slot. The
 * constructor sets up the axes, zoom and panning, legend, margins and fonts once. Init records the
 * chart type and sets the header and the legend, tick and grid visibility to match it. Draw
 * rebuilds every series from a DashboardData: it adds an invisible placeholder bar series that
 * puts the year labels on the X axis, then switches on Type to a routine that adds stacked bars
 * per impact level or a single line. Type must be set, normally through Init, before Draw.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio.TimeBasedMaintenance;
using Steema.TeeChart;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;
using BoolMixIn = Ralvero.Common.Data.BoolMixIn;
using DateTimeMixIn = Ralvero.Common.Data.DateTimeMixIn;
using DoubleMixIn = Ralvero.Common.Data.DoubleMixIn;
using IDictionaryMixIn = Ralvero.Common.Data.IDictionaryMixIn;
using IEnumerableMixIn = Ralvero.Common.Data.IEnumerableMixIn;
using IntMixIn = Ralvero.Common.Data.IntMixIn;
using IListMixIn = Ralvero.Common.Data.IListMixIn;
using KeyValuePairMixIn = Ralvero.Common.Data.KeyValuePairMixIn;
using StringMixIn = Ralvero.Common.Data.StringMixIn;


namespace EvlaTix.McMaintenanceDashboardPlugin.Ctrls
{
    public partial class DashBoardGraphCtrl : UserControl
    {
        public DashboardGraphType Type { get; set; }

        /// <summary>
        /// Base size 10 scaled by the forced rate, so a rate of 1.2 gives 12; headers use this plus
        /// 2.
        /// </summary>
        private float FontSize => 10 * Ralvero.Common.UI.ControlMixIn.ForcedFontSizeRate;

        public DashBoardGraphCtrl()
        {
            InitializeComponent();
            // In the designer, only the generated layout runs, with no Gui setup or chart
            // configuration.
            if (Program.IsDesignMode) return;
            KMLib.Controls.Gui.Init(this);

            this.graph.XAxis.Visible = true;
            this.graph.XAxis.Labels.MultiLine = true;
            this.graph.XAxis.Labels.Font.SizeFloat = this.FontSize;
            this.graph.YAxis.Visible = true;
            // The Y range is not automatic: each draw routine sets it through AdjustYAxis or
            // SetMinMax, and the minimum stays at 0.
            this.graph.YAxis.Automatic = false;
            this.graph.YAxis.Title.Font.SizeFloat = this.FontSize;
            this.graph.YAxis.Labels.Font.SizeFloat = this.FontSize;
            this.graph.YAxis.SetLimitMin(0);
            this.graph.Zoom.Allow = true;
            this.graph.Zoom.Animated = false;
            this.graph.Panning.Allow = ScrollModes.Both;
            this.graph.Panning.MouseButton = MouseButtons.Right;

            this.graph.Panel.MarginTop = 20;
            this.graph.Panel.MarginBottom = 20;
            this.graph.Panel.MarginLeft = 10;
            this.graph.Panel.MarginRight = 20;

            this.graph.Legend.Visible = true;
            this.graph.Legend.Alignment = LegendAlignments.Bottom;
            this.graph.Legend.Shadow.Visible = false;
            this.graph.Legend.Font.SizeFloat = this.FontSize;
            this.graph.Legend.ColumnWidthAuto = false;
            this.graph.Legend.Pen.Visible = false;

            // Legend items are listed in reverse series order, and the bar routines add impact
            // series in reverse of GetAllWithoutNone order.
            this.graph.Legend.Inverted = true;
            this.graph.Legend.ResizeChart = true;
            this.graph.Legend.VertMargin = 20;

            this.graph.SetAllFontName(ControlMixIn.ForcedFontName);
            this.graph.Refresh();

            // These assignments come after SetAllFontName, so each element listed here ends up
            // with ResString.FontName rather than the forced font.
            this.graph.Axes.Bottom.Labels.Font.Name = ResString.FontName;
            this.graph.Axes.Bottom.Title.Font.Name = ResString.FontName;
            this.graph.Axes.Depth.Labels.Font.Name = ResString.FontName;
            this.graph.Axes.Depth.Title.Font.Name = ResString.FontName;
            this.graph.Axes.DepthTop.Labels.Font.Name = ResString.FontName;
            this.graph.Axes.DepthTop.Title.Font.Name = ResString.FontName;
            this.graph.Axes.Left.Labels.Font.Name = ResString.FontName;
            this.graph.Axes.Left.Title.Font.Name = ResString.FontName;
            this.graph.Axes.Right.Labels.Font.Name = ResString.FontName;
            this.graph.Axes.Right.Title.Font.Name = ResString.FontName;
            this.graph.Axes.Top.Labels.Font.Name = ResString.FontName;
            this.graph.Axes.Top.Title.Font.Name = ResString.FontName;
            this.graph.Footer.Font.Name = ResString.FontName;
            this.graph.Header.Font.Name = ResString.FontName;
            this.graph.Legend.Font.Name = ResString.FontName;
            this.graph.Legend.Title.Font.Name = ResString.FontName;
            this.graph.SubFooter.Font.Name = ResString.FontName;
            this.graph.SubHeader.Font.Name = ResString.FontName;

            // The graph calls this back to build the position text shown for a point.
            this.graph.CreatePosStr = this.CreatePosStr;
        }

        /// <summary>
        /// Reads the labels and values under the point, parses each value as a double and reformats
        /// it with group separators and no decimals, e.g. "1234.6" becomes "1,235" under a culture
        /// that uses comma grouping.
        /// </summary>
        private string CreatePosStr(Point pt)
        {
            this.graph.CreatePosInfo(pt, out var labels, out var values);
            var formattedValues = values.Select(StringMixIn.ToDbl).Select(x => x.ToString("#,0")).ToList();
            var posStr = this.graph.JoinPosInfo(labels, formattedValues);
            return posStr;
        }

        public void Init(DashboardGraphType type)
        {
            Type = type;
            this.graph.Header.Visible = true;
            this.graph.Header.Font.SizeFloat = this.FontSize + 2;
            this.graph.Header.Text = type.GetName();
            this.graph.Header.TextAlign = StringAlignment.Center;
            // Stacked bar types show the impact legend and hide X ticks, minor ticks and grid;
            // line types show those ticks and that grid and hide the legend.
            this.graph.Legend.Visible = type.IsStackBarGraph();
            this.graph.XAxis.Ticks.Visible = type.IsStackBarGraph().Not();
            this.graph.XAxis.MinorTicks.Visible = type.IsStackBarGraph().Not();
            this.graph.XAxis.Grid.Visible = type.IsStackBarGraph().Not();
            this.graph.YAxis.Title.Caption = type.GetShortName(true);
        }

        public void Draw(DashboardData data)
        {
            this.graph.ResetZoom();
            this.graph.Series.Clear();

            var fiscalYears = data.FiscalYears.ToList(x => x.ToYYYY());
            // The transparent zero-height bars at x = 0..n-1 exist only so the X axis carries the
            // YYYY label of each fiscal year.
            this.graph.AddBarSeries(IntMixIn.Times(fiscalYears.Count), IntMixIn.Times(fiscalYears.Count, _ => 0), fiscalYears, Color.Transparent);
            // A half-unit margin on each side keeps the outer slots whole, e.g. 3 years gives -0.5
            // to 2.5.
            this.graph.XAxis.SetMinMax(-0.5, fiscalYears.Count - 0.5);

            switch (this.Type)
            {
                case DashboardGraphType.AccidentCountByImpact:
                    this.DrawForAccidentCountByImpact(data);
                    break;
                case DashboardGraphType.RepairMoneyByImpact:
                    this.DrawForRepairMoneyByImpact(data);
                    break;
                case DashboardGraphType.ActualManHoursByImpact:
                    this.DrawForActualManHoursByImpact(data);
                    break;
                case DashboardGraphType.MtbfAllImpact:
                    this.DrawForMtbfAllImpact(data);
                    break;
                case DashboardGraphType.MttrAllImpact:
                    this.DrawForMttrAllImpact(data);
                    break;
                case DashboardGraphType.AvailabilityAllImpact:
                    this.DrawForAvailabilityAllRank(data);
                    break;
                case DashboardGraphType.MtbfOnlyImpactAandB:
                    this.DrawForMtbfOnlyImpactAandB(data);
                    break;
                case DashboardGraphType.MttrOnlyImpactAandB:
                    this.DrawForMttrOnlyImpactAandB(data);
                    break;
                case DashboardGraphType.AvailabilityOnlyImpactAandB:
                    this.DrawForAvailabilityOnlyImpactAandB(data);
                    break;
                default:
                    // Any type without a draw routine throws.
                    throw new ArgumentOutOfRangeException();
            }
            // Lays out the new series first, so the legend items exist before their symbols are
            // widened; the second Refresh redraws with those changes.
            this.graph.Refresh();


            // Widens each legend symbol by 6 pixels, keeping its position and height.
            this.graph.Legend.Items.ForEach(x => x.SymbolRectangle = new Rectangle(x.SymbolRectangle.Location, Size.Add(x.SymbolRectangle.Size, new Size(6, 0))));
            // Ten fixed columns of width 15, since automatic column widths are turned off in the
            // constructor.
            this.graph.Legend.ColumnWidths = 10.Times(_ => 15).ToArray();
            // Applies the forced font again to the series and axes added by this draw.
            this.graph.SetAllFontName(ControlMixIn.ForcedFontName);
            this.graph.Refresh();
        }

        /// <summary>
        /// The overloads chain: years become slot indices 0..n-1 and YYYY labels, then the impact
        /// supplies the title and color.
        /// </summary>
        private Bar AddStackedBarSeries<T>(ImpactLevel impact, List<T> ys, List<DateTime> years)
            => this.AddStackedBarSeries(impact, IntMixIn.Times(ys.Count), ys, years.ToList(x => x.ToYYYY()));

        private Bar AddStackedBarSeries<T>(ImpactLevel impact, List<int> xs, List<T> ys, List<string> labels)
            => this.AddStackedBarSeries(impact.Name(), xs, ys, labels, impact.GetGraphColor());

        /// <summary>
        /// Each bar has a fully transparent border and 20% width, and is stacked onto the bars at
        /// the same x.
        /// </summary>
        private Bar AddStackedBarSeries<T>(string name, List<int> xs, List<T> ys, List<string> labels, Color color)
        {
            var bar = this.graph.AddBarSeries(xs, ys, labels, color);
            bar.Pen.Transparency = 100;
            bar.BarWidthPercent = 20;
            bar.Title = name;
            bar.MultiBar = MultiBars.Stacked;
            bar.ShowInLegend = true;
            return bar;
        }

        /// <summary>
        /// Used by the bar, MTBF and MTTR routines; the availability routines fix the range at 0 to
        /// 105 instead.
        /// </summary>
        private void AdjustYAxis()
            => this.graph.YAxis.AdjustMax(0.05, 0, double.NaN, false);

        private void DrawForAccidentCountByImpact(DashboardData data)
        {
            // One stacked series per impact level except None; an impact with no data gets an
            // empty dictionary, so every year uses ValueOrDefault's default.
            ListMixIn.ReverseList(ImpactLevelMixIn.GetAllWithoutNone()).ForEach(x =>
            {
                var accidentCounts = data.AccidentCounts.ValueOrDefault(x, new Dictionary<DateTime, int>());
                this.AddStackedBarSeries(x, data.FiscalYears.ToList(y => accidentCounts.ValueOrDefault(y)), data.FiscalYears);
            });
            this.AdjustYAxis();
        }

        /// <summary>
        /// Money can come in several units (the keys of Moneies), so each fiscal year gets cUnitNum
        /// adjacent slots, and unit i of year k sits at x = k * cUnitNum + i. With 3 years and 2
        /// units there are 6 slots, and year 1 unit 1 is x = 3.
        /// </summary>
        private void DrawForRepairMoneyByImpact(DashboardData data)
        {
            // Removes the placeholder added by Draw, along with any custom axes and line tools
            // left from an earlier draw.
            this.graph.Series.Clear();
            this.graph.Axes.Custom.Clear();
            this.graph.Tools.Clear();
            var cUnitNum = data.Moneies.Keys.Count;
            // The year text goes only on the first unit's slot, and every slot shows its unit name
            // on a second line; the labels must come out year-major to match the x formula below.
            var labels = data.FiscalYears.Product(data.Moneies.Keys.AndIndex()).ToList(x => { var (name, idx) = x.Item2; return (idx == 0 ? x.Item1.ToYYYY() ?? "" : "") + "\n" + name; });
            this.graph.AddBarSeries(IntMixIn.Times(labels.Count), IntMixIn.Times(labels.Count, _ => 0), labels, Color.Transparent);
            this.graph.XAxis.SetMinMax(-0.5, labels.Count - 0.5);
            // Draws faint dashed separators between year groups at (k + 1) * cUnitNum - 0.5, e.g.
            // 1.5 and 3.5 for 3 years and 2 units; none are drawn for a single unit.
            if (cUnitNum > 1)
                (data.FiscalYears.Count - 1).Times(x => (x + 1.0) * cUnitNum - 0.5).ForEach(x => this.graph.XAxis.AddLineTool(x, ColorMixIn.ChangeA(Color.Silver, 32)).Pen.Style = DashStyle.Dash);
            // The shared Y axis is hidden because every unit gets its own custom vertical axis
            // below.
            this.graph.YAxis.Visible = false;
            data.Moneies.AndIndex().ToList().ForEach(x =>
            {
                var ((name, moneiesByYearsByImpacts), i) = x;
                var axis = this.graph.AddAxis();
                axis.Init();
                axis.SetZoomable(true);
                axis.AxisPen.Color = Gui.GraphLineColor;
                // Only the first axis title carries the graph's short name, and titles are shown
                // only when there is more than one unit.
                axis.Title.Caption = (i == 0 ? Type.GetShortName() : "") + name.AddBracket("[");
                axis.Title.Visible = cUnitNum > 1;
                axis.Title.Font.SizeFloat = this.FontSize;
                axis.Labels.Font.SizeFloat = this.FontSize;
                axis.Title.Font.Color = Gui.GraphTextColor;
                axis.Title.Angle = 90;
                axis.PositionUnits = PositionUnits.Pixels;
                // Axes are stacked 50 pixels apart to the left, and the last unit sits at offset
                // 0; with 2 units, unit 0 is at -50. MarginLeft at the end makes room for them.
                axis.RelativePosition = -50 * (cUnitNum - i - 1);
                axis.Labels.Angle = 90;
                axis.Labels.ValueFormat = "#,0.####";

                ListMixIn.ReverseList(ImpactLevelMixIn.GetAllWithoutNone()).ForEach(impact =>
                {
                    var moneiesByYears = moneiesByYearsByImpacts.ValueOrDefault(impact, new Dictionary<DateTime, double>());
                    var ysMoney = data.FiscalYears.ToList(y => moneiesByYears.ValueOrDefault(y));
                    // The x slots of this unit for each year.
                    var xs = ysMoney.Count.Times(y => y * cUnitNum + i).ToList();
                    var xyDic = xs.Zip(ysMoney).ToDictionary(xy => xy.Item1, xy => xy.Item2);
                    // Spreads the unit's values over all slots; slots of other units fall back to
                    // ValueOrDefault's default.
                    var ys = labels.Count.Times(y => xyDic.ValueOrDefault(y)).ToList();
                    var bar = this.AddStackedBarSeries(impact, IntMixIn.Times(labels.Count), ys, labels);
                    bar.CustomVertAxis = axis;
                    // Only the first unit's series appear in the legend, so each impact is listed
                    // once.
                    bar.ShowInLegend = i == 0;
                    // Scales the 20% width by the unit count, e.g. 40% for 2 units.
                    bar.BarWidthPercent *= cUnitNum;
                });
                var maxMoney = data.MaxMoneies.ValueOrDefault(name);
                axis.SetLimitMin(0);
                // The top is 5% above the unit's maximum, or 1 when that maximum is nearly zero,
                // so the axis never has a zero span.
                axis.SetMinMax(0, maxMoney.Nearly0() ? 1 : maxMoney * 1.05);
            });
            this.graph.Panel.MarginLeft = 50 * cUnitNum;
        }

        private void DrawForActualManHoursByImpact(DashboardData data)
        {
            ListMixIn.ReverseList(ImpactLevelMixIn.GetAllWithoutNone()).ForEach(x =>
            {
                var actualManHours = data.ActualManHours.ValueOrDefault(x, new Dictionary<DateTime, double>());
                this.AddStackedBarSeries(x, data.FiscalYears.ToList(y => actualManHours.ValueOrDefault(y)), data.FiscalYears);
            });
            this.AdjustYAxis();
        }

        private void DrawForMtbfAllImpact(DashboardData data)
        {
            // Years without an entry use ReliabilityParam(0, 0, 0).
            var ys = data.FiscalYears.ToList(x => data.ReliabilityParamsAllImpact.ValueOrDefault(x, new ReliabilityParam(0, 0, 0)).Mtbf);
            this.AddLineSeries(ys);
            this.AdjustYAxis();
        }

        private void DrawForMttrAllImpact(DashboardData data)
        {
            // MTTR reads its own ForMttr dictionary rather than the one used for MTBF and
            // availability.
            var ys = data.FiscalYears.ToList(x => data.ReliabilityParamsAllImpactForMttr.ValueOrDefault(x, new ReliabilityParam(0, 0, 0)).Mttr);
            this.AddLineSeries(ys);
            this.AdjustYAxis();
        }

        private void DrawForAvailabilityAllRank(DashboardData data)
        {
            var ys = data.FiscalYears.ToList(x => data.ReliabilityParamsAllImpact.ValueOrDefault(x, new ReliabilityParam(0, 0, 0)).Availability);
            this.AddLineSeries(ys);
            // Fixed range leaving 5 above 100 for headroom.
            this.graph.YAxis.SetMinMax(0, 105);
        }

        private void DrawForMtbfOnlyImpactAandB(DashboardData data)
        {
            var ys = data.FiscalYears.ToList(x => data.ReliabilityParamsOnlyImpactAandB.ValueOrDefault(x, new ReliabilityParam(0, 0, 0)).Mtbf);
            this.AddLineSeries(ys);
            this.AdjustYAxis();
        }

        private void DrawForMttrOnlyImpactAandB(DashboardData data)
        {
            var ys = data.FiscalYears.ToList(x => data.ReliabilityParamsOnlyImpactAandBForMttr.ValueOrDefault(x, new ReliabilityParam(0, 0, 0)).Mttr);
            this.AddLineSeries(ys);
            this.AdjustYAxis();
        }

        private void DrawForAvailabilityOnlyImpactAandB(DashboardData data)
        {
            var ys = data.FiscalYears.ToList(x => data.ReliabilityParamsOnlyImpactAandB.ValueOrDefault(x, new ReliabilityParam(0, 0, 0)).Availability);
            this.AddLineSeries(ys);
            this.graph.YAxis.SetMinMax(0, 105);
        }

        /// <summary>
        /// Adds one line in the first graph color over slots 0..n-1, and NaN values become nulls so
        /// they show as gaps.
        /// </summary>
        private void AddLineSeries<T>(List<T> ys)
        {
            var line = this.graph.AddLineSeries(IntMixIn.Times(ys.Count), ys, Gui.GetGraphColor(0));
            line.LinePen.Width = 2;
            line.LinePen.Style = DashStyle.Solid;
            line.TreatNaNAsNull = true;
            line.SetNullIfNaN();

            // A single value has no segment to draw, so only then a circle marker series of 4
            // pixels is added at that point.
            if (ys.Count != 1)
                return;
            var point = this.graph.AddPointsSeries(IntMixIn.Times(ys.Count), ys, Gui.GetGraphColor(0));
            point.Pointer.Pen.Color = Gui.GetGraphColor(0);
            point.Pointer.Style = PointerStyles.Circle;
            point.Pointer.HorizSize = 4;
            point.Pointer.VertSize = 4;
            point.TreatNaNAsNull = true;
            point.SetNullIfNaN();
        }
    }
}

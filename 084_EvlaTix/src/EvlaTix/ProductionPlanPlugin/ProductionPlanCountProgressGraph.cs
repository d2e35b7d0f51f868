/*
 * Draws a chart comparing planned and corrected finished counts for one production plan across the
 * dates in the plan list's config. Each series is placed at a date's index, and every series is
 * labelled with a "yymmdd" plus weekday string. The chart shows two side-by-side bars per date
 * from the plan's own items, and two lighter lines from the plan's accumulation items. Draw clears
 * the graph first, adds the four series, then fixes the axes and refreshes. Titles come from
 * resource strings under the shared "ProductionPlanGraphBase" key.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.AzureDb;
using GalleVio.ProductionPlans;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Drawing;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

namespace EvlaTix.ProductionPlanPlugin
{
    class ProductionPlanCountProgressGraph : ProductionPlanGraphBase
    {
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override string Name {
            get {
                return ResStr(12);
            }
        }

        public override void Draw(
            ProductionPlanList plans,
            IDateProductionPlanItemList plan)
        {
            // Clearing first keeps a redraw from adding the new series on top of those from the
            // previous plan.
            Graph.Series.Clear();

            var dates = plans.Config.GetDates();
            var datesStr = dates.Select(
                x => string.Format(
                    "{0}\n{1:ddd}",
                    x.ToYYMMDD(false),
                    x))
                .ToList();
            // Points are positioned by date index, so the x values run 0 to Count-1 and the date
            // text is carried only in the labels.
            var indices = dates.Indexes().ToList();
            var barItems = plan.Items;
            // A date with no item in the plan plots as a 0 bar rather than a gap.
            var values = dates.Select(date => barItems.ValueOrDefault(date)?.PlanCount ?? 0)
                .ToList();
            var bar = Graph.AddBarSeries(indices, values, datesStr, Color.DodgerBlue);
            // SideAll sets the planned and finished bars next to each other at each index instead
            // of stacking them.
            bar.MultiBar = MultiBars.SideAll;
            bar.Pen.Visible = false;
            bar.Pen.Transparency = 100;
            bar.BarWidthPercent = 80;
            bar.SetNullIfNaN();
            bar.Title = ResStr(13);
            bar.ShowInLegend = true;

            values = dates.Select(date => barItems.ValueOrDefault(date)?.CorrectedFinishCount ?? 0)
                .ToList();
            var actualBar = Graph.AddBarSeries(
                indices,
                values,
                datesStr,
                Color.Lime);
            actualBar.MultiBar = MultiBars.SideAll;
            actualBar.Pen.Visible = false;
            actualBar.Pen.Transparency = 100;
            actualBar.BarWidthPercent = 80;
            actualBar.SetNullIfNaN();
            actualBar.Title = ResStr(2);
            actualBar.ShowInLegend = true;

            var lineItems = plan.CreateAllAccumulationItems();
            // Unlike the bars, a date with no accumulation item becomes NaN here, so that point is
            // treated as null.
            var values2 = dates.Select(date => (double?)lineItems.ValueOrDefault(date)?.PlanCount ?? double.NaN)
                .ToList();
            // When every value is near zero, the whole series is replaced by NaN, so an empty
            // accumulation shows no line rather than a flat line at 0.
            if (values2.All(x => x.Nearly0())) {
                values2 = values2.ToList(e => double.NaN);
            }
            var line = Graph.AddLineSeries(
                indices,
                values2,
                Color.DodgerBlue.Blend(Color.White, 0.5));
            line.LinePen.Width = 2;
            line.SetNullIfNaN();
            line.TreatNaNAsNull = true;
            line.Title = ResStr(14);
            line.ShowInLegend = true;

            var values3 = dates.Select(date => (double?)lineItems.ValueOrDefault(date)?.CorrectedFinishCount ?? double.NaN)
                .ToList();
            if (values3.All(x => x.Nearly0())) {
                values3 = values3.ToList(e => double.NaN);
            }
            var actualLine = Graph.AddLineSeries(
                indices,
                values3,
                Color.Lime.Blend(Color.White, 0.5));
            actualLine.LinePen.Width = 2;
            actualLine.SetNullIfNaN();
            actualLine.TreatNaNAsNull = true;
            actualLine.Title = ResStr(15);
            actualLine.ShowInLegend = true;

            Graph.XAxis.Automatic = false;
            // The range from -1 to Count leaves one empty slot on each side; for example, 7 dates
            // sit at 0..6 and the axis runs from -1 to 7.
            Graph.XAxis.Minimum = -1;
            Graph.XAxis.Maximum = dates.Count;
            Graph.YAxis.Title.Text = ResStr(4);
            Graph.YAxis.AdjustMax(0.1);
            Graph.Legend.Visible = true;
            Graph.Refresh();
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("ProductionPlanGraphBase", no);
        }
    }
}

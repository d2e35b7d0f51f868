/*
 * Draws a stacked bar chart of minutes per date for one production plan. Each date gets three
 * segments, stacked in this order: the finish minutes passed through ToUnder with the plan
 * minutes, then the remaining minutes, then the over minutes. Dates come from the plan list's
 * config and are plotted by index, with "yymmdd" plus weekday labels. Draw clears the old series,
 * adds the three bars, then fixes the axes and legend and refreshes.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.AzureDb;
using GalleVio.ProductionPlans;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Drawing;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

namespace EvlaTix.ProductionPlanPlugin
{
    class ProductionPlanTimeGraph : ProductionPlanGraphBase
    {
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override string Name {
            get {
                return ResStr(5);
            }
        }

        public override void Draw(
            ProductionPlanList plans,
            IDateProductionPlanItemList plan)
        {
            Graph.Series.Clear();

            var dates = plans.Config.GetDates();
            var datesStr = dates.Select(
                x => string.Format(
                    "{0}\n{1:ddd}",
                    x.ToYYMMDD(false),
                    x))
                .ToList();
            var indices = dates.Indexes().ToList();
            var items = plan.Items;

            // A date missing from the items contributes 0 to the stack, the same as the
            // ValueOrDefault lookups below.
            var values = dates.Select(
                date => items.ContainsKey(date) 
                    ? items[date].FinishMinute.ToUnder(items[date].PlanMinute)
                    : 0.0)
                .ToList();
            var bar = Graph.AddBarSeries(indices, values, datesStr, Color.Lime);
            // With Stack, each series sits on the previous one, so a bar's total height is the sum
            // of the three values for that date.
            bar.MultiBar = MultiBars.Stack;
            bar.Pen.Visible = false;
            bar.BarWidthPercent = 50;
            bar.Title = ResStr(6);
            bar.ShowInLegend = true;

            values = dates.Select(
                date => items.ValueOrDefault(date)?.RemainingMinute ?? 0.0)
                .ToList();
            bar = Graph.AddBarSeries(indices, values, datesStr, Color.DodgerBlue);
            bar.MultiBar = MultiBars.Stack;
            bar.Pen.Visible = false;
            bar.BarWidthPercent = 50;
            bar.Title = ResStr(7);
            bar.ShowInLegend = true;

            values = dates.Select(
                date => items.ValueOrDefault(date)?.OverMinute ?? 0.0)
                .ToList();
            bar = Graph.AddBarSeries(indices, values, datesStr, Color.Red);
            bar.MultiBar = MultiBars.Stack;
            bar.Pen.Visible = false;
            bar.BarWidthPercent = 50;
            bar.Title = ResStr(8);
            bar.ShowInLegend = true;

            Graph.XAxis.Automatic = false;
            Graph.XAxis.Minimum = -1;
            // The range from -1 to Count gives one slot of margin on each side of the index range
            // 0..Count-1.
            Graph.XAxis.Maximum = dates.Count;
            Graph.YAxis.Title.Text = ResStr(9);
            Graph.YAxis.AdjustMax(0.1);
            // An inverted legend lists the series in reverse order of addition, so the last-added
            // segment comes first.
            Graph.Legend.Inverted = true;
            Graph.Legend.Visible = true;
            Graph.Refresh();
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("ProductionPlanGraphBase", no);
        }
    }
}

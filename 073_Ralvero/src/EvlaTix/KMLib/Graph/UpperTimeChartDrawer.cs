using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using Ralvero.Common.UI;
using Steema.TeeChart.Styles;

namespace EvlaTix.KMLib.Graph
{
    /// <summary>
    /// Draws a machine's day of operations as a time chart across the top of a chart whose X axis
    /// is the time of day (0 to 1 day) and whose Y axis runs 0 to 100: a bar per operation in its
    /// type's colour from 100 down by Height, and the alarms as a thin red band below it.
    /// </summary>
    public class UpperTimeChartDrawer
    {
        readonly TChartEx graph;

        public UpperTimeChartDrawer(TChartEx graph)
        {
            this.graph = graph;
        }

        /// <summary>After each draw (the bars' texts depend on the scale)</summary>
        public event EventHandler ChartDrawn = (s, e) => { };

        /// <summary>The bars' height in Y units</summary>
        public double Height { get; set; } = 15;
        public bool AlarmVisible { get; set; }
        /// <summary>The day the X axis starts at</summary>
        public DateTime BeginDate { get; set; }
        /// <summary>The lowest Y the chart shows (what the caller draws below the time chart)</summary>
        public double CustomYAxisMin { get; set; }

        List<Operation.Operation> Operations { get; set; } = new List<Operation.Operation>();
        List<McAlarm> Alarms { get; set; } = new List<McAlarm>();

        double X(DateTime date) => (date - BeginDate).ToDateTimeForTChart().ToDblForTChart();

        /// <summary>Draws the operations and alarms anew</summary>
        public void Refresh(List<Operation.Operation> operations, List<McAlarm> alarms)
        {
            Operations = operations ?? new List<Operation.Operation>();
            Alarms = alarms ?? new List<McAlarm>();
            RefreshAxisAndGraph();
        }

        /// <summary>Redraws the bars within the current X range, and keeps the Y axis at [CustomYAxisMin, 100]</summary>
        public void RefreshAxisAndGraph()
        {
            foreach (var s in graph.Series.Cast<Series>().Where(x => x.Tag is Operation.Operation || x.Tag is McAlarm).ToList())
            {
                graph.Series.Remove(s);
            }
            foreach (var ope in Operations)
            {
                graph.AddShape(X(ope.BeginDate), 100, X(ope.EndDate), 100 - Height, ope.Type.GraphColor()).Tag = ope;
            }
            if (AlarmVisible)
            {
                foreach (var alarm in Alarms)
                {
                    graph.AddShape(X(alarm.BeginDate), 100 - Height, X(alarm.EndDate), 100 - Height * 1.5, Color.Red).Tag = alarm;
                }
            }
            graph.YAxis.Minimum = CustomYAxisMin;
            graph.YAxis.Maximum = 100;
            ChartDrawn(this, EventArgs.Empty);
        }
    }
}

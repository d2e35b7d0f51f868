using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMVL.CalcSchedules;
using EvlaTix.OperationForecastPlugin.Schedules;

namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    /// <summary>
    /// A machine's forecast schedule as a band under its row: each slot (work, pause) of the
    /// sequence's McIdSchedulePair from ChartMinHour before now to ChartMaxHour after, in its
    /// operation's colour, with a line at now.
    /// </summary>
    public class ScheduleChartCtrl : UserControl
    {
        List<ScheduleInfo> _schedules = new List<ScheduleInfo>();

        /// <summary>The time at the left edge</summary>
        public DateTime ChartMinDate { get; set; }
        /// <summary>The time at the right edge</summary>
        public DateTime ChartMaxDate { get; set; }

        public void Init()
        {
            DoubleBuffered = true;
            BackColor = Color.FromArgb(64, 64, 64);
        }

        internal void Draw(OperationForecastSeq seq, McIdInfo id)
        {
            var now = DateTime.Now;
            ChartMinDate = now.AddHours(-(seq?.ChartMinHour ?? 0));
            ChartMaxDate = now.AddHours(seq?.ChartMaxHour ?? 0);
            _schedules = (id.IsValidKey ? seq?.McIdSchedulePair.ValueOrDefault(id) : null) ?? new List<ScheduleInfo>();
            Invalidate();
        }

        float X(DateTime date) => (float)((date - ChartMinDate).TotalMinutes / (ChartMaxDate - ChartMinDate).TotalMinutes * Width);

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (ChartMaxDate <= ChartMinDate) return;
            foreach (var s in _schedules)
            {
                var x1 = Math.Max(0, X(s.ProcessStart));
                var x2 = Math.Min(Width, X(s.ProcessEnd));
                if (x2 <= x1) continue;
                using (var brush = new SolidBrush(s.ScheduleOperation.GraphColor()))
                {
                    e.Graphics.FillRectangle(brush, x1, Height * 0.2f, x2 - x1, Height * 0.6f);
                }
            }
            e.Graphics.DrawLine(Pens.Red, X(DateTime.Now), 0, X(DateTime.Now), Height);
        }
    }
}

using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>The values the histogram shows: the OK and NG items' largest abnormality, and the threshold it sets</summary>
    internal interface IConfusionHistogramResult
    {
        double Threshold { get; set; }
        int Count { get; }
        List<double> OkValues { get; }
        List<double> NgValues { get; }
    }

    /// <summary>
    /// The histogram of the OK and NG items' values (Bins classes from 0 to the largest value) with the threshold as a
    /// line; a click on the chart moves the threshold there.
    /// </summary>
    internal class ConfusionHistogram : UserControl
    {
        public Func<IConfusionHistogramResult> GetResult { get; set; }

        public string XTitle { get => Chart.Axes.Bottom.Title.Text; set => Chart.Axes.Bottom.Title.Text = value; }

        const int Bins = 20;

        internal TChart Chart { get; } = new TChart { Dock = DockStyle.Fill };
        internal Bar OkSeries { get; } = new Bar { Title = "OK", Color = Color.SeaGreen };
        internal Bar NgSeries { get; } = new Bar { Title = "NG", Color = Color.IndianRed };
        readonly ColorLine thresholdLine = new ColorLine();

        public ConfusionHistogram()
        {
            Chart.Series.Add(OkSeries);
            Chart.Series.Add(NgSeries);
            thresholdLine.Axis = Chart.Axes.Bottom;
            Chart.Tools.Add(thresholdLine);
            Chart.MouseClick += (s, e) =>
            {
                var result = GetResult?.Invoke();
                if (result == null) { return; }
                result.Threshold = Math.Max(0, Chart.Axes.Bottom.CalcPosPoint(e.X));
                Draw();
            };
            Controls.Add(Chart);
        }

        public void Draw()
        {
            var result = GetResult?.Invoke();
            if (result == null) { return; }
            var max = result.OkValues.Concat(result.NgValues).Append(result.Threshold).DefaultIfEmpty(1).Max();
            var width = (max <= 0 ? 1 : max) * 1.05 / Bins;
            foreach (var (series, values) in new[] { (OkSeries, result.OkValues), (NgSeries, result.NgValues) })
            {
                series.Clear();
                for (var i = 0; i < Bins; i++)
                {
                    series.Add((i + 0.5) * width, values.Count(x => (int)Math.Min(Bins - 1, x / width) == i));
                }
            }
            thresholdLine.Value = result.Threshold;
            Chart.Invalidate();
        }
    }
}

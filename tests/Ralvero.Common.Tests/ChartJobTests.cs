using System;
using System.Collections.Generic;
using System.Drawing;
using Ralvero.Common.UI;
using Xunit;

namespace Ralvero.Common.Tests
{
    public class ChartJobTests
    {
        static bool HasPixelNear(Bitmap bmp, Color color)
        {
            for (int y = 0; y < bmp.Height; ++y)
                for (int x = 0; x < bmp.Width; ++x)
                {
                    var p = bmp.GetPixel(x, y);
                    if (Math.Abs(p.R - color.R) + Math.Abs(p.G - color.G) + Math.Abs(p.B - color.B) < 30) { return true; }
                }
            return false;
        }

        [Fact]
        public void TChartExDrawsItsTwoLineSeries()
        {
            using (var chart = new TChartEx { Size = new Size(400, 300) })
            {
                // No legend: its colour swatches would show the colours without the lines.
                chart.Legend.Visible = false;
                var xs = new List<int> { 0, 1, 2, 3, 4 };
                chart.AddLineSeries(xs, new List<double> { 1, 3, 2, 5, 4 }, Color.FromArgb(230, 20, 20)).LinePen.Width = 3;
                chart.AddLineSeries(xs, new List<double> { 6, 7, 9, 8, 10 }, Color.FromArgb(20, 20, 230)).LinePen.Width = 3;

                using (var bmp = chart.CreateBitmap())
                {
                    Assert.Equal(new Size(400, 300), bmp.Size);
                    Assert.True(HasPixelNear(bmp, Color.FromArgb(230, 20, 20)));
                    Assert.True(HasPixelNear(bmp, Color.FromArgb(20, 20, 230)));
                }
            }
        }

        [Fact]
        public void AdjustMaxFixesTheMinimumAndPadsTheDataMaximum()
        {
            using (var chart = new TChartEx())
            {
                chart.AddLineSeries(new[] { 0, 1, 2 }, new[] { 10D, 50D, 30D }, Color.Red);

                // Minimum 0, maximum 50 plus a tenth of the 0..50 span.
                chart.YAxis.AdjustMax(0.1);
                Assert.False(chart.YAxis.Automatic);
                Assert.Equal(0D, chart.YAxis.Minimum, 6);
                Assert.Equal(55D, chart.YAxis.Maximum, 6);

                // The data below the fixed minimum: no span left, so the axis is min..min+1.
                chart.YAxis.AdjustMax(0.1, 60D);
                Assert.Equal(60D, chart.YAxis.Minimum, 6);
                Assert.Equal(61D, chart.YAxis.Maximum, 6);
            }
        }
    }
}

using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;
using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// One trend of a learning item on the detail page: the abnormality over the item's time of the whole item (ChIndex -1)
    /// or of a channel, with the threshold line, the item's data column of the channel where its CSV is given, and the NG
    /// spans (where the whole item's abnormality reaches the threshold) as red bands.
    /// </summary>
    internal class LearningResultTrendGraph : UserControl
    {
        public int ChIndex { get; private set; } = -1;

        /// <summary>The spans (in the item's time) judged NG; the whole item's graph finds them, the others are given them</summary>
        public List<Range<double>> NgXRanges { get; set; } = new List<Range<double>>();

        internal TChart Chart { get; } = new TChart { Dock = DockStyle.Fill };
        internal Line AbnormalSeries { get; } = new Line { Color = Color.RoyalBlue };
        internal Line DataSeries { get; } = new Line { Color = Color.Gray, VertAxis = VerticalAxis.Right };

        LearningResult Result;
        LearningItem Item;
        Csv DataCsv;

        public LearningResultTrendGraph()
        {
            Chart.Legend.Visible = false;
            Chart.Series.Add(AbnormalSeries);
            Chart.Series.Add(DataSeries);
            Controls.Add(Chart);
        }

        public void Set(LearningResult result, LearningItem item, int chIndex, Csv dataCsv)
        {
            (Result, Item, ChIndex, DataCsv) = (result, item, chIndex, dataCsv);
        }

        List<float> Ys => ChIndex < 0 ? Item.Ys : Item.Chs[ChIndex].Ys;

        public void Draw()
        {
            var ys = Ys;
            var xs = Item.Xs;
            var title = ChIndex < 0 ? ResStr(1) : ChIndex < Result.Config.TrendInfos.Count ? Result.Config.TrendInfos[ChIndex].ToString() : $"CH{ChIndex + 1}";
            Chart.Header.Text = $"{title}  {ResStr(2)} {(ChIndex < 0 ? Item.MaxY : Item.Chs[ChIndex].MaxY):0.000}";
            AbnormalSeries.Clear();
            for (var i = 0; i < ys.Count && i < xs.Count; i++) { AbnormalSeries.Add(xs[i], ys[i]); }
            DataSeries.Clear();
            if (DataCsv != null && ChIndex >= 0)
            {
                var rows = DataCsv.Where(r => Item.IsHeaderCsvRow(r).Not() && r.Count > ChIndex).ToList();
                for (var i = 0; i < rows.Count && i < xs.Count; i++) { DataSeries.Add(xs[i], double.Parse(rows[i][ChIndex])); }
            }
            if (ChIndex < 0) { NgXRanges = FindNgXRanges(xs, ys); }
            Chart.Tools.Clear();
            Chart.Tools.Add(new ColorLine { Axis = Chart.Axes.Left, Value = Result.AbnormalThreshold });
            foreach (var range in NgXRanges)
            {
                Chart.Tools.Add(new ColorBand { Axis = Chart.Axes.Bottom, Start = range.Min, End = range.Max }.Also(x => x.Brush.Color = Color.MistyRose));
            }
            Chart.Invalidate();
        }

        /// <summary>The spans of consecutive points at or above the threshold</summary>
        List<Range<double>> FindNgXRanges(List<float> xs, List<float> ys)
        {
            var ranges = new List<Range<double>>();
            for (var i = 0; i < ys.Count && i < xs.Count; i++)
            {
                if (ys[i] < Result.AbnormalThreshold) { continue; }
                var start = i;
                while (i + 1 < ys.Count && i + 1 < xs.Count && ys[i + 1] >= Result.AbnormalThreshold) { i++; }
                ranges.Add(new Range<double>(xs[start], xs[i]));
            }
            return ranges;
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(LearningResultTrendGraph), no);
    }
}

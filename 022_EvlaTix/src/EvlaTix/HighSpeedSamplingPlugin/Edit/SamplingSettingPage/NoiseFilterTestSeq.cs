/*
 * Prepares before-and-after sample series for previewing a noise filter on high-speed sampling
 * trends. RefreshTrendList turns the current cut result's unfiltered trends into graph items,
 * snapshots each trend's samples into BefoValues keyed by item, and then calls AppFilter.
 * AppFilter reads only BefoValues and rebuilds AftValues using the chosen filter type and window
 * length, so it can be rerun alone after those settings change. CurrentResultSeq must be set
 * before any of these run, because every member reads the result through it.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.HighSamplings;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.NWavesSavitzkyGolayLib;

using GalleVio.SqlServerModel;


namespace EvlaTix.HighSpeedSamplingPlugin.Edit.SamplingSettingPage
{
    internal class NoiseFilterTestSeq
    {
        private readonly EditSeq _editSeq;

        /// <summary>
        /// Resolved through CurrentResultSeq on every access, so it throws while CurrentResultSeq
        /// is null.
        /// </summary>
        public HighSamplingResult HighSamplingResult => CurrentResultSeq.Result.TargetPathResult.HighSamplingResult;

        internal NoiseFilterType NoiseFilterType { get; set; }

        /// <summary>
        /// Window length in samples passed to every filter, 25 unless changed.
        /// </summary>
        internal int NoiseFilterDataLength { get; set; } = 25;

        
        internal SelectSamplingConfig SelectSamplingConfig { get; set; } = new SelectSamplingConfig();

        public HighSpeedSamplingDetail CurrentItem { get; set; }

        internal List<CutResultGraphDisplayItem> GraphItems { get; set; } = new List<CutResultGraphDisplayItem>();

        internal CutResultGraphDisplayItem CurrentGraphValue { get; set; }

        internal Dictionary<CutResultGraphDisplayItem, List<float>> BefoValues { get; set; } = new Dictionary<CutResultGraphDisplayItem, List<float>>();

        public CutResultSeq CurrentResultSeq { get; set; }

        internal Dictionary<CutResultGraphDisplayItem, List<float>> AftValues { get; set; } = new Dictionary<CutResultGraphDisplayItem, List<float>>();

        public NoiseFilterTestSeq(EditSeq editSeq)
        {
            _editSeq = editSeq;
        }

        internal void RefreshTrendList(bool refreshGraphValue = true)
        {
            List<CutResultTrendInfo> dataList = CurrentResultSeq.Result.TargetPathResult.HighSamplingResult.CutResultTrendInfos.ToList();
            // Drops trends flagged as noise-filter output, so only raw trends are listed and
            // filtered again.
            dataList = dataList.Where(x => !x.IsHighSampNoiseFilter).ToList();

            GraphItems.Clear();

            for (int i = 0; i < dataList.Count; i++)
            {
                CutResultTrendInfo dataInfo = dataList[i];

                CutResultGraphDisplayItem item = new CutResultGraphDisplayItem
                {
                    TrendInfo = dataInfo,
                    IsAutoScale = true,
                    Color = Gui.GetGraphColor(i),
                    OrderNumber = Int32.MaxValue,
                };
                GraphItems.Add(item);
            }

            if (refreshGraphValue) CurrentGraphValue = GraphItems.FirstOrDefault();


            BefoValues.Clear();
            // The ToList copy lets filtering run on a snapshot taken here; each item's series is
            // looked up by its trend's HighSamplingIndex.
            foreach (var g in GraphItems)  BefoValues.Add(g, HighSamplingResult.Trends[g.TrendInfo.HighSamplingIndex].ToList());

            AppFilter();
        }

        internal List<TimeSpan> GetValueSpans()
        {
            var values = HighSamplingResult.Trends.First().Value;
            // Builds the time axis from the first trend's sample indexes, for example index 4 with
            // a TrendInterval of 2 gives 8 before MSec converts it; First throws if there are no
            // trends.
            return values.Indexes().Select(x => (HighSamplingResult.Info.TrendInterval * x).MSec()).ToList();
        }

        internal void AppFilter()
        {
            AftValues.Clear();

            foreach (var (gi, values) in BefoValues)
            {
                List<float> calcValues = new List<float>();

                switch (NoiseFilterType)
                {
                    case NoiseFilterType.Average:
                        calcValues = MovingAvg.CalcRange(values, NoiseFilterDataLength);
                        break;
                    case NoiseFilterType.Median:
                        calcValues = MovingCalcBase.CalcRange<MovingMedian>(values, NoiseFilterDataLength);
                        break;
                    case NoiseFilterType.SavitzkyGolay:
                        calcValues = SavitzkyGolay.CalcRange(values, NoiseFilterDataLength);
                        break;
                    default:
                        // Without a matching filter, the same list instance as in BefoValues is
                        // stored, not a copy.
                        calcValues = values;
                        break;
                }


                AftValues.Add(gi, calcValues);
                
            }
        }
    }
}

/*
 * Builds the wave-matching preview trend for the first OK item and derives the wave-matching
 * settings from sample OK trends. RefreshWaveMatchingItem fetches the preview only when a key
 * built from the relevant settings has changed. CalcWaveMatchingThreshold depends on that preview:
 * CalcDataAmp first sets AutoDataAmp from the preview's amplitude range. It then runs
 * WaveMatching.Match on up to ten single-trend OK items and stores half of the smallest best match
 * as MatchThreshold. Both paths fetch high-sampling trends through GetWaveMatchingItems.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.AbnormalDetectionAiPlugin.Learnings;
using EvlaTix.KMLib.Ais;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.Ai;
using GalleVio.ServiceArgses;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    partial class SearchResult
    {
        #region 波形マッチング

        /// <summary>
        /// 波形マッチングのプレビュー用データを更新する
        /// </summary>
        public void RefreshWaveMatchingItem(LearningSeq seq)
        {
            Validate(seq);

            // When there are no OK item keys this is null, and that null key still goes into the
            // refresh key and the item lookup.
            var key = seq.Config.OkItemKeys.FirstOrDefault();

            var itemsForKey = new object[]
            {
                seq.Config.WaveMatching.ColIndex,
                key,
                seq.Config.ToolNo,
                seq.Config.IncludeFastFeed.ToString(),
                seq.Config.IncludeAllOperationType.ToString(),
                seq.Config.ExcludeDelayValue.ToString(),
            };
            // The listed settings are joined with newlines into one key, so a change to any of
            // them forces a refetch.
            var refreshKey = itemsForKey.JoinStr("\n");

            if (refreshKey == WaveMatchingItemRefreshKey)
            {
                return;
            }
            WaveMatchingItemRefreshKey = refreshKey;

            // If the service returns nothing, an empty item is stored, and the preview reads as
            // having no values.
            WaveMatchingItem = GetWaveMatchingItems(seq, new List<string> { key }, false).FirstOrDefault() ?? new LearningItemForViewer();
        }

        /// <summary>
        /// 波形マッチングの結果データを更新する
        /// </summary>
        List<LearningItemForViewer> GetWaveMatchingItems(LearningSeq seq, List<string> itemKeys, bool excludeMultiTrend)
        {
            var items = itemKeys.ToList(GetItem);
            var fArgs = NewGetHighSamplingTrendsArgs(seq, items, seq.Config.WaveMatching.ColIndex, false);
            // Each service result is a dictionary keyed by column index; a missing column becomes
            // an empty list, so xFys stays one-to-one with items.
            var xFys = Program.Viewer.Service.GetHighSamplingTrends(fArgs)
                .ToList(x => x.ValueOrDefault(seq.Config.WaveMatching.ColIndex) ?? new List<ProcessTrend>());

            var outItems = new List<LearningItemForViewer>();
            foreach (var (item, resultFys) in (items, xFys).ToList())
            {
                // If any items are skipped here, the output is shorter than itemKeys and no longer
                // lines up with it by position.
                if (excludeMultiTrend && resultFys.Count >= 2) { continue; }

                // All trends fetched for one source item go into a single output item, which keeps
                // the source's ProcessEnd and a clone of its date range.
                var splitItem = new LearningItemForViewer();
                splitItem.SetXys(resultFys);

                splitItem.ProcessEnd = item.ProcessEnd;
                splitItem.TargetDateRange = item.TargetDateRange?.Clone();
                outItems.Add(splitItem);
            }
            return outItems;
        }

        /// <summary>
        /// 波形マッチングの値を計算する
        /// </summary>
        public void CalcWaveMatchingThreshold(LearningSeq seq)
        {
            Validate(seq);
            seq.Config.ValidateWaveMatching();

            //しきい値の検討をする前に、最大振幅値（AutoDataAmp）の相場を立てておく
            CalcDataAmp(seq);

            // The first OK key, the one used for the preview, is left out; 15 keys are drawn so
            // that 10 can remain after multi-trend items are dropped.
            var itemkeys = seq.Config.OkItemKeys.Skip(1).Shuffle(0).Take(15).ToList();

            var items = GetWaveMatchingItems(seq, itemkeys, true);
            items = items.Take(10).ToList();

            var config = seq.Config.WaveMatching.CloneAndCast<WaveMatchingConfig>();
            // The clone lets the trial runs use a threshold of 1 without touching the stored
            // configuration.
            config.MatchThreshold = 1;

            WaveMatchingCalcResult.Clear();
            foreach (var item in items)
            {
                var result = WaveMatching.Match(config, item.Ys);
                WaveMatchingCalcResult.Add(new WaveMatchingCalcResultItem(item, result));
            }

            var maxMatchList = WaveMatchingCalcResult.ToList(x => x.Result.MaxMatch);
            // For example, best matches of 0.8, 0.6 and 0.9 give a threshold of 0.3; an empty list
            // gives 0.
            var maxMatch = (maxMatchList.MinOrDefault(0) / 2);
            seq.Config.WaveMatching.MatchThreshold = maxMatch;
            Config.Validate();

            Program.AddLog(this.Method(), new
            {
                maxMatch,
                items = itemkeys,
                WaveMatchingCalcResultMaxMatches = maxMatchList,
                TriggerWaveCount = config.TriggerWave.Count,
            }.GetDump());
        }

        /// <summary>
        /// 最大振幅値（AutoDataAmp）の相場を立てる
        /// </summary>
        void CalcDataAmp(LearningSeq seq)
        {
            Validate(seq);
            seq.Config.ValidateWaveMatching();

            // With no preview values, AutoDataAmp keeps its previous value.
            if (WaveMatchingItem.Ys.IsNullOrEmpty()) { return; }

            var min = WaveMatchingItem.Ys.MinOrDefault(0);
            var max = WaveMatchingItem.Ys.MaxOrDefault(0);

            var dataAmps = seq.Config.WaveMatching.DataAmps;

            // The first non-zero factor whose product with the preview's range exceeds 1000 is
            // chosen, or else the last factor; with a range of 20 and factors 1, 10, 100, 1000,
            // the products are 20, 200 and 2000, so 100 is chosen. If the last factor is zero, it
            // is skipped and nothing is assigned.
            foreach (var i in dataAmps)
            {
                if (i.Nearly0())
                {
                    continue;
                }

                if ((max - min) * i > 1000 || i.NearlyEquals(dataAmps.Last()))
                {
                    seq.Config.WaveMatching.AutoDataAmp = i;
                    Config.Validate();
                    break;
                }
            }
        }

        #endregion
    }
}

/*
 * Builds chart data for each machine from a ManMachineAllResult: man bars, multi-work bars, one
 * process bar and one unknown-stop bar, all placed on TimeSpan axes. The first pass lays every
 * machine's man elements end to end on one running offset, so each machine's bars follow the
 * previous machine's. The second pass needs those man bars to exist, because a multi-work bar
 * copies the start of a matching man bar, possibly on another machine. Process and unknown-stop
 * time are then spread by CreateTimePeriods into the gaps left by masking periods. The isSimple
 * flag chooses the Simple or Detail element lists, the legend text, and flat or graded colours.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.WorkerDataLinkages;

namespace EvlaTix.WorkerLinkagePlugin {
    public static class ManMachineGraphSeq {
        public static List<ManMachineGraphData> CreateGraphData(this ManMachineAllResult result, bool isSimple) {
            // Ascending duration order sets McIndex below, so the machine with the shortest median
            // duration gets index 0.
            var elements = result.MedianResult.OrderBy(x => x.Value.Duration).ToList();
            var resultDic = elements
                .ToDictionary(x => x.Key, x => isSimple ? x.Value.Simple : x.Value.Detail);

            var graphDataDic = elements
                .Select((x, i) => new {Index = i, McId = x.Key, Result = x.Value})
                .ToDictionary(x => x.McId, x => new ManMachineGraphData {
                    McIndex = x.Index,
                    McId = x.McId,
                    McName = result.Mcs.ValueOrDefault(x.McId).Name,
                    Duration = x.Result.Duration
                });

            // Shared by every machine and every CreateManItem call, so man bars do not restart at
            // zero for each machine. For example, if machine A's man elements total 40 s, machine
            // B's first man bar starts at 40 s.
            var offset = TimeSpan.Zero;
            foreach (var (key, graphData) in graphDataDic) {
                // Sorted area ids for each work type give each element its position for
                // GradualColor. Elements whose AreaInfo is null are dropped by the
                // null-conditional check.
                var insideWorks = resultDic[key].Select(x => x.Key.AreaInfo)
                    .Where(x => x?.WorkType == AreaWorkType.作業内)
                    .Select(x => x.AreaId).OrderBy().ToList();
                var outsideWorks = resultDic[key].Select(x => x.Key.AreaInfo)
                    .Where(x => x?.WorkType == AreaWorkType.作業外)
                    .Select(x => x.AreaId).OrderBy().ToList();
                var otherWorks = resultDic[key].Select(x => x.Key.AreaInfo)
                    .Where(x => x?.WorkType == AreaWorkType.その他)
                    .Select(x => x.AreaId).OrderBy().ToList();

                // Fixed order: stops come before processes, and within each group inside, outside,
                // then other. SelectElement then puts longer elements first.
                SelectElement(resultDic[key], ManMachineType.Stop_InsideWork)
                    .ForEach(e => {
                        graphData.Man.Add(
                            CreateManItem(e, ref offset, isSimple, insideWorks.IndexOf(e.Key.AreaInfo.AreaId),
                                insideWorks.LastIndex()));
                    });
                SelectElement(resultDic[key], ManMachineType.Stop_OutsideWork)
                    .ForEach(e => {
                        graphData.Man.Add(
                            CreateManItem(e, ref offset, isSimple, outsideWorks.IndexOf(e.Key.AreaInfo.AreaId),
                                outsideWorks.LastIndex()));
                    });
                SelectElement(resultDic[key], ManMachineType.Stop_Other).ForEach(e => {
                    graphData.Man.Add(
                        CreateManItem(e, ref offset, isSimple, otherWorks.IndexOf(e.Key.AreaInfo.AreaId),
                            otherWorks.LastIndex()));
                });
                SelectElement(resultDic[key], ManMachineType.Process_InsideWork).ForEach(e => {
                    graphData.Man.Add(
                        CreateManItem(e, ref offset, isSimple, insideWorks.IndexOf(e.Key.AreaInfo.AreaId),
                            insideWorks.LastIndex()));
                });
                SelectElement(resultDic[key], ManMachineType.Process_OutsideWork).ForEach(e => {
                    graphData.Man.Add(
                        CreateManItem(e, ref offset, isSimple, outsideWorks.IndexOf(e.Key.AreaInfo.AreaId),
                            outsideWorks.LastIndex()));
                });
                SelectElement(resultDic[key], ManMachineType.Process_Other).ForEach(e => {
                    graphData.Man.Add(
                        CreateManItem(e, ref offset, isSimple, otherWorks.IndexOf(e.Key.AreaInfo.AreaId),
                            otherWorks.LastIndex()));
                });
            }

            // This is a separate loop because a multi-work element reads the man bars of the
            // machine named by AreaMcId, which must already be built. That machine must be in
            // graphDataDic and hold a matching bar, or the indexer or First throws.
            foreach (var (mcid, graphData) in graphDataDic) {
                SelectElement(resultDic[mcid], ManMachineType.Stop_MultiWork)
                    .ForEach(e => {
                        // Candidates share the element's processing state. Simple mode then
                        // matches by work type and detail mode by area id, and the multi bar takes
                        // the first candidate's start with this element's own duration.
                        var mans = graphDataDic[e.Key.AreaMcId].Man.Where(t =>
                            t.Key.McIsProcessing == e.Key.McIsProcessing);
                        var man = isSimple
                            ? mans.First(t => t.Key.AreaInfo.WorkType == e.Key.AreaInfo.WorkType).Items.First()
                            : mans.First(t => t.Key.AreaInfo.AreaId == e.Key.AreaInfo.AreaId).Items.First();
                        graphData.Multi.Add(new ManMachineGraphItem(
                            e.Key,
                            e.ManMachineType.GraphLegendName(),
                            e.ManMachineType.Color(), new[] {
                                new TimePeriod(man.Start, man.Start + e.Duration)
                            }
                        ));
                    });

                // Process time is summed from all process-type elements of the machine, not from
                // the man bars already placed.
                var manProcessTime = resultDic[mcid]
                    .Where(e => e.Key.ManMachineType.IsProcess())
                    .Sum(e => e.Duration);

                var others = graphData.Man.Where(x => !x.Key.ManMachineType.IsProcess()).SelectMany(x => x.Items);
                var multi = graphData.Multi.SelectMany(x => x.Items);
                // Process time is laid from zero around the non-process man bars and the multi
                // bars, so it fills their gaps. Zero-length pieces from CreateTimePeriods are
                // dropped.
                var processTime = CreateTimePeriods(manProcessTime, others.Concat(multi).ToList(), TimeSpan.Zero)
                    .Where(x => x.Duration > TimeSpan.Zero).ToArray();
                graphData.Process.Add(new ManMachineGraphItem(default, ResStr(1),
                    ManMachineType.Process_Unknown.Color(),
                    processTime));

                var manStopUnknownTime = SelectElement(resultDic[mcid], ManMachineType.Stop_Unknown)
                    .Sum(e => e.Duration);
                // Unknown stop time is masked only by multi bars, not by man bars.
                var maskTimes = graphData.Multi.SelectMany(x => x.Items);
                // Unknown stop time is laid out after the end of the last process period, so it
                // never overlaps process time; with no process period it starts at zero.
                var unknownStart = graphData.Process.First().Items.LastOrDefault()?.End ?? TimeSpan.Zero;
                var periods = CreateTimePeriods(manStopUnknownTime, maskTimes.ToList(), unknownStart)
                    .Where(x => x.Duration > TimeSpan.Zero).ToArray();
                graphData.Unknown.Add(new ManMachineGraphItem(default,
                    ManMachineType.Stop_Unknown.GraphLegendName(),
                    ManMachineType.Stop_Unknown.Color(),
                    periods));
            }

            return graphDataDic.Values.ToList();
        }

        /// <summary>
        /// Returns elements of one type with positive duration, longest first, so zero or negative
        /// durations never reach the chart.
        /// </summary>
        private static List<ManMachineElement> SelectElement(List<ManMachineElement> source, ManMachineType type) {
            return source
                .Where(e => e.ManMachineType == type)
                .Where(e => e.Duration > TimeSpan.Zero)
                .OrderByDescending(e => e.Duration)
                .ToList();
        }

        /// <summary>
        /// Places the element at the current offset and then advances offset by its duration, so
        /// successive calls tile bars without gaps.
        /// </summary>
        private static ManMachineGraphItem CreateManItem(
            ManMachineElement e, ref TimeSpan offset, bool isSimple,
            int colorIndex, int maxColorIndex) {
            var item = new ManMachineGraphItem(
                e.Key,
                GraphLegend(e, isSimple),
                isSimple ? e.ManMachineType.Color() : GradualColor(e.ManMachineType.Color(), colorIndex, maxColorIndex),
                new[] {new TimePeriod(offset, offset + e.Duration)}
            );
            offset += e.Duration;
            return item;
        }

        private static System.Drawing.Color GradualColor(System.Drawing.Color color, int index, int maxIndex) {
            var minTime = (double) 0.50;
            var maxTime = (double) 1.0;
            // The factor falls linearly from 1.0 at index 0 to 0.5 at maxIndex. For example,
            // maxIndex 4 and index 2 give 1.0 - 2 * 0.5 / 4 = 0.75. With maxIndex 0 or less the
            // factor is 1.0.
            var multiTime = maxIndex > 0 ? maxTime - index * (maxTime - minTime) / maxIndex : maxTime;
            return color.MulV(multiTime);
        }

        /// <summary>
        /// Simple mode uses the type's legend name; detail mode uses the key's own legend name.
        /// </summary>
        private static string GraphLegend(ManMachineElement e, bool isSimple) {
            return isSimple ? e.ManMachineType.GraphLegendName() : e.Key.ToGraphLegendName();
        }

        /// <summary>
        /// Lazily yields periods totalling duration, beginning at start and skipping over masks.
        /// For example, with duration 10, masks [3,5) and [8,9) and start 0, it yields [0,3), then
        /// recurses with 7 from 5 to give [5,8), then with 4 from 9 to give [9,13).
        /// </summary>
        private static IEnumerable<TimePeriod> CreateTimePeriods(TimeSpan duration, IList<TimePeriod> maskTimes,
            TimeSpan start) {
            var masks = maskTimes
                .Where(x => x.Duration > TimeSpan.Zero)
                .OrderBy(x => x.Start).ToList();
            var validStart = start;
            // A start that falls inside a mask moves to that mask's end. Only the first containing
            // mask in start order is checked in each call.
            var s = masks.FirstOrDefault(x => x.Start <= start && start < x.End);
            if (s != null)
                validStart = s.End;
            if (duration <= TimeSpan.Zero)
                yield break;

            var end = validStart + duration;
            // Only masks starting at or after the valid start can cut the period. If there is
            // none, or the period ends at or before that mask's start, a single period is
            // returned.
            var mask = masks.FirstOrDefault(x => x.Start >= validStart);
            if (mask == null) {
                yield return new TimePeriod(validStart, end);
            }
            else if (end > mask.Start) {
                // A mask starting exactly at validStart yields a zero-length period here, which
                // the callers filter out.
                end = mask.Start;
                var period = new TimePeriod(validStart, end);
                yield return period;
                // Recursion continues with the remaining duration from the mask's end, and each
                // call sorts the masks again.
                foreach (var t in CreateTimePeriods(duration - period.Duration, masks, mask.End))
                    yield return t;
            }
            else {
                yield return new TimePeriod(validStart, end);
            }
        }

        /// <summary>
        /// Fetches string number no from ViewerPlugin.ResStr under the key "ManMachineGraphSeq";
        /// number 1 labels the process bar.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("ManMachineGraphSeq", no);
    }
}

/*
 * Turns a flat list of alarms into per-machine statistics for a search window. Aggregate groups
 * alarms by McId and builds the daily, weekly and monthly period lists once. It then runs
 * AggregateData for each McId against those shared lists. Within a machine, alarms are grouped by
 * number and message, and each group gets totals, per-day counts rolled up into weeks and months,
 * early and late half counts, and its most recent alarm. Each ranking metric then produces a top
 * list built from the summaries.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.AlarmAnalyzerPlugin
{
    public class AggregateSeq
    {
        /// <summary>
        /// Length passed to Take and Resize for every ranking list built in AggregateData.
        /// </summary>
        private readonly int _topCount;

        public AggregateSeq(int topCount)
        {
            _topCount = topCount;
        }

        public Dictionary<string, AlarmAnalyzeResult> Aggregate(AlarmSearchCondition searchCondition, 
            List<IAlarm> alarms)
        {
            // The dictionary is seeded from SelectedMcIdList, so a selected machine with no alarms
            // still gets a result with empty summaries.
            var alarmsGroupedByMc = GroupAlarmByMcId(alarms, searchCondition.SelectedMcIdList);
            // Periods depend only on the date range, so they are computed once and shared by every
            // machine.
            var aggregatePeriodDic = MakeAggregatePeriodDic(searchCondition.FromDate, searchCondition.ToDate);
            var retResult = new Dictionary<string, AlarmAnalyzeResult>();

            foreach (var (mcId, allAlarms) in alarmsGroupedByMc)
            {
                var alarmAnalyzeResult = AggregateData(mcId, searchCondition, allAlarms, aggregatePeriodDic);
                retResult.Add(mcId, alarmAnalyzeResult);
            }

            return retResult;
        }

        internal AlarmAnalyzeResult AggregateData(string mcId,
            AlarmSearchCondition searchCondition,
            List<IAlarm> allAlarms,
            Dictionary<AggregateInterval, List<(DateTime From, DateTime To)>> periodDic)
        {
            var fromDate = searchCondition.FromDate;
            var toDate = searchCondition.ToDate;
            var summaryDatas = new Dictionary<AlarmKey, AlarmSummary>();

            // AlarmKey is a struct, so alarms group by equal number and message values; the same
            // number with a different message forms a separate group.
            foreach (var alarmGr in allAlarms.ToLookup(x => new AlarmKey(x.AlarmNo, x.AlarmContent)))
            {
                // Each group gets its own AlarmAggregateData and its own zeroed count table copied
                // from the shared periods, so counts never carry over between groups.
                var agData = new AlarmAggregateData
                {
                    No = alarmGr.Key.AlarmNo,
                    Content = alarmGr.Key.AlarmMsg
                };

                // AggregateInterval -> {From date, To Date} -> Count
                var occuredCounts = periodDic.ToDictionary(x => x.Key, x => x.Value.ToDictionary(y => y, y => 0));

                foreach (var alarm in alarmGr)
                {
                    var occuredDate = alarm.AlarmStartDate.Date;

                    // Alarms starting after the window are dropped; those starting before it are
                    // counted on the first day, so they still add to totals and to the early half.
                    if (toDate < occuredDate) continue;
                    if (occuredDate < fromDate) occuredDate = fromDate;

                    agData.TotalCount++;
                    agData.TotalTimeSpan += (alarm.AlarmEndDate - alarm.AlarmStartDate);

                    // Daily periods are single-day pairs (d, d), so this key exists for each day
                    // in the window.
                    occuredCounts[AggregateInterval.Daily][(occuredDate, occuredDate)]++;

                    var (early, late) = CheckDateIsEarlyOrLate(occuredDate, fromDate, toDate);
                    if (early) agData.EarlyCount++;
                    if (late) agData.LateCount++;
                }

                // Weekly and monthly counts are derived from the finished daily counts, so this
                // must follow the loop.
                AggregateWeeklyAndMonthlyCounts(occuredCounts);

                var sm = new AlarmSummary
                {
                    OccuredCounts = occuredCounts,
                    AggregateData = agData,
                    RecentAlarm = GetRecentAlarm(alarmGr)
                };
                summaryDatas.Add(alarmGr.Key, sm);
            }

            var topDatas = new Dictionary<AlarmAggregateType, List<AlarmAggregateData>>();

            // For each AlarmAggregateType, summaries are ordered by that metric, highest first,
            // and cut to _topCount; Resize receives _topCount and a fresh AlarmAggregateData as
            // fill.
            foreach (var type in AlarmAggregateTypeMixIn.GetAll())
            {
                var top = summaryDatas.Values.Select(x => x.AggregateData)
                    .OrderByDescending(x => x.GetValue(type))
                    .Take(_topCount)
                    .ToList();
                top.Resize(_topCount, new AlarmAggregateData());
                topDatas.Add(type, top);
            }
            return new AlarmAnalyzeResult(mcId, summaryDatas, topDatas);
        }

        /// <summary>
        /// Adds each day's count to every weekly and monthly period whose range contains that day;
        /// ToList snapshots the keys because the loops write counts back into the dictionaries they
        /// walk.
        /// </summary>
        private void AggregateWeeklyAndMonthlyCounts(Dictionary<AggregateInterval, Dictionary<(DateTime From, DateTime To), int>> occuredCounts)
        {
            var weeklyCounts = occuredCounts[AggregateInterval.Weekly];
            var monthlyCounts = occuredCounts[AggregateInterval.Monthly];

            foreach (var (key, count) in occuredCounts[AggregateInterval.Daily])
            {
                var (date, _) = key;

                foreach (var interval in weeklyCounts.Keys.ToList())
                {
                    if (!date.IsBetween(interval.From, interval.To)) continue;
                    weeklyCounts[interval] += count;
                }

                foreach (var interval in monthlyCounts.Keys.ToList())
                {
                    if (!date.IsBetween(interval.From, interval.To)) continue;
                    monthlyCounts[interval] += count;
                }
            }
        }

        /// <summary>
        /// Splits the range into consecutive periods from from.Date: single days, seven-day blocks,
        /// or runs to month end, each end passed through ToUnder with to. The do-while yields at
        /// least one period even when from and to share a day.
        /// </summary>
        private List<(DateTime From, DateTime To)> CalcPeriods(DateTime from, DateTime to, AggregateInterval type)
        {
            DateTime NextEndDate(DateTime startDate)
            {
                switch (type)
                {
                    case AggregateInterval.Daily:
                        return startDate;
                    case AggregateInterval.Weekly:
                        return startDate.AddDays(6);
                    case AggregateInterval.Monthly:
                        return startDate.ToLastDayOfMonth();
                    default:
                        throw new ArgumentOutOfRangeException();
                }
            }

            var retList = new List<(DateTime From, DateTime To)>();
            var startDate = from.Date;
            DateTime endDate;
            do
            {
                endDate = NextEndDate(startDate).ToUnder(to);
                retList.Add((From: startDate, To: endDate));
                startDate = endDate.AddDays(1);
            } while (endDate < to);

            return retList;
        }

        /// <summary>
        /// For Jan 1 to Jan 10, count is 10, mid is 5 and midDate is Jan 6: early covers Jan 1 to
        /// Jan 5, late Jan 6 to Jan 10. For Jan 1 to Jan 7, mid is 3, so early ends Jan 3 and late
        /// starts Jan 4, giving the odd day to the later half.
        /// </summary>
        public (bool early, bool late) CheckDateIsEarlyOrLate(DateTime date, DateTime from, DateTime to)
        {
            var fromDate = from.Date;
            var toDate = to.Date;

            var count = (toDate - fromDate).Days + 1;
            var mid = count / 2;
            var midDate = fromDate.AddDays(mid);
            var midDistinct = midDate.AddDays(-1);

            var early = date.IsBetween(fromDate, midDistinct);
            var late = date.IsBetween(midDate, toDate);

            return (early, late);
        }

        /// <summary>
        /// Takes the latest start; among ties, the latest end; then the first such alarm.
        /// </summary>
        private IAlarm GetRecentAlarm(IEnumerable<IAlarm> alarms)
        {
            var recentStartDate = alarms.Max(x => x.AlarmStartDate);
            var filterdAlarms = alarms.Where(x => x.AlarmStartDate == recentStartDate);
            var recentEndDate = filterdAlarms.Max(x => x.AlarmEndDate);
            return filterdAlarms.First(x => x.AlarmEndDate == recentEndDate);
        }

        private Dictionary<string, List<IAlarm>> GroupAlarmByMcId(List<IAlarm> allAlarms, List<string> mcIds)
        {
            var retDic = mcIds.ToDictionary(x => x, x => new List<IAlarm>());
            foreach (var alarmGr in allAlarms.ToLookup(x => x.McId))
            {
                retDic[alarmGr.Key].AddRange(alarmGr);
            }
            return retDic;
        }

        /// <summary>
        /// One period list for each value from AggregateIntervalMixIn.GetAll; AggregateData copies
        /// these into its count tables.
        /// </summary>
        private Dictionary<AggregateInterval, List<(DateTime From, DateTime To)>> MakeAggregatePeriodDic(DateTime from, DateTime to)
        {
            var retDic = new Dictionary<AggregateInterval, List<(DateTime From, DateTime To)>>();

            foreach (var type in AggregateIntervalMixIn.GetAll())
            {
                var periods = CalcPeriods(from, to, type);
                retDic.Add(type, periods);
            }

            return retDic;
        }
    }
}

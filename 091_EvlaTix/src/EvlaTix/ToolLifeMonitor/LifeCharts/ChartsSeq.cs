/*
 * Builds per-machine tool-life chart data from machine schedules and tool wear rates.
 * RefreshDbData must run first: it loads the selected machines' schedules in a window of one day
 * either side of now, loads their wear rates, and then has CalcSchedule turn the schedules into
 * McIdSchedulePair. For ordinary machines these are validated searched schedules;
 * SameWorkProcessMc machines get lists computed by dbData. CalcToolWearRate then pairs one
 * machine's schedules with matching wear rates per current tool life. CalcTopWearRateList ranks
 * the tools by how soon they reach their life limit and keeps a few, and CalcToolChart gives each
 * kept tool a life state per schedule.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMVL.CalcSchedules;
using EvlaTix.ViewerPluginBase;
using GalleVio.AutomaticProductionLoads;
using GalleVio.Enums;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;

namespace EvlaTix.ToolLifeMonitor.LifeCharts
{
    internal class ChartsSeq
    {
        /// <summary>
        /// Supplies SelectedMcs, the machines both searches use and the per-machine dictionaries
        /// are keyed on.
        /// </summary>
        private SearchConfig Config { get; set; }

        /// <summary>
        /// Upper bound on how many tools CalcTopWearRateList returns, and so on how many tools get
        /// charts.
        /// </summary>
        private int ToolLimit => 5;

        /// <summary>
        /// Source of the machine list Mcs, read in CalcSchedule for the display name and the
        /// SameWorkProcessMc flag.
        /// </summary>
        public ToolMonitorSeq MainSeq { get; }
        /// <summary>
        /// Rebuilt by CalcSchedule on each refresh, with one entry per McId key of Schedules.
        /// </summary>
        public Dictionary<McIdInfo, List<ScheduleInfo>> McIdSchedulePair { get; set; } = new Dictionary<McIdInfo, List<ScheduleInfo>>();
        public Dictionary<string, List<MachinerySchedule>> Schedules { get; set; } = new Dictionary<string, List<MachinerySchedule>>();

        /// <summary>
        /// Wear rates by McId, filled by SearchMcToolWearRate and read by CalcToolWearRate, whose
        /// mcId argument must be one of its keys.
        /// </summary>
        public Dictionary<string, List<McToolWearRate>> ToolWearRate { get; set; } =
            new Dictionary<string, List<McToolWearRate>>();

        public ChartsSeq(ToolMonitorSeq toolMonitorSeq, SearchConfig config)
        {
            Config = config;
            MainSeq = toolMonitorSeq;
        }

        public void SearchScheduleData()
        {
            var args = new SearchMachineryScheduleArgs();
            // The window is one day either side of now; local time is converted to UTC and passed
            // through ToUnspecifiedTime for the search, and results are turned back to local time
            // below.
            args.SearchStart = DateTime.Now.AddDays(-1).ToUniversalTime().ToUnspecifiedTime();
            args.SearchEnd = DateTime.Now.AddDays(1).ToUniversalTime().ToUnspecifiedTime();
            args.McIds = Config.SelectedMcs.ToList();
            var list = Program.Viewer.Service.SearchMachinerySchedule(args);
            // Initialize is called with the selected machines and an empty-list factory before the
            // results are added by indexing on McId.
            Schedules.Initialize(Config.SelectedMcs, x => new List<MachinerySchedule>());
            foreach (var schedule in list)
            {
                schedule.DateToLocalTime();
                Schedules[schedule.McId].Add(schedule);
            }
        }


        /// <summary>
        /// Returns chart data for the top tools of one machine. list is that machine's schedule
        /// list, in the order CalcSchedule builds it, and curLifeList holds the tools' current life
        /// values. The order of list matters because later steps stop summing at the first schedule
        /// that ends after now.
        /// </summary>
        public Dictionary<ToolLife, ToolLifeCharts> CalcToolWearRate(string mcId, List<ScheduleInfo> list, List<ToolLife> curLifeList)
        {
            var toolWearRate = ToolWearRate[mcId];

            var tmpToolWearRate = new Dictionary<ScheduleInfo, List<McToolWearRate>>();
            foreach (var scheduleInfo in list)
            {
                tmpToolWearRate[scheduleInfo] = new List<McToolWearRate>();
                // An ordinary schedule takes every rate whose process name and parts number match
                // it, so one schedule can hold several rates for the same tool.
                if (!scheduleInfo.IsCalcSchedule)
                {
                        foreach (var rate in toolWearRate)
                        {
                            if (EqualsScheduleToolWear(scheduleInfo, rate))
                            {
                                tmpToolWearRate[scheduleInfo].Add(rate);
                            }
                        }

                        continue;
                        
                }

                    // A computed schedule has no process to match against, so it takes one merged
                    // rate per tool built from all of the machine's rates.
                    tmpToolWearRate[scheduleInfo].AddRange(MergeWearRate(toolWearRate));
            }

            // Regroups by tool: for each current tool life, the schedule/rate pairs whose ToolNo
            // matches case-insensitively, in schedule order. Every tool in curLifeList gets an
            // entry, possibly empty, as long as list has at least one schedule.
            var tmpToolWearRate2 = new Dictionary<ToolLife, KeyValueList<ScheduleInfo, McToolWearRate>>();
            foreach ((var baseKey, var rates) in tmpToolWearRate)
            {
                foreach (var life in curLifeList)
                {
                    if (!tmpToolWearRate2.ContainsKey(life))
                    {
                        tmpToolWearRate2.Add(life, new KeyValueList<ScheduleInfo, McToolWearRate>());
                    }
                    foreach (var rate in rates.Where(item => life.ToolNo.EqualsIgnoreCase(item.ToolNo)))
                    {
                        tmpToolWearRate2[life].Add(baseKey, rate);
                    }
                }
            }

            var topWears = CalcTopWearRateList(tmpToolWearRate2);
            return CalcToolChart(topWears, list);
        }

        /// <summary>
        /// Collapses the rates into one rate per tool number. Identity fields come from the group's
        /// first rate, and each wear increase value is the Median of the group's values for that
        /// key, with a rate lacking the key counting as 0. Grouping uses the dictionary's default
        /// case-sensitive string comparison.
        /// </summary>
        private List<McToolWearRate> MergeWearRate(List<McToolWearRate> baseData)
        {
            var result = new Dictionary<string, List<McToolWearRate>>();
            foreach (var rate in baseData)
            {
                if (!result.ContainsKey(rate.ToolNo))
                {
                    result[rate.ToolNo] = new List<McToolWearRate>();
                }

                result[rate.ToolNo].Add(rate);
            }

            var list = new List<McToolWearRate>();
            foreach ((var toolNo, var rates) in result)
            {
                var newRate = new McToolWearRate();
                newRate.ToolNo = rates.First().ToolNo;
                newRate.ProcessName = rates.First().ProcessName;
                newRate.PartsNum = rates.First().PartsNum;
                newRate.PartsNum = rates.First().PartsNum;

                var config = new ToolWearRateDataConfig();
                var cList = rates.Select(x => x.GetToolWearRateConfig()).ToList();
                // The keys come from a fresh ToolWearRateDataConfig, so only keys it defines are
                // merged; ToList copies them so values can be assigned while iterating.
                foreach (var key in config.WearRateIncreaseValues.Keys.ToList())
                {
                    config.WearRateIncreaseValues[key] = cList.Select(x => x.WearRateIncreaseValues.ValueOrDefault(key, 0)).ToList().Median();
                }
                newRate.SetToolWearRateConfig(config);
                list.Add(newRate);
            }

            return list;
        }

        /// <summary>
        /// Gives each top tool one ToolChartInfo per schedule it has a rate for. Its LifeState says
        /// whether the limit was already passed, is passed during that schedule, or is not reached.
        /// </summary>
        private Dictionary<ToolLife, ToolLifeCharts> CalcToolChart(Dictionary<ToolLife, List<McToolWearRate>> topTools, List<ScheduleInfo> list)
        {
            try
            {
                    var result = new Dictionary<ToolLife, ToolLifeCharts>();
                    result.Initialize(topTools.Keys.ToList(), x => new ToolLifeCharts());
                    // lifeAmountValues holds the wear added so far by running and future
                    // schedules, befoPercentValues the previous percentage (starting from the
                    // tool's LifePercent), and nextLifeValues the wear of schedules already
                    // finished.
                    var lifeAmountValues = new Dictionary<ToolLife, double>();
                    lifeAmountValues.Initialize(topTools.Keys.ToList(), x => 0);

                    var befoPercentValues = new Dictionary<ToolLife, double>();
                    befoPercentValues.Initialize(topTools.Keys.ToList(), x => x.LifePercent);

                    var nextLifeValues = new Dictionary<ToolLife, double>();
                    nextLifeValues.Initialize(topTools.Keys.ToList(), x => 0);

                    // First pass sums each tool's wear over schedules that ended before now. It
                    // stops at the first schedule ending after now, which assumes list is in time
                    // order. Example: finished schedules with increases 10 and 15 give
                    // nextLifeValues 25.
                    foreach (var schedule in list)
                    {
                        if (schedule.ProcessEnd > DateTime.Now)
                        {
                            break;
                        }

                        foreach ((var key, var toolWearRates) in topTools)
                        {
                            // For a computed schedule any rate of the tool matches, so the first
                            // one is used.
                            var item = toolWearRates.FirstOrDefault(x =>
                                schedule.IsCalcSchedule ||
                                EqualsScheduleToolWear(schedule, x));
                        if (item == null)
                            {
                                continue;
                            }

                            var wearRateConfig = item.GetToolWearRateConfig();
                            nextLifeValues[key] += wearRateConfig.WearRateIncreaseValues[key.ToolLifeType];
                        }
                    }

                    var hoge= new Dictionary<ToolLife, LifeInfo>();
                hoge.Initialize(topTools.Keys.ToList(), x => new LifeInfo());

                // Projects the percentage after this schedule, on a 0–100 scale, from the current
                // ToolLifeValue plus the wear of earlier running or future schedules plus remLife.
                // The result is stored as the previous value for the next schedule. Example:
                // ToolLifeValue 70, earlier amount 20, remLife 15 and config 100 give 105, which
                // is LimitOverInProcess if the previous value was below 100.
                void SetLifeState(ToolLife key, double remLife, ToolChartInfo chartInfo)
                {
                    var f = (key.ToolLifeValue + remLife + lifeAmountValues[key]) / key.ToolLifeConfigValue * 100;
                    var befo = befoPercentValues[key];
                    lifeAmountValues[key] += remLife;
                    // When the previous percentage is 100 or more, this schedule is
                    // AlreadyLimitOver whatever it adds.
                    if (befo >= 100)
                    {
                        chartInfo.LifeState = ToolLifeStateType.AlreadyLimitOver;
                    }
                    else if (f < 100)
                    {
                        chartInfo.LifeState = ToolLifeStateType.NoLimitOver;
                    }
                    else
                    {
                        chartInfo.LifeState = ToolLifeStateType.LimitOverInProcess;
                    }

                    befoPercentValues[key] = f;
                }

                foreach (var schedule in list)
                {
                    // True when the schedule has finished, not when the limit is over; finished
                    // schedules are judged from the life before the finished ones.
                    var alreadyLimitOver =
                             schedule.ProcessEnd < DateTime.Now;

                    // 加工中の場合
                    var processing = DateTime.Now.IsBetween(schedule.ProcessStart, schedule.ProcessEnd);
                    // Fraction of the schedule already elapsed, used only while processing.
                    // Example: start 9:00, end 11:00 and now 10:30 give 0.75.
                    var procElapsed = (DateTime.Now - schedule.ProcessStart).TotalMinutes /
                                      (schedule.ProcessEnd - schedule.ProcessStart).TotalMinutes;

                    // スケジュールに加工がまだ始まっていない場合
                    var beforeProc = schedule.ProcessStart > DateTime.Now;
                    foreach ((var key, var toolWearRates) in topTools)
                    {
                        var item = toolWearRates.FirstOrDefault(x =>
                            schedule.IsCalcSchedule ||
                            EqualsScheduleToolWear(schedule, x));
                        var lifeInfo = hoge[key];
                        if (item != null)
                        {
                            var wearRateConfig = item.GetToolWearRateConfig();
                            var toolChart = result[key];
                            var chartInfo = new ToolChartInfo
                            {
                                ProcessStart = schedule.ProcessStart,
                                ProcessEnd = schedule.ProcessEnd,
                            };
                            if (alreadyLimitOver)
                            {
                                // ToolLifeValue minus the wear of finished schedules is the life
                                // before the first of them; if that alone reaches the limit, the
                                // finished schedule is already over.
                                if (Math.Max(key.ToolLifeValue - nextLifeValues[key], 0) / key.ToolLifeConfigValue >= 1)
                                    {
                                        chartInfo.LifeState = ToolLifeStateType.AlreadyLimitOver;
                                    }
                                else
                                {
                                    // Adds this schedule's wear to the finished-schedule total and
                                    // compares the new fraction, on a 0–1 scale, with the fraction
                                    // after the previous finished schedule. Example: base 60,
                                    // config 100 and increases 20 then 25 give 0.8 (NoLimitOver)
                                    // and then 1.05 (LimitOverInProcess).
                                    lifeInfo.SumLife += wearRateConfig.WearRateIncreaseValues[key.ToolLifeType];
                                    var r = Math.Max(key.ToolLifeValue - nextLifeValues[key], 0) + lifeInfo.SumLife;
                                    var befoValue = lifeInfo.LifePercent;
                                    lifeInfo.LifePercent = r / key.ToolLifeConfigValue;
                                    // The strict comparison here differs from the >= in
                                    // SetLifeState, so a previous fraction of exactly 1 does not
                                    // count as already over.
                                    if (befoValue > 1)
                                    {
                                        chartInfo.LifeState = ToolLifeStateType.AlreadyLimitOver;
                                    }
                                    else if (lifeInfo.LifePercent < 1)
                                    {
                                        chartInfo.LifeState = ToolLifeStateType.NoLimitOver;
                                    }
                                    else
                                    {
                                        chartInfo.LifeState = ToolLifeStateType.LimitOverInProcess;
                                    }
                                }
                            }
                            else if (processing)
                            {
                                double remLife = 0;
                                // Part-based life counts the running schedule's whole increase;
                                // other life types count only the share still to run. Example: an
                                // increase of 40 with procElapsed 0.75 gives remLife 10.
                                if (key.ToolLifeType == ToolChangeValueType.Part)
                                {
                                    remLife = wearRateConfig.WearRateIncreaseValues[key.ToolLifeType];
                                }
                                else
                                {
                                    remLife = wearRateConfig.WearRateIncreaseValues[key.ToolLifeType] * (1 - procElapsed);
                                }

                                SetLifeState(key, remLife, chartInfo);
                            }
                            else if (beforeProc)
                            {
                                // A schedule that has not started yet adds its full increase.
                                double remLife = wearRateConfig.WearRateIncreaseValues[key.ToolLifeType];

                                SetLifeState(key, remLife, chartInfo);
                            }

                            // Added for each schedule the tool has a rate for, in schedule order.
                            toolChart.Charts.Add(chartInfo);
                        }
                    }
                }

                    return result;
            }
            catch (Exception e)
            {
                // Reports the exception through Program.SetErr, then rethrows it with its stack
                // trace intact.
                Program.SetErr(e);
                throw;
            }
        }

        /// <summary>
        /// Ranks tools by how soon their projected life reaches the limit and returns the wear
        /// rates of at most ToolLimit tools, keyed by tool life.
        /// </summary>
        private Dictionary<ToolLife, List<McToolWearRate>> CalcTopWearRateList(Dictionary<ToolLife, KeyValueList<ScheduleInfo, McToolWearRate>> baseData)
        {
            var dic = new Dictionary<ToolLife, double>();
            // First pass finds each tool's wear over the leading schedules that ended before now,
            // stopping at the first one that ends after now.
            foreach (var tool in baseData.Keys.ToList())
            {
                var newValue = 0.0;
                    foreach ((var key, var toolWearRate) in baseData[tool])
                    {
                        if (key.ProcessEnd > DateTime.Now)
                        {
                            break;
                        }

                        var cfg = toolWearRate.GetToolWearRateConfig();
                        newValue += cfg.WearRateIncreaseValues[tool.ToolLifeType];
                    }
                
                dic[tool] = newValue;
            }

            var tmpLifeInfo = new Dictionary<ToolLife, LifeInfo>();
            foreach (var tool in baseData.Keys.ToList())
            {
                var wearRate = baseData[tool];
                // A tool with no matching rates gets no LifeInfo, so it cannot be chosen.
                if (wearRate.Count <= 0)
                {
                    continue;
                }

                tmpLifeInfo[tool] = new LifeInfo();

                var lifeInfo = tmpLifeInfo[tool];
                // The base is the life before the finished schedules; if the base is at or over
                // the limit, the tool counts as already over.
                lifeInfo.AlreadyLimitOver = Math.Max(tool.ToolLifeValue - dic[tool], 0) / tool.ToolLifeConfigValue >= 1;
                lifeInfo.SumLife = 0;

                // Walks every schedule, finished ones included, adding its wear to the base. The
                // first schedule whose running total reaches the limit sets LimitOverScheduleDate
                // and ends the walk. Example: base 60, config 100 and increases 20, 15, 10 give
                // 0.8, 0.95 and 1.05, so the third schedule's start is the date.
                foreach ((var key, var toolWearRate) in wearRate)
                {
                    var cfg = toolWearRate.GetToolWearRateConfig();
                    lifeInfo.SumLife += cfg.WearRateIncreaseValues[tool.ToolLifeType];
                    var r = Math.Max(tool.ToolLifeValue - dic[tool], 0) + lifeInfo.SumLife;
                    lifeInfo.LifePercent = r / tool.ToolLifeConfigValue;
                    if (lifeInfo.LimitOverScheduleDate == default && lifeInfo.LifePercent >= 1)
                    {
                        lifeInfo.LimitOverScheduleDate = key.ProcessStart;
                        break;
                    }

                    // Sums the wear of unfinished schedules before the limit is reached, as
                    // fractions of the limit; Compare uses it when two limit dates are equal.
                    if (key.ProcessEnd > DateTime.Now)
                    {
                        lifeInfo.AftSumLife += cfg.WearRateIncreaseValues[tool.ToolLifeType] / tool.ToolLifeConfigValue;
                    }

                }
            }

            // Sorts with LifeInfo.Compare, highest first, so tools Compare ranks higher, such as
            // those with an earlier limit date, come first.
            var toolList = tmpLifeInfo.OrderByDescending(x => x.Value, new LifeInfo()).Keys().ToList();

            var topTools = new Dictionary<ToolLife, List<McToolWearRate>>();
            foreach (var tool in toolList)
            {
                topTools[tool] = baseData[tool].Select(x => x.Value).ToList();
                // Stops as soon as ToolLimit tools are collected.
                if (topTools.Count >= ToolLimit)
                {
                    return topTools;
                }

        
            }


            return topTools;
        }

        /// <summary>
        /// Loads the wear rates of the selected machines and groups them by McId after Initialize
        /// prepares an empty list per selected machine.
        /// </summary>
        public void SearchMcToolWearRate()
        {
            var list = Program.Viewer.Service.SearchMcToolWearRate(new SearchMcToolWearRateArgs()
            {
                McIds = Config.SelectedMcs.ToList()
            });

            ToolWearRate.Initialize(Config.SelectedMcs, x => new List<McToolWearRate>());
            foreach (var item in list)
            {
                ToolWearRate[item.McId].Add(item);
            }
        }


        /// <summary>
        /// Order matters: CalcSchedule reads the Schedules that SearchScheduleData has just filled.
        /// </summary>
        public void RefreshDbData(ScheduleDbData dbData)
        {
            SearchScheduleData();
            SearchMcToolWearRate();
            CalcSchedule(dbData);
        }

        /// <summary>
        /// A rate matches a schedule only if it is not a main-program rate, its process name equals
        /// the schedule's ignoring case, and PartsNumSeq.EqualsPartsNum accepts the parts numbers.
        /// </summary>
        private static bool EqualsScheduleToolWear(ScheduleInfo info, McToolWearRate rate)
        {
            if (rate.UseMainProgram())
            {
                return false;
            }

            if (!info.ProcessName.EqualsIgnoreCase(rate.ProcessName))
            {
                return false;
            }

            if (!PartsNumSeq.EqualsPartsNum(info.PartsNo, rate.PartsNum))
            {
                return false;
            }

            return true;
        }

        private void CalcSchedule(ScheduleDbData dbData)
        {
            // Cleared first so machines no longer in Schedules do not keep old lists.
            McIdSchedulePair.Clear();

            foreach ((var mcId, var gotSchedules) in Schedules)
            {
                // The name and SameWorkProcessMc flag come from MainSeq.Mcs; every McId in
                // Schedules is expected to be there.
                var mcInfo = MainSeq.Mcs.FirstOrDefault(x => x.McId == mcId);
                var key = new McIdInfo()
                {
                    McId = mcId,
                    SystemNo = 0,
                    Name = mcInfo.Name
                };

                McIdSchedulePair[key] = new List<ScheduleInfo>();

                // SameWorkProcessMc machines keep an empty list here and get computed schedules
                // from dbData in the loop below; only searched schedules are sorted by start and
                // validated.
                if (!mcInfo.SameWorkProcessMc)
                {
                    foreach (var info in gotSchedules.OrderBy(x => x.StartDate))
                    {
                        var sub = new ScheduleInfo
                        {
                            ProcessStart = info.StartDate,
                            ProcessEnd = info.EndDate,
                            ProcessName = info.ProcessName,
                            PartsNo = info.PartsNum,
                        };
                        McIdSchedulePair[key].Add(sub);
                    }

                    ValidateScheduleList(McIdSchedulePair[key]);
                }
            }

            // Computed schedules are appended without going through ValidateScheduleList.
            foreach ((var key, var value) in McIdSchedulePair)
                if (MainSeq.Mcs.FirstOrDefault(x => x.McId == key.McId).SameWorkProcessMc)
                        value.AddRange(dbData.CalcSchedule(key.McId));

        }

        /// <summary>
        /// Removes zero-length and overlapping schedules, assuming list is sorted by start. It
        /// walks a copy and removes from the original, so removals do not shift the loop index. An
        /// item that overlaps the last kept item is dropped and logged, while touching ends are
        /// allowed. Example: 8–10 is kept, 9–11 removed and 10–12 kept.
        /// </summary>
        private void ValidateScheduleList(List<ScheduleInfo> list)
        {
            var listSort = list.ToList();
            ScheduleInfo befo = null;
            for (int i = 0; i < listSort.Count; i++)
            {
                var item = listSort[i];
                if (item.ProcessStart >= item.ProcessEnd)
                {
                    list.Remove(item);
                    Program.AddLog(MethodInfoLiteMixIn.Method(this), $"Remove Start={item.ProcessStart} End={item.ProcessEnd}");
                }
                else if (befo == null)
                {
                    befo = item;
                    continue;
                }
                else if (befo.ProcessEnd > item.ProcessStart)
                {
                    list.Remove(item);
                    Program.AddLog(MethodInfoLiteMixIn.Method(this), $"Remove BefoEnd={befo.ProcessEnd} CurStart={item.ProcessStart}");
                }
                else
                {
                    befo = item;
                }
            }

        }

        /// <summary>
        /// Per-tool projection used to rank tools, and also the comparer for that ranking; the
        /// instance passed as the comparer carries no data of its own.
        /// </summary>
        class LifeInfo : IComparer<LifeInfo>
        {
            public double SumLife { get; set; }
            /// <summary>
            /// Start of the schedule at which the projected life first reaches the limit; it stays
            /// default when the limit is not reached within the list.
            /// </summary>
            public DateTime LimitOverScheduleDate { get; set; }
            public bool AlreadyLimitOver { get; set; }
            public double LifePercent { get; set; }
            public double AftSumLife { get; set; }


            /// <summary>
            /// A larger result ranks higher in the descending sort. If both are already over, the
            /// higher LifePercent wins. If the limit dates are equal, including both default, the
            /// higher AftSumLife wins. If only one date is set, the higher LifePercent wins.
            /// Otherwise the earlier date wins, because the dates are compared in reverse.
            /// </summary>
            public int Compare(LifeInfo x, LifeInfo y)
            {
                if (y == null)
                {
                    return 1;
                }

                if (x == null)
                {
                    return -1;
                }

                if (x.AlreadyLimitOver && y.AlreadyLimitOver)
                {
                    return x.LifePercent.CompareTo(y.LifePercent);
                }

                if (x.LimitOverScheduleDate == y.LimitOverScheduleDate)
                {
                    return x.AftSumLife.CompareTo(y.AftSumLife);
                }

                if (x.LimitOverScheduleDate.IsDefault() || y.LimitOverScheduleDate.IsDefault())
                {
                    return x.LifePercent.CompareTo(y.LifePercent);
                }

                return y.LimitOverScheduleDate.CompareTo(x.LimitOverScheduleDate);
            }
        }
    }
}

/*
 * Keeps a rolling seven-day window of per-day summaries for one machine, keyed by date. Refresh
 * rebuilds every day when the machine changes. Otherwise it re-reads the newest stored day, adds
 * each day up to today, drops the oldest days beyond the window and re-sorts the days by date.
 * Each day computes a time-weighted average, a minimum and a maximum for each configured trend
 * type that has usable data.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common.Data;

using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Operation;
using GalleVio;

namespace EvlaTix.AndonPlugin.Controls
{
    internal class ThermometerAvgDays
    {
        /// <summary>
        /// This is recomputed on each access. It gives one entry per trend type that has an item on
        /// at least one stored day.
        /// </summary>
        public List<(CutResultTrendType TrendType, string NameAndUnit)> TrendTypeAndNames =>
            TimesList
            .Values
            .SelectMany(x => x.Items.Values)
            .Distinct(x => x.TrendType)
            .Select(x => (x.TrendType, x.NameAndUnit))
            .ToList();

        public MachineInfo McInfo { get; private set; } = null;
        /// <summary>
        /// This fixed window length sets how many days UpdateAllDays creates and how many days
        /// UpdateLastDay keeps after trimming.
        /// </summary>
        public int Days { get { return 7; } }

        public Dictionary<DateTime, ThermometerAvgOneDay> TimesList { get; private set; } = new Dictionary<DateTime, ThermometerAvgOneDay>();

        public ThermometerAvgDays() { }

        public bool Refresh(MachineInfo mcInfo)
        {
            // On the first call McInfo is null, so for any non-null McId this counts as a machine
            // change and forces a full rebuild.
            var isChangeMc = mcInfo.McId != McInfo?.McId;
            McInfo = mcInfo;

            if(isChangeMc)
            {
                UpdateAllDays();
                return isChangeMc;
            }

            UpdateLastDay();

            return isChangeMc;
        }

        public void UpdateAllDays()
        {
            var nowDate = DateTime.Now.Date;
            // Dates are built oldest first, so the last key inserted is today.
            var targetDates = Enumerable.Range(0, Days).Select(x => nowDate.AddDays(-x)).Reverse().ToList();

            // Each day starts as an empty placeholder. If no machine is set, UpdateDays leaves the
            // placeholders as they are.
            TimesList = targetDates.Select(x => x.Date).ToDictionary(x => x, _ => new ThermometerAvgOneDay());

            UpdateDays(targetDates);
        }

        private void UpdateLastDay()
        {
            if (TimesList.Any().Not())
                return;

            var now = DateTime.Now.Date;

            // The newest stored day is always re-read. Each later day up to today is then
            // appended, so a newest key two days back gives three dates.
            var targetDates = new List<DateTime>() { TimesList.Keys.Max() };
            while(targetDates.Last() < now)
                targetDates.Add(targetDates.Last().AddDays(1));

            UpdateDays(targetDates);

            // With 7 stored days and 2 new ones, 9 − 7 = 2 of the oldest are removed. A negative
            // count makes Take return nothing.
            var trimCount = TimesList.Count - Days;
            foreach (var date in TimesList.Keys.OrderBy(x => x).Take(trimCount).ToList())
                TimesList.Remove(date);

            // Rebuilding the dictionary by sorted key makes enumeration run from the oldest date
            // to the newest after the removals and inserts.
            TimesList = TimesList.OrderBy(x => x.Key).ToDictionary(x => x.Key, x => x.Value);
        }

        private void UpdateDays(List<DateTime> dates)
        {
            if (McInfo is null)
                return;

            // A single read covers all the requested dates, and each day then takes its own slice
            // by date.
            var operations = new Operations();
            operations.Read(McInfo, dates);

            foreach (var date in dates)
                TimesList[date] = new ThermometerAvgOneDay(operations, date);
        }
    }


    internal class ThermometerAvgOneDay
    {
        public List<Operation> OneDayOperations { get; } = new List<Operation>();
        public Dictionary<CutResultTrendType, ThermometerAvgItem> Items { get; } = new Dictionary<CutResultTrendType, ThermometerAvgItem>();

        public ThermometerAvgOneDay() { }

        public ThermometerAvgOneDay(Operations operations, DateTime targetDate) : this()
        {
            OneDayOperations = operations.FirstPath.ValueOrDefault(targetDate.Date);

            InitItems();
        }

        private void InitItems()
        {
            // A trend type gets an entry only when CreateItems succeeds, so a day with no usable
            // data for a type has no key for it.
            foreach (var trendType in ThermometerViewConfig.ValidTrendTypes)
                InitItems(trendType);
        }

        private void InitItems(CutResultTrendType trendType)
        {
            var (isSuccess, item) = CreateItems(OneDayOperations, trendType);
            if (isSuccess.Not())
                return;

            Items[trendType] = item;
        }

        private static SuccessAnd<ThermometerAvgItem> CreateItems(List<Operation> ops, CutResultTrendType trendType)
        {
            // The values are indexed in parallel with ops, so values[i] is paired with the span of
            // ops[i].
            var (values, name, _, __) = ops.GetValuesAndName(trendType); 

            var validValues =
                values
                .Indexes()
                .Where(i => values[i].IsValue() && values[i].Nearly0().Not())
                .ToList(i => (values[i], ops[i].Span()));

            // All returns true on an empty list, so a day whose values were all filtered out
            // returns default, which counts as failure.
            if(validValues.All(x => x.Item1.IsNaN() || x.Item1.Nearly0()))
                return default;

            // This is a time-weighted average. A value of 10 over 60 s and 20 over 180 s gives
            // (600 + 3600) / 240 = 17.5, not 15.
            var sumItemSec = validValues.Sum(x => x.Item1 * x.Item2.TotalSeconds);
            var sumT = validValues.Sum(x => x.Item2.TotalSeconds);
            var avgValue = sumItemSec / sumT;

            // If every span is zero, the division yields NaN or infinity, and the result is
            // checked the same way as the inputs.
            if(avgValue.IsValue().Not())
                return default;

            // The minimum and maximum are taken from the unweighted values.
            var min = validValues.MinOrDefault(x => x.Item1);
            var max = validValues.MaxOrDefault(x => x.Item1);


            return (true, new ThermometerAvgItem(trendType, min, max, avgValue, name));
        }
    }

    internal class ThermometerAvgItem
    {
        public CutResultTrendType TrendType { get; }
        public double Min { get; }
        public double Max { get; }
        public double Avg { get; }
        public string Name { get; set; }

        public ThermometerAvgItem(CutResultTrendType trendType, double min, double max, double avg, string name)
        {
            TrendType = trendType;
            Min = min;
            Max = max;
            Avg = avg;
            Name = name;
        }

        /// <summary>
        /// When the unit is blank only the name is returned; otherwise the unit is appended in
        /// brackets.
        /// </summary>
        public string NameAndUnit => Name + (TrendType.Unit().IsNullOrWhiteSpace() ? "" : TrendType.Unit().AddBracket("["));
    }
}

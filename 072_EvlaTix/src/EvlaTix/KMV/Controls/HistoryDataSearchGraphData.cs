/*
 * Holds graph rows in display order and keeps the original row list so that any sort can be
 * undone. Sort and ResetSort pass either a sorted sequence or Source to Initialize, then rebuild
 * SortedIndexes, which maps each displayed row back to its source position. The value methods read
 * one GraphItemInfo per row and turn the results into chart series. The alarm methods divide alarm
 * counts by running time taken from the aggregates. The bubble methods group rows by a key chosen
 * from the message type and sum values at shared (x, y) points.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;

using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMV.DataSources;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.KMV.Controls
{
    public class HistoryDataSearchGraphData : List<ColumnsBase>
    {
        /// <summary>
        /// The rows in their original order; sorting reorders the list itself and leaves this
        /// untouched.
        /// </summary>
        private List<ColumnsBase> Source { get; }

        /// <summary>
        /// Empty after construction, because only Sort and ResetSort call UpdateIndexes.
        /// </summary>
        public List<int> SortedIndexes { get; } = new List<int>();

        private List<Aggregate> AggregateForAlarm { get; }

        public HistoryDataSearchGraphData(): this(new List<ColumnsBase>(), new List<Aggregate>()) { }

        public HistoryDataSearchGraphData(List<ColumnsBase> src, List<Aggregate> aggregateForAlarm)
        {
            this.Source = src;
            this.AggregateForAlarm = aggregateForAlarm;
            this.Initialize(Source);
        }

        public void ResetSort()
        {
            this.Initialize(Source);
            this.UpdateIndexes();
        }

        public void Sort(GraphItemInfo info)
        {
            this.Initialize(this.OrderBy(info));
            // SortedIndexes is rebuilt here and in ResetSort.
            this.UpdateIndexes();
        }

        private void UpdateIndexes()
        {
            this.SortedIndexes.Clear();
            foreach (var data in this)
            {
                // IndexOf returns the first match, so a row that appears twice in Source maps both
                // times to its first position.
                var i = this.Source.IndexOf(data);
                this.SortedIndexes.Add(i);
            }
        }

        public List<object> GetObjects(GraphItemInfo info)
        {
            return this.Select(x => x.GetGraphValue(info)).ToList();
        }

        public List<double> GetDoubles(GraphItemInfo info)
        {
            var xs = new List<double>();
            foreach (var val in this.GetObjects(info))
            {
                // Takes the first run of sign, point and digit characters, so "12.5 mm" yields
                // 12.5, while null or text with no such run yields NaN.
                var matchedValue = (val?.ToString() ?? "").Match("[+-\\.0-9]+");
                if (!matchedValue.Success)
                {
                    xs.Add(double.NaN);
                }
                else
                {
                    xs.Add(matchedValue.Value.ToDbl(double.NaN));
                }
            }
            return xs;
        }

        public List<string> GetLabels(GraphItemInfo info)
        {
            return this.Select(x => $"{x.GetGraphValue(info)}").ToList();
        }

        public (List<double>, List<string>) GetValuesForTChart(GraphItemInfo info, bool isLabelGrouping = false)
        {
            var vals = this.GetObjects(info);

            var xs = new List<double>();
            var ls = new List<string>();
            // Text and date values are placed on a category axis. Without grouping, x is the row
            // index, so "A","B","A" gives 0,1,2. With grouping, x is the index of the first equal
            // label, so the same input gives 0,1,0.
            if (info.Type == typeof(string) || info.Type == typeof(DateTime) || info.Type == typeof(DateTime?))
            {
                var labels = new List<string>();
                for (int i = 0; i < vals.Count; i++)
                {
                    // Only non-nullable DateTime is split into a date line and a time line;
                    // DateTime? values use their default string form.
                    var val = info.Type == typeof(DateTime) ? (vals[i] == null ? "" : $"{((DateTime)vals[i]).ToYYYYMMDD()}\n{((DateTime)vals[i]).ToHHMMSS()}") : $"{vals[i]}";

                    if (isLabelGrouping)
                    {
                        var idx = labels.IndexOf(val);
                        if (idx == -1)
                        {
                            xs.Add(labels.Count);
                            labels.Add(val);
                        }
                        else
                        {
                            xs.Add(idx);
                        }
                    }
                    else
                    {
                        xs.Add(i);
                    }
                    // Empty labels become a single space; each label is added after its x value,
                    // so ls stays aligned with xs.
                    if (val == "")
                    {
                        val = " ";
                    }
                    ls.Add(val);
                }
            }
            else if (info.Type == typeof(bool))
            {
                // Booleans become 1 or 0. For this branch and the numeric one, ls is returned
                // empty.
                xs = vals.Cast<bool>().ToList(x => x.To01().ToDbl());
            }
            else
            {
                // Cast<double> only unboxes values that are already doubles; a boxed int here
                // throws InvalidCastException.
                xs = vals.Cast<double>().ToList();
            }

            return (xs, ls);
        }

        public List<(string code, int count, double ratio)> GetAlarmInfos(ConfigBase searchConfig)
        {
            // Null rows are dropped, but any row that is not an AlarmColumns makes the cast throw.
            var nos = this.Cast<AlarmColumns>().Where(x => x != null).ToList().Select(x => x.AlarmNo).ToList();

            double totalRunTime = this.AggregateForAlarm.Sum(x => x.RunningTime);

            var alarmInfos = new List<(string code, int count, double ratio)>();
            foreach (var no in nos.Distinct())
            {
                var count = nos.Count(noX => noX == no);
                // Ratio is the occurrences per unit of total running time across all aggregates.
                // For example, 3 occurrences over a total of 60 gives 0.05.
                var ratio = count.ToDbl().Div(totalRunTime);
                alarmInfos.Add((no, count, ratio));
            }
            alarmInfos = alarmInfos.OrderBy(true, x => x.Item2).ToList();

            return alarmInfos;
        }

        public List<(string Code, List<DateTime> Date, List<double> Value)> GetAlarmTrends(ConfigBase searchConfig)
        {
            // Takes the first five alarms in the order GetAlarmInfos returns and builds a daily
            // trend for each.
            return this.GetAlarmInfos(searchConfig).Take(5).ToList()
                .Select(x => this.GetAlarmTrend(x.Item1, searchConfig))
                .ToList();
        }

        public (string, List<DateTime>, List<double>) GetAlarmTrend(string alarmNo, ConfigBase searchConfig) 
        {
            var nos = this.Cast<AlarmColumns>().Where(x => x != null).ToList();

            var dates = new List<DateTime>();
            if (searchConfig is AlarmSearchCondition searchCondition)
            {
                // One entry per calendar day, with both ends included, so a search from the 1st to
                // the 3rd gives three days. Any other config type leaves dates empty, and the
                // trend comes back with empty lists.
                DateTime date = searchCondition.FromDate.Date;
                while (date <= searchCondition.ToDate.Date)
                {
                    dates.Add(date);
                    date = date.AddDays(1);
                }
            }

            var vals = new List<double>();
            foreach (var date in dates)
            {
                var val = nos.Count(x => x.AlarmStartDate.Date == date && x.AlarmNo == alarmNo);
                // Uses the first aggregate that starts on that day; when no aggregate matches, 0.0
                // is passed to Div.
                var totalRunTime = this.AggregateForAlarm.FirstOrDefault(x => x.AggregateFrom.Date == date)?.RunningTime ?? 0.0;
                vals.Add(val.ToDbl().Div(totalRunTime));
            }

            return (alarmNo, dates, vals);
        }

        public List<(string Title, List<(double x, double y, double size)> Value)> GetBubbleValue(HistoryDataSearchGraphConfig config, ConfigBase searchConfig)
        {
            // Returns one series per distinct key, titled with that key.
            return this.GetBubbleKeys(config)
                .Select(key => (key, this.GetBubbleValue(key, config)))
                .ToList();
        }

        private List<(double, double, double)> GetBubbleValue(string key, HistoryDataSearchGraphConfig config)
        {
            // Builds a sub-instance holding only the rows with this key, shares the same
            // aggregates, and then reduces it with the config-only overload.
            var data = new HistoryDataSearchGraphData(
                this.Where(x => GetBubbleKey(x, config) == key).ToList(), 
                this.AggregateForAlarm);
            return data.GetBubbleValue(config);
        }

        private List<(double, double, double)> GetBubbleValue(HistoryDataSearchGraphConfig config)
        {
            var xs = this.GetDoubles(config.XInfo);
            var ys = this.GetDoubles(config.YInfoList.FirstOrDefault());
            var values = this.GetBubbleValues(config);

            // xs, ys and values all come from the same rows in the same order, so index i refers
            // to one row in each list.
            var datas = xs.Indexes()
                .Select(i => (xs[i], ys[i], values[i]))
                .ToList();
            // Distinct compares exactly, while the sum matches with NearlyEquals. For example,
            // (1,2,1), (1,2,1), (3,4,1) reduce to (1,2,2) and (3,4,1).
            var keys = datas.Select(item => (item.Item1, item.Item2)).Distinct().ToList();

            var items = new List<(double, double, double)>();
            foreach (var key in keys)
            {
                var val = datas.Where(item => item.Item1.NearlyEquals(key.Item1) && item.Item2.NearlyEquals(key.Item2)).Sum(item => item.Item3);
                items.Add((key.Item1, key.Item2, val));
            }

            return items;
        }

        private List<double> GetBubbleValues(HistoryDataSearchGraphConfig config) 
        {
            return this.Select(x => GetBubbleValue(x, config)).ToList();
        }

        /// <summary>
        /// For the cutting-condition cases, the bubble size is CutTime, or 0 when the row is not a
        /// CuttingCondition2Columns. For alarms, each row counts as 1. Any other message type
        /// reaches Exception().
        /// </summary>
        private static double GetBubbleValue(ColumnsBase data, HistoryDataSearchGraphConfig config)
        {
            return config.MessageType
                .Switch()
                .Case(MessageType.CuttingConditions)
                .Case(x => x.IsCuttingCondition(), () => (data as CuttingCondition2Columns)?.CutTime ?? 0.0)
                .Case(MessageType.Alarm, () => 1.0)
                .Exception();
        }

        private List<string> GetBubbleKeys(HistoryDataSearchGraphConfig config)
        {
            return this.Select(x => GetBubbleKey(x, config)).Distinct().ToList();     
        }

        /// <summary>
        /// For cutting conditions, the key is the equipment name, "_" and the tool number, with "0"
        /// when the tool number is null, for example "M1_3". A row of another type yields "_0". For
        /// alarms, the key is the alarm number, or "" when the row is not an AlarmColumns.
        /// </summary>
        private static string GetBubbleKey(ColumnsBase data, HistoryDataSearchGraphConfig config)
        {
            return config.MessageType
                .Switch()
                .Case(MessageType.CuttingConditions)
                .Case(x => x.IsCuttingCondition(), () => 
                { 
                    var cuttingCondition = data as CuttingCondition2Columns;
                    return cuttingCondition?.EquipmentName + "_" + (cuttingCondition?.ToolNo ?? "0");
                })
                .Case(MessageType.Alarm, () => (data as AlarmColumns)?.AlarmNo ?? "")
                .Exception();
        }
    }
}

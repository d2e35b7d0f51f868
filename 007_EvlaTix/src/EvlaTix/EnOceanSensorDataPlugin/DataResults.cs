/*
 * Combines per-day DataResult objects into a Total and an Average, both computed once in the
 * constructor. The time axis and the validity come from the first day. For each trend type seen on
 * any day, the day values are summed point by point, and the average divides those sums by the
 * number of days.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;

namespace EvlaTix.EnOceanSensorDataPlugin
{
    /// <summary>
    /// データ集計結果
    /// </summary>
    class DataResults
    {
        /// <summary>
        /// 日ごとの結果
        /// </summary>
        readonly List<DataResult> _results;

        /// <summary>
        /// 合計計算結果
        /// </summary>
        public DataResult Total { get; }

        /// <summary>
        /// 平均計算結果
        /// </summary>
        public DataResult Average { get; }

        /// <summary>
        /// 有効か
        /// </summary>
        public bool IsValid => _results.Any() && _results[0].IsValid;

        /// <summary>
        /// 日ごとの結果一覧
        /// </summary>
        public List<DataResult> Items => _results;

        /// <summary>
        /// 時刻過程一覧
        /// </summary>
        public List<TimeSpan> Times => IsValid ? _results[0].Times : new List<TimeSpan>();

        /// <summary>
        /// 傾向種類一覧
        /// </summary>
        public List<CutResultTrendType> TrendTypes 
            => _results.SelectMany(x => x.Items.Keys).Distinct().ToList();

        /// <summary>
        /// 構築関数
        /// </summary>
        public DataResults()
            : this(new List<DataResult>())
        {
        }

        /// <summary>
        /// 構築関数
        /// </summary>
        /// <param name="source">データセット</param>
        public DataResults(List<DataResult> source)
        {
            // The list is kept by reference and Items returns the same object, but Total and
            // Average are not recomputed if it changes later.
            _results = source;
            var total = new DataResult();
            var average = new DataResult();
            // For an empty list or an invalid first day, Total and Average stay as results with no
            // items.
            if (IsValid)
            {
                foreach (var trendType in TrendTypes)
                {
                    // Sums start at zero, sized to the first day's number of time points.
                    var t = new List<float>(new float[Times.Count]);
                    foreach (var result in _results)
                    {
                        // A day without this trend adds nothing, but it is still counted as a day
                        // when averaging.
                        if (!result.Items.ContainsKey(trendType)) continue;
                        var rv = result.Items[trendType].Values;
                        for (int i = 0; i < rv.Count; i++)
                        {
                            // Non-values count as 0; values 2 and 4 at the same index on two days
                            // make a total of 6.
                            t[i] += rv[i].ToValue(0);
                        }
                    }
                    // The item name is taken from the first day that has this trend.
                    var name = _results.First(x => x.Items.ContainsKey(trendType))
                        .Items[trendType].Name;
                    total.Items.Add(trendType, new DataResultItem(trendType, t, name));
                    // The divisor is the total day count: 6 over 2 days gives 3, and a trend found
                    // on only one of three days is still divided by 3.
                    average.Items.Add(trendType, new DataResultItem(trendType,
                        t.ToList(x => x / _results.Count), name));
                }
            }

            Total = total;
            Average = average;
        }

        /// <summary>
        /// 名前と単位取得
        /// </summary>
        /// <param name="type">種類</param>
        /// <returns>名前と単位</returns>
        public string NameAndUnit(CutResultTrendType type)
            => _results.FirstOrDefault(result => result.Items.ContainsKey(type))
                ?.Items[type].NameAndUnit ?? "";
    }
}

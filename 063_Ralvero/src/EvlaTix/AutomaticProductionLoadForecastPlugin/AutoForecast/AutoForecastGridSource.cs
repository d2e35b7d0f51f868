/*
 * Sums monthly quantities into forecast grid rows, with one integer column per month of a fixed
 * span starting at _SpanStart. The constructor maps each month of the span to a column index.
 * Every public add method walks its input and funnels each quantity through the private Add, which
 * drops months outside the span, creates a row for an unseen key and adds into that row's column.
 * Rows are keyed by display part number, or by a (machine ID, part number) tuple for undistributed
 * values. GetValueHeaders and GetItems read the result back in column order and key order, and the
 * add methods are Synchronized, so concurrent calls on one instance run one at a time.
 */
using GalleVio;
using GalleVio.AutomaticProductionLoads;
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common;
using System.Runtime.CompilerServices;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
    /// <summary>
    /// 見通し表のデータソース
    /// </summary>
    internal class AutoForecastGridSource
    {
        /// <summary>
        /// Equals the number of month columns, which is also the length of every row's Values
        /// array.
        /// </summary>
        public int HeadersCount => _YearMonthSize;

        private readonly YearMonth _SpanStart;
        private readonly int _YearMonthSize;
        /// <summary>
        /// Month-to-column lookup; with size 3, the start month maps to 0, the next month to 1 and
        /// the one after to 2, and any other month has no entry.
        /// </summary>
        private readonly Dictionary<YearMonth, int> _Months = new();
        /// <summary>
        /// Rows by key, where the key is either a part number string or a (machine ID, part number)
        /// tuple; lookup uses the key's own equality, so equal tuples share a row.
        /// </summary>
        private readonly Dictionary<object, PartsForecast> _Items = new();

        /// <summary>
        /// インスタンスを初期化する
        /// </summary>
        /// <param name="spanStart">見通し集計の開始年月</param>
        /// <param name="yearMonthSize">見通し集計月数</param>
        public AutoForecastGridSource(YearMonth spanStart, int yearMonthSize)
        {
            _SpanStart = spanStart;
            _YearMonthSize = yearMonthSize;
            // Each index passed in becomes the column of the month that many months after
            // _SpanStart, so columns run in calendar order from the start month.
            _YearMonthSize.Times(index => _Months[_SpanStart.AddMonths(index)] = index);
        }

        /// <summary>
        /// グリッドの見出し列情報を返す
        /// </summary>
        public List<string> GetValueHeaders()
        {
            var headers = new List<string>();
            // Ordering by column index rather than dictionary order keeps each header aligned with
            // the same position in every row's Values.
            foreach (var dt in _Months.OrderBy(x => x.Value).Keys())
            {
                headers.Add(dt.ToString());
            }
            return headers;
        }

        /// <summary>
        /// グリッドの表示項目を返す
        /// </summary>
        public IReadOnlyList<PartsForecast> GetItems()
        {
            // Returns a new list sorted by key with the default comparer, but the row objects are
            // shared, so later Add calls still change their Values.
            return _Items.OrderBy(x => x.Key).Values().ToList();
        }

        /// <summary>
        /// 見通しデータを加算する
        /// </summary>
        private void Add(object key, YearMonth yearMonth, int value)
        {
            // A month outside the span is silently ignored rather than raising an error.
            if (_Months.TryGetValue(yearMonth, out var index).Not())
            {
                return;
            }

            if (_Items.TryGetValue(key, out var item).Not())
            {
                // A new row starts with all columns at zero, so the first value simply becomes the
                // total.
                item = _Items[key] = new PartsForecast(key, _YearMonthSize);
            }
            // Repeated key and month pairs accumulate; for example 5 and then 7 for the same part
            // and month leave 12 in that column.
            item.Values[index] += value;
        }

        /// <summary>
        /// 生産計画値を集計
        /// </summary>
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void AddValues(Dictionary<ScheduleDataKey, Dictionary<DateTime, double>> scData, Dictionary<string, string> dispData)
        {
            // 生産計画値を集計
            // マーク等付き品番は表示用品番に集計
            foreach (var (key, value) in scData)
            {
                foreach (var (dt, num) in value)
                {
                    // Part numbers with a display mapping are merged under the display number, and
                    // unmapped ones keep their own number; double quantities are converted with
                    // ToInt before summing.
                    Add(dispData.ValueOrDefault(key.PartsNum) ?? key.PartsNum, new YearMonth(dt), num.ToInt());
                }
            }
        }

        /// <summary>
        /// 生産計画値を集計
        /// </summary>
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void AddNotDistributedValues(ScheduleDataList item)
        {
            // Undistributed values use a (machine ID, part number) tuple key, so the same part on
            // two machines stays in two rows and never merges with string-keyed rows.
            foreach (var (mcId, perMcdata) in item.NotDistributedValues)
            {
                foreach (var (key, data) in perMcdata)
                {
                    // マーク等付き品番は表示用品番に集計
                    foreach (var (monthFirstDay, value) in data)
                    {
                        string partsNo = item.DisplayPartsNumSet.ValueOrDefault(key.PartsNum) ?? key.PartsNum;
                        Add((mcId, partsNo), new YearMonth(monthFirstDay), value.ToInt());
                    }
                }
            }
        }

        /// <summary>
        /// 生産計画値を集計（工番分）
        /// </summary>
        [MethodImpl(MethodImplOptions.Synchronized)]
        public void AddValues(ScheduleDataList item)
        {
            foreach (var (mcId, perMcdata) in item.Values)
            {
                foreach (var (key, data) in perMcdata)
                {
                    // マーク等付き品番は表示用品番に集計
                    foreach (var (monthFirstDay, value) in data)
                    {
                        string partsNo = item.DisplayPartsNumSet.ValueOrDefault(key.PartsNum) ?? key.PartsNum;
                        // A plain part number key here merges the same part's quantities across
                        // all machines into one row.
                        Add(partsNo, new YearMonth(monthFirstDay), value.ToInt());
                    }
                }
            }
        }
    }

    /// <summary>
    /// グリッドの行
    /// </summary>
    public class PartsForecast
    {
        /// <summary>
        /// この行を特定するオブジェクト
        /// </summary>
        public object Key { get; }

        /// <summary>
        /// 見通しデータ
        /// </summary>
        public int[] Values { get; }

        /// <summary>
        /// インスタンス初期化子
        /// </summary>
        public PartsForecast(object key, int size)
        {
            Key = key;
            // Sized to the grid's column count, so the column indexes from the month map are
            // always in range.
            Values = new int[size];
        }
    }
}

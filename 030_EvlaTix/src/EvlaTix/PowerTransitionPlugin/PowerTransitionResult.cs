/*
 * Builds the data behind a power transition view for a list of machines. The constructor fetches
 * one search's worth of aggregates, builds the date axis from the configured span, creates the
 * items and then the per-date totals. CreateSumValues must run after CreateItems because it sums
 * Items over the Dates indexes. DateFormat is shared by DateTexts and the Excel export.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using GalleVio.AzureDb;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMVL;
using EvlaTix.ViewerPluginBase;
using Program = EvlaTix.ViewerPluginBase.Program;

// ReSharper disable InconsistentNaming

namespace EvlaTix.PowerTransitionPlugin
{
    internal partial class PowerTransitionResult
    {
        #region プロパティ

        public PowerTransitionConfig Config { get; } = new PowerTransitionConfig();

        private List<MachineInfo> McInfos { get; } = new List<MachineInfo>();
        private List<IAggregate> Aggregates { get; } = new List<IAggregate>();

        public List<DateTime> Dates { get; } = new List<DateTime>();
        public List<PowerTransitionResultItem> Items { get; private set; } = new List<PowerTransitionResultItem>();
        public List<double> SumValues { get; } = new List<double>();

        #endregion

        #region コンストラクタ

        public PowerTransitionResult()
        {
        }

        public PowerTransitionResult(PowerTransitionConfig config, List<MachineInfo> mcInfos) : this()
        {
            // McInfos is replaced by the caller's list itself, while Config is filled through
            // CopyFrom.
            Config.CopyFrom(config);
            McInfos = mcInfos;

            GetAggregates();
            CreateDates();
            CreateItems();
            CreateSumValues();
        }

        private void GetAggregates()
        {
            // ダウンロードする統計データを取得
            var sc = new AggregateSearchCondition();
            sc.Clear();
            sc.McIdFilterEnabled = true;
            sc.SelectedMcIdList = McInfos.ToList(x => x.McId);
            sc.SelectedAggregateType = Config.AggregateType;
            sc.FromDate = Config.SpanStart;
            sc.ToDate = Config.SpanEnd;
            // Requests at most 100000 rows from offset 0, filtered to the selected machines, the
            // aggregate type and the configured span.
            var rs = Program.Viewer.Service.SearchDwhAggregate(sc, 100000, 0);
            // ( McId, Date ) が同じものは重複であるので、除外する。
            var aggregates = rs.ResultList.Distinct(x => x.McId + x.AggregateFrom.ToYYMMDD(false)).ToList();
            Aggregates.Initialize(aggregates);

            // When the count reaches the 100000 limit, the loaded aggregates are discarded and
            // Program.ThrowException is called with ResStr(1).
            if (rs.Count >= 100000)
            {
                Aggregates.Clear();
                Program.ThrowException(ResStr(1));
            }
        }

        private void CreateDates()
        {
            // 日付を作る
            Dates.Clear();
            // Starts at the date part of SpanStart and steps with the aggregate type's NextDate
            // while the day is not past SpanEnd. With a one-day step, a span from the 1st to the
            // 3rd yields three dates.
            for (var day = Config.SpanStart.Date; day <= Config.SpanEnd; day = Config.AggregateType.NextDate(day))
            {
                Dates.Add(day);
            }
        }

        private void CreateSumValues()
        {
            // サマリーを作る
            SumValues.Clear();
            // Each total is the sum over items at the same date index: items [2, 3] and [5, 1]
            // give [7, 4].
            foreach (var i in Dates.Indexes())
            {
                var val = Items.Sum(x => x.Values.ValueOrDefault(i));
                SumValues.Add(val);
            }
        }

        public double CalcCo2EmissionValue(double wattage) =>
            wattage * Config.Co2Emission.Coefficient;

        /// <summary>
        /// Unlike the Excel price sheet, this value is not floored.
        /// </summary>
        public double CalcElectricityPriceValue(double wattage) =>
            wattage * Config.ElectricityPrice.PricePerUnit;

        /// <summary>
        /// Keys are joined with newlines; OpType yields an empty list, so every machine gets the
        /// same empty key.
        /// </summary>
        private string GetGroupKey(MachineInfo mcInfo) =>
            GetGroupKeys(mcInfo).JoinStr("\n");

        /// <summary>
        /// Keys accumulate down the location hierarchy. Country stops after factory, Company adds
        /// building, Factory adds line name, and any other type adds the machine name. The last key
        /// added is the field CreateName uses for the item's label.
        /// </summary>
        private List<string> GetGroupKeys(MachineInfo aggregate)
        {
            var keys = new List<string>();
            if (Config.GroupType == TransitionGroupType.OpType)
            {
                return keys;
            }

            keys.Add(aggregate.Country);
            keys.Add(aggregate.Company);
            keys.Add(aggregate.Factory);
            if (Config.GroupType == TransitionGroupType.Country)
            {
                return keys;
            }

            keys.Add(aggregate.Building);
            if (Config.GroupType == TransitionGroupType.Company)
            {
                return keys;
            }

            keys.Add(aggregate.LineName);
            if (Config.GroupType == TransitionGroupType.Factory)
            {
                return keys;
            }

            keys.Add(aggregate.Name);
            return keys;
        }

        #endregion

        #region プロパティ

        /// <summary>
        /// A result with no dates counts as invalid.
        /// </summary>
        public bool IsValid => Dates.IsNullOrEmpty().Not();

        public List<string> DateTexts => Dates.ToList(x => x.ToString(DateFormat));

        public string DateFormat => Config.AggregateType switch
        {
            AggregateType.Monthly => "yyyy/MM",
            _ => "yyyy/MM/dd",
        };

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("PowerTransitionResult", no);

        #endregion
    }
}

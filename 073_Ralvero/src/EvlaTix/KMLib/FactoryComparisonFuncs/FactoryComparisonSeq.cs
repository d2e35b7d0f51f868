using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.Plugin;
using GalleVio.AzureDb;
using GalleVio.Enums;
using GalleVio.FactoryComparison;

namespace EvlaTix.KMLib.FactoryComparisonFuncs
{
    /// <summary>
    /// Groups machines by the places of a GroupType for the operating-rate comparisons; an instance fetches the records of
    /// the factory comparison screen (021) and sums them per group, or per period of one group (a GraphGroupType that
    /// IsOperatingRatioType).
    /// </summary>
    public partial class FactoryComparisonSeq
    {
        private readonly SearchCondition Config = new SearchCondition();

        /// <summary>The records of the last search (SearchData)</summary>
        private List<Aggregate> ResultData = new List<Aggregate>();

        /// <summary>The groups of the last CreateGraphData that computed them</summary>
        private GraphDatas LastGraphDatas = new GraphDatas();

        public IMachineInfos DbMcs { get; set; }

        public bool IsDashboardApp { get; }

        public AppDashboardSeq DashboardSeq { get; }

        /// <summary>Inside a dashboard the app's own values, else the viewer's</summary>
        public AppValuesConfig AppValues => IsDashboardApp ? Config.AppValues : App.AppValues;

        /// <summary>Without a dashboard a local one holds Config, so that loading fills it</summary>
        public FactoryComparisonSeq(AppDashboardSeq appDashboardSeq = null)
        {
            IsDashboardApp = appDashboardSeq != null;
            DashboardSeq = appDashboardSeq ?? new AppDashboardSeq { GetAppConfig = () => Config };
            DashboardSeq.CreateConfig(() => new SearchCondition());
            DashboardSeq.LoadConfigAct();
            Config.CopyFrom(DashboardSeq.GetAppConfig());
        }

        /// <summary>Fetches the records of the condition's machines and span; false (the error set) when the server fails</summary>
        public bool SearchData(SearchCondition cond)
        {
            try
            {
                ResultData = PluginHost.Service.GetFactoryComparisonData(new SearchCondition(cond));
                return true;
            }
            catch (Exception ex)
            {
                App.SetErr(ex);
                return false;
            }
        }

        /// <summary>
        /// The bars of the condition: with reSearchData the groups computed again (a period view fetches its periods'
        /// records: GetRatioAggType's periods from GetRatioSearchStartDate to the span's end), else the last ones; sorted by
        /// name (the machines' order) or by the running rate, highest first; a period view by date.
        /// </summary>
        public GraphDatas CreateGraphData(SearchCondition cond, bool reSearchData)
        {
            if (reSearchData)
            {
                LastGraphDatas = cond.GraphGroupType.IsOperatingRatioType() ? CreatePeriodDatas(cond) : CreateGroupDatas(cond, ResultData);
            }
            var byRate = !cond.GraphGroupType.IsOperatingRatioType() && cond.SortType == SortType.OperatingRatio;
            var sorted = new GraphDatas();
            sorted.AddRange(byRate ? LastGraphDatas.OrderByDescending(x => RateForSort(x.Value, cond.PowerOnOnly)) : LastGraphDatas.AsEnumerable());
            return sorted;
        }

        private static double RateForSort(GraphData data, bool powerOnOnly)
        {
            var rate = data.GetRunningRate(powerOnOnly);
            return rate.IsValue() ? rate : -1;
        }

        private GraphDatas CreateGroupDatas(SearchCondition cond, List<Aggregate> aggregates)
        {
            var mcs = DbMcs.Where(x => cond.TargetIds.Contains(x.McId)).ToList();
            mcs.Sort(MachineInfo.CompareMachineInfo);
            var datas = new GraphDatas();
            foreach (var group in mcs.GroupBy(x => CreateGrpKey(cond.GroupType, x)))
            {
                group.Key.CalcMajorType(group.ToList());
                var data = new GraphData { Label = group.Key.DisplayStr(cond.GroupType) };
                data.CalcAverage(aggregates, group.ToList());
                datas.Add(group.Key, data);
            }
            return datas;
        }

        private GraphDatas CreatePeriodDatas(SearchCondition cond)
        {
            var search = new SearchCondition(cond)
            {
                AggregateType = cond.GraphGroupType.GetRatioAggType(),
                SpanStart = cond.GraphGroupType.GetRatioSearchStartDate(cond.SpanEnd),
            };
            var aggregates = PluginHost.Service.GetFactoryComparisonData(search);
            var mcs = DbMcs.Where(x => cond.TargetIds.Contains(x.McId)).ToList();
            var datas = new GraphDatas();
            foreach (var period in aggregates.Select(x => x.AggregateFrom.Date).Distinct().OrderBy(x => x))
            {
                var key = new GrpValueKey { Period = period };
                key.CalcMajorType(mcs);
                var data = new GraphData { Label = period.ToString("yyyy/MM/dd") };
                data.CalcAverage(aggregates.Where(x => x.AggregateFrom.Date == period).ToList(), mcs);
                datas.Add(key, data);
            }
            return datas;
        }

        /// <summary>The names of the groups (at the condition's GroupType) that the condition's machines belong to</summary>
        public List<string> GetCurrentGrpName(SearchCondition cond) =>
            DbMcs.Where(x => cond.TargetIds.Contains(x.McId)).Select(x => CreateGrpKey(cond.GroupType, x).DisplayStr(cond.GroupType)).Distinct().ToList();

        /// <summary>The key of the machine's group: its places down to the type's level</summary>
        public static GrpValueKey CreateGrpKey(GroupType type, MachineInfo mc)
        {
            var n = type.SectionCount();
            return new GrpValueKey
            {
                Country = mc.Country,
                Company = mc.Company,
                Factory = n > 2 ? mc.Factory : "",
                Building = n > 3 ? mc.Building : "",
                LineName = n > 4 ? mc.LineName : "",
                McId = n > 5 ? mc.McId : "",
                Name = n > 5 ? mc.Name : "",
            };
        }

        public static List<MachineInfo> GetItemsFromId(List<MachineInfo> mcs, List<string> mcIds) =>
            mcs.Where(x => mcIds.Contains(x.McId)).ToList();
    }
}

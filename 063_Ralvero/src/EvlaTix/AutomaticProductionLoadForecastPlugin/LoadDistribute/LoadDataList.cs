/*
 * Holds per-machine load data and the monthly series used for the load graph. Each LoadData
 * carries a LoadGraphData whose dictionaries are keyed by month. CalcPotentialList,
 * ValidateGraphData or CreateEmptyData must give every month in the date list a value before
 * LoadDataList.GetAllGraphData totals the series across all entries.
 */
using GalleVio;
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using GalleVio.AzureDb.Plugin;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute
{
    class LoadDataList : Dictionary<string, LoadData>
    {
        /// <summary>
        /// For each month in dateList, sums the matching value from every entry's graph data, one
        /// series at a time. The indexers throw KeyNotFoundException when any entry lacks that
        /// month, and an empty list yields zeros.
        /// </summary>
        public LoadGraphData GetAllGraphData(List<DateTime> dateList)
        {
            LoadGraphData ret = new LoadGraphData
            {
                MonthRemainCycleTime = dateList.ToDictionary((x) => x, (x) => this.Select((y) => y.Value.GraphData.MonthRemainCycleTime[x]).Sum()),
                MonthCompCycleTime = dateList.ToDictionary((x) => x, (x) => this.Select((y) => y.Value.GraphData.MonthCompCycleTime[x]).Sum()),
                MonthProcessTime = dateList.ToDictionary((x) => x, (x) => this.Select((y) => y.Value.GraphData.MonthProcessTime[x]).Sum()),
                PotentialOpeDate = dateList.ToDictionary((x) => x, (x) => this.Select((y) => y.Value.GraphData.PotentialOpeDate[x]).Sum()),
                Potential20Day = dateList.ToDictionary((x) => x, (x) => this.Select((y) => y.Value.GraphData.Potential20Day[x]).Sum()),
                PotentialMaxDay = dateList.ToDictionary((x) => x, (x) => this.Select((y) => y.Value.GraphData.PotentialMaxDay[x]).Sum()),
            };
            return ret;
        }
    }

    class LoadData : Dictionary<DateTime, double>
    {
        /// <summary>
        /// The graph series for this entry. GetAllGraphData reads only this property, not the
        /// dictionary's own entries.
        /// </summary>
        public LoadGraphData GraphData { get; set; } = new LoadGraphData();
    }

    class LoadGraphData
    {
        public Dictionary<DateTime, double> MonthRemainCycleTime { get; set; } = new Dictionary<DateTime, double>();
        public Dictionary<DateTime, double> MonthCompCycleTime { get; set; } = new Dictionary<DateTime, double>();
        public Dictionary<DateTime, double> MonthProcessTime { get; set; } = new Dictionary<DateTime, double>();
        /// <summary>
        /// 生産可能日からみた対象月の原単位のポテンシャル
        /// </summary>
        public Dictionary<DateTime, double> PotentialOpeDate { get; set; } = new Dictionary<DateTime, double>();
        /// <summary>
        /// 月の20日までの原単位のポテンシャル
        /// </summary>
        public Dictionary<DateTime, double> Potential20Day { get; set; } = new Dictionary<DateTime, double>();
        /// <summary>
        /// 営業月のポテンシャル
        /// </summary>
        public Dictionary<DateTime, double> PotentialMaxDay { get; set; } = new Dictionary<DateTime, double>();

        /// <summary>
        /// Rebuilds the three potential series, clearing them first so months outside dateList do
        /// not remain. With dayPotential 8 and a 30-day month, Potential20Day is 160,
        /// PotentialMaxDay is 240, and PotentialOpeDate is 8 times the operation days rateConfig
        /// gives for that month.
        /// </summary>
        public void CalcPotentialList(List<DateTime> dateList, double dayPotential, LoadOperationRateConfig rateConfig)
        {
            PotentialOpeDate.Clear();
            Potential20Day.Clear();
            PotentialMaxDay.Clear();

            foreach (DateTime dt in dateList)
            {
                PotentialOpeDate[dt] = dayPotential * rateConfig.GetOperationDays(dt);
                Potential20Day[dt] = dayPotential * 20;
                int daysInMonth = DateTime.DaysInMonth(dt.Year, dt.Month);
                PotentialMaxDay[dt] = dayPotential * daysInMonth;
            }
        }

        /// <summary>
        /// Adds 0 for any month missing from the three time series and leaves existing values
        /// unchanged. The potential series are not touched here, since CalcPotentialList sets them.
        /// </summary>
        public void ValidateGraphData(List<DateTime> dateList)
        {
            foreach (DateTime dt in dateList)
            {
                if (MonthRemainCycleTime.ContainsKey(dt).Not())
                {
                    MonthRemainCycleTime[dt] = 0;
                }
                if (MonthCompCycleTime.ContainsKey(dt).Not())
                {
                    MonthCompCycleTime[dt] = 0;
                }
                if (MonthProcessTime.ContainsKey(dt).Not())
                {
                    MonthProcessTime[dt] = 0;
                }
            }
        }

        /// <summary>
        /// Seeds all six series over dateList using the lambda that returns 0, so GetAllGraphData
        /// can sum the result without missing keys.
        /// </summary>
        public static LoadGraphData CreateEmptyData(List<DateTime> dateList)
        {
            LoadGraphData ret = new LoadGraphData();
            ret.MonthRemainCycleTime.Initialize(dateList, (x) => 0);
            ret.MonthCompCycleTime.Initialize(dateList, (x) => 0);
            ret.MonthProcessTime.Initialize(dateList, (x) => 0);
            ret.PotentialOpeDate.Initialize(dateList, (x) => 0);
            ret.Potential20Day.Initialize(dateList, (x) => 0);
            ret.PotentialMaxDay.Initialize(dateList, (x) => 0);
            return ret;
        }
    }
}

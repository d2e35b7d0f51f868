/*
 * Graph figures kept per id in GraphData, each holding totals and per-date daily sums.
 * CalcDrawGraphData merges one id, or all of them, into a new ResultGraphChildData built over a
 * given list of dates.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common.Data;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute
{
    internal class ResultGraphData
    {
        public Dictionary<string, ResultGraphChildData> GraphData { get; set; } = new Dictionary<string, ResultGraphChildData>();


        /// <summary>
        /// The result is seeded from dateTimes with new daily entries and then summed into. Ids
        /// that are not in GraphData are skipped. For example, two ids with McCapacity 100 and 50
        /// give 150.
        /// </summary>
        public ResultGraphChildData CalcDrawGraphData(bool isAll, string mcId, List<DateTime> dateTimes)
        {
            ResultGraphChildData result = new ResultGraphChildData();
            result.Initialize(dateTimes, x => new ResultGraphDailyData());
            List<string> drawMcIds = isAll
                                        ? GraphData.Keys.ToList()
                                        : new List<string> { mcId };
            foreach (string id in drawMcIds)
            {
                if(GraphData.ContainsKey(id).Not()) continue;
                ResultGraphChildData data = GraphData[id];
                result.McCapacity += data.McCapacity;
                result.TargetProcessTime += data.TargetProcessTime;
                // Loops over the result's dates, not the source's, so extra dates in data are
                // ignored. A requested date that is missing from data makes the indexer throw
                // KeyNotFoundException.
                foreach (var (dt, sumData) in result)
                {
                    sumData.McCapacitySum += data[dt].McCapacitySum;
                    sumData.LoadSum += data[dt].LoadSum;
                    sumData.ProcessTimeSum += data[dt].ProcessTimeSum;
                    sumData.ProcessTime += data[dt].ProcessTime;
                }
            }
            return result;
        }
    }

    internal class ResultGraphChildData : Dictionary<DateTime, ResultGraphDailyData>
    {
        public double McCapacity { get; set; }
        public double TargetProcessTime { get; set; }
    }
    internal class ResultGraphDailyData
    {
        public double McCapacitySum { get; set; }
        public double LoadSum { get; set; }
        public double ProcessTimeSum { get; set; }
        public double ProcessTime { get; set; }
    }
}

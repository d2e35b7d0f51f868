/*
 * Indexes aggregate records by machine ID. Each day's process time goes into the dictionary
 * itself, and a running total per month goes into MonthlyProcessTime. SetData fills both in a
 * single pass over the records.
 */
using Ralvero.Common.Data;
using GalleVio.AzureDb.Plugin;
using System;
using System.Collections.Generic;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute
{
    class DayAggregateInfo
    {
        public double ProcessTime { get; set; }
    }

    /// <summary>
    /// The outer key is an aggregate's McId. The inner key is the date part of its AggregateFrom.
    /// </summary>
    class DayAggregateList : Dictionary<string, Dictionary<DateTime, DayAggregateInfo>>
    {
        public Dictionary<string, Dictionary<DateTime, double>> MonthlyProcessTime { get; set; } 
            = new Dictionary<string, Dictionary<DateTime, double>>();
        
        public void SetData(List<IAggregate> data, List<DateTime> dateList)
        {
            foreach (IAggregate aggr in data)
            {
                string mcId = aggr.McId;
                if (ContainsKey(mcId).Not())
                {
                    this[mcId] = new Dictionary<DateTime, DayAggregateInfo>();
                    // The day map and the month map are created together for a new machine, so the
                    // indexing below always finds both.
                    MonthlyProcessTime[mcId] = new Dictionary<DateTime, double>();
                }
                double processTime = aggr.GetProcessTime();
                this[mcId][aggr.AggregateFrom.Date] = new DayAggregateInfo
                {
                    ProcessTime = processTime
                };

                DateTime monthDate = aggr.AggregateFrom.Date.ToFirstDayOfMonth();
                // Times are summed under the first day of their month. A second aggregate for the
                // same machine and day replaces the day entry but still adds to this total.
                MonthlyProcessTime[mcId][monthDate] = MonthlyProcessTime[mcId].ValueOrDefault(monthDate) + processTime;
            }   
        }
    }
}

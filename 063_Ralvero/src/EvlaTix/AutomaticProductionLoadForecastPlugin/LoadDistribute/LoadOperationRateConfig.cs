/*
 * Holds the settings used to distribute load: an overall operation Rate, per-date operation day
 * counts, a ShiftType and a per-McId rate. The constructor registers each property with IniFlow
 * along with its default value, and then calls Clear. ReadInner and WriteInner hand all
 * persistence to that Flow.
 */
using System;
using System.Collections.Generic;
using System.Linq.Expressions;

using Ralvero.Common.Data;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute
{
    internal class LoadOperationRateConfig : ConfigBase
    {
        internal const double DefaultRate = 0.85;
        /// <summary>
        /// This is static and not const, so changing it changes the fallback for every instance.
        /// </summary>
        internal static int DateOperationDefault = 20;


        public Dictionary<DateTime, int> DateOperation { get; set; } = new Dictionary<DateTime, int>();

        public ShiftType ShiftType { get; set; }

        /// <summary>
        /// A new Range is built on each read of this property.
        /// </summary>
        internal static Range<double> RateRange => new Range<double>(0.0, 1.0, 0.001);

        public double Rate { get; set; } = DefaultRate;
        public Dictionary<string, double> McIdOpeRatePair { get; set; } = new Dictionary<string, double>();

        IniFlow<LoadOperationRateConfig> Flow { get; }

        public LoadOperationRateConfig()
        {
            Flow = new IniFlow<LoadOperationRateConfig>(this);
            Flow.Add(x => x.Rate, DefaultRate);
            Flow.Add(x => x.DateOperation, new Dictionary<DateTime, int>());
            Flow.Add(x => x.ShiftType, ShiftType.Shift1);
            Flow.Add(x => x.McIdOpeRatePair, new Dictionary<string, double>());
            Clear();
        }

        

        /// <summary>
        /// Returns the stored day count for dt, or DateOperationDefault (20) when dt has no entry.
        /// The DateTime key must match exactly, including its time part.
        /// </summary>
        public int GetOperationDays(DateTime dt)
        {
            return DateOperation.ValueOrDefault(dt, DateOperationDefault);
        }

        /// <summary>
        /// Only fills in ids that are missing, each with DefaultRate (0.85). Existing rates are
        /// kept, ids that are not in mcIdList are left in place, and a repeated id is added once.
        /// </summary>
        public void ValidateRateConfig(List<string> mcIdList)
        {
            foreach (string mcId in mcIdList)
            {
                if (McIdOpeRatePair.ContainsKey(mcId) == false)
                {
                    McIdOpeRatePair[mcId] = DefaultRate;
                }
            }
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        /// <summary>
        /// Gives bounds from 0 to the number of days in date's month; for a date in February 2024
        /// that is 0 to 29.
        /// </summary>
        internal Range<int> DayRange(DateTime date)
        {
            int daysInMonth = DateTime.DaysInMonth(date.Year, date.Month);
            return new Range<int>(0, daysInMonth);
        }
    }
}

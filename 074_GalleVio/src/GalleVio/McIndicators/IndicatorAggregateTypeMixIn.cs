/*
 * Extension helpers for IndicatorAggregateType. GetAll and both Name overloads read from one
 * shared EnumInfo, which is built from the app's resource strings under "IndicatorAggregateType";
 * the second Name overload passes a language to that lookup.
 */
using Ralvero.Common.Data;
using System.Collections.Generic;

namespace GalleVio.McIndicators
{
    public static class IndicatorAggregateTypeMixIn
    {
        public static List<IndicatorAggregateType> GetAll()
            => Info.GetAll();

        public static string Name(this IndicatorAggregateType state)
            => Info[state].GetValue<string>("Name");

        public static string Name(this IndicatorAggregateType state, string lang)
            => Info[state].GetValue("Name", lang);

        static EnumInfo<IndicatorAggregateType> Info { get; } = new EnumInfo<IndicatorAggregateType>(PipeApp.ResStr, "IndicatorAggregateType");

        /// <summary>
        /// Builds a new list on each call, so a caller can change it without affecting later calls;
        /// it holds Mean, Max and Min, in that order.
        /// </summary>
        public static List<IndicatorAggregateType> ServerDefaultSupports()
            => new List<IndicatorAggregateType> {
                    IndicatorAggregateType.Mean,
                    IndicatorAggregateType.Max,
                    IndicatorAggregateType.Min,
                };
    }
}

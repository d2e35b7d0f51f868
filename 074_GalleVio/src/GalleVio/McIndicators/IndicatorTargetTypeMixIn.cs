/*
 * Extension helpers for IndicatorTargetType. GetAll and Name read from one shared EnumInfo built
 * from resource strings, and IsProcessData groups the process-data targets.
 */
using Ralvero.Common.Data;
using System.Collections.Generic;

namespace GalleVio.McIndicators
{
    public static class IndicatorTargetTypeMixIn
    {
        public static List<IndicatorTargetType> GetAll()
            => Info.GetAll();

        public static string Name(this IndicatorTargetType state)
            => Info[state].GetValue<string>("Name");

        /// <summary>
        /// ProcessData and ProcessDataAll both count as process data, so callers treat the two
        /// targets alike.
        /// </summary>
        public static bool IsProcessData(this IndicatorTargetType type)
            => type == IndicatorTargetType.ProcessData || type == IndicatorTargetType.ProcessDataAll;

        static EnumInfo<IndicatorTargetType> Info { get; } = new EnumInfo<IndicatorTargetType>(PipeApp.ResStr, "IndicatorTargetType");

        /// <summary>
        /// Builds a fresh two-item list on each call.
        /// </summary>
        public static List<IndicatorTargetType> ServerDefaultSupports()
            => new List<IndicatorTargetType> {
                    IndicatorTargetType.ProcessData,
                    IndicatorTargetType.SensorData,
                };
    }
}

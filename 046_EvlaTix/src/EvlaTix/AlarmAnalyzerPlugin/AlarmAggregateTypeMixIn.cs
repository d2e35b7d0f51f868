/*
 * Extension helpers mapping each AlarmAggregateType to the metric it ranks by, a display header
 * and a fixed string key.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace EvlaTix.AlarmAnalyzerPlugin
{
    public static class AlarmAggregateTypeMixIn
    {
        public static List<AlarmAggregateType> GetAll() => EnumMixIn.GetAll<AlarmAggregateType>();

        /// <summary>
        /// AggregateSeq orders alarms by this value for each top list; TotalTime is in hours and
        /// CountIncreaseRate can be NaN.
        /// </summary>
        public static double GetValue(this AlarmAggregateData data, AlarmAggregateType type)
        {
            switch (type)
            {
                case AlarmAggregateType.CountIncreaseRate:
                    return data.CountIncreaseRate;
                case AlarmAggregateType.TotalCount:
                    return data.TotalCount;
                case AlarmAggregateType.TotalTime:
                    return data.TotalTime;
                default:
                    throw new ArgumentOutOfRangeException();
            }
        }

        /// <summary>
        /// Header text comes from the ResStr lookup under the AlarmAggregateType name, with indices
        /// 1 to 3 for the three types.
        /// </summary>
        public static string HeaderStr(this AlarmAggregateType type)
        {
            switch (type)
            {
                case AlarmAggregateType.CountIncreaseRate:
                    return ResStr(1);
                case AlarmAggregateType.TotalCount:
                    return ResStr(2);
                case AlarmAggregateType.TotalTime:
                    return ResStr(3);
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Unlike HeaderStr, these names are fixed literals and do not go through the resource
        /// lookup.
        /// </summary>
        public static string Key(this AlarmAggregateType type)
        {
            switch (type)
            {
                case AlarmAggregateType.CountIncreaseRate:
                    return "CountIncreaseRate";
                case AlarmAggregateType.TotalCount:
                    return "TotalCount";
                case AlarmAggregateType.TotalTime:
                    return "TotalTime";
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Each switch above throws ArgumentOutOfRangeException for any value other than the three
        /// listed members.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AlarmAggregateType), no);
    }
}

/*
 * Extension helpers for AggregateInterval: GetAll lists every enum value, GetXLabel builds a chart
 * axis label from a period's start and end dates, and Name returns a display name read from the
 * plugin's resource strings.
 */
using System;
using System.Collections.Generic;

using Ralvero.Common.Data;

namespace EvlaTix.AlarmAnalyzerPlugin
{

    public static class AggregateIntervalMixIn
    {
        public static List<AggregateInterval> GetAll() => EnumMixIn.GetAll<AggregateInterval>();
        /// <summary>
        /// Daily labels show only the start date, while Weekly and Monthly put the start and end
        /// dates on two lines, the second prefixed with a dash. Any other value throws.
        /// </summary>
        public static string GetXLabel(this AggregateInterval interval, DateTime from, DateTime to)
        {
            switch (interval)
            {
                case AggregateInterval.Daily:
                    return DateTimeMixIn.ToYYMMDD(from);
                case AggregateInterval.Weekly:
                case AggregateInterval.Monthly:
                    return $"{DateTimeMixIn.ToYYMMDD(from)}\n-{DateTimeMixIn.ToYYMMDD(to)}";
                default:
                    throw new ArgumentOutOfRangeException();
            }
        }

        /// <summary>
        /// Each value maps to its own resource index under the AggregateInterval section, and
        /// unknown values throw.
        /// </summary>
        public static string Name(this AggregateInterval type)
        {
            switch (type)
            {
                case AggregateInterval.Daily:
                    return ResStr(1);
                case AggregateInterval.Weekly:
                    return ResStr(2);
                case AggregateInterval.Monthly:
                    return ResStr(3);
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AggregateInterval), no);
    }
}

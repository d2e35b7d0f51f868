using System;
using System.Collections.Generic;
using GalleVio.AzureDb;

namespace EvlaTix.PowerTransitionPlugin
{
    /// <summary>The periods the power trend sums by: a day, a week, a month</summary>
    public static class AggregateTypeMixin
    {
        public static List<AggregateType> GetAllWithoutNoneAnd15Min() =>
            new List<AggregateType> { AggregateType.Daily, AggregateType.Weekly, AggregateType.Monthly };

        /// <summary>The start of the period after the one starting at date</summary>
        public static DateTime NextDate(this AggregateType type, DateTime date)
        {
            switch (type)
            {
                case AggregateType.Daily: return date.AddDays(1);
                case AggregateType.Weekly: return date.AddDays(7);
                case AggregateType.Monthly: return date.AddMonths(1);
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        public static string Name(this AggregateType type)
        {
            switch (type)
            {
                case AggregateType.Daily: return ResStr(1);
                case AggregateType.Weekly: return ResStr(2);
                case AggregateType.Monthly: return ResStr(3);
                default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AggregateType), no);
    }
}

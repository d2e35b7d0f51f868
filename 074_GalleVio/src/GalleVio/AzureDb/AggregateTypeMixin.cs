using System.Collections.Generic;

namespace GalleVio.AzureDb
{
    /// <summary>The aggregation periods' lists and names (the "AggregateType" section of the string table)</summary>
    public static class AggregateTypeMixin
    {
        /// <summary>The periods a user picks: a day, a week, a month</summary>
        public static List<AggregateType> GetAllWithoutNoneAnd15Min() =>
            new List<AggregateType> { AggregateType.Daily, AggregateType.Weekly, AggregateType.Monthly };

        public static string Name(this AggregateType type) => PipeApp.ResStr.Get(nameof(AggregateType), (int)type);
    }
}

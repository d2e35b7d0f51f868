namespace GalleVio.LoadViews
{
    /// <summary>The operation aggregate's periods and texts of an aggregate kind</summary>
    public static class LoadAggregateTypeMixIn
    {
        /// <summary>The kind aggregates by periods of days (one bar a period)</summary>
        public static bool IsDayType(this LoadAggregateType type) =>
            type == LoadAggregateType.Day || type == LoadAggregateType.Week || type == LoadAggregateType.Month || type == LoadAggregateType.Unknown;

        /// <summary>The hours of one period (a month's depend on the month: its callers count them)</summary>
        public static int TotalTime(this LoadAggregateType type) => type switch
        {
            LoadAggregateType.Hour => 1,
            LoadAggregateType.Week => 24 * 7,
            _ => 24,
        };

        /// <summary>The days from a period's first day to its last</summary>
        public static int GraphAddDayNum(this LoadAggregateType type) => type == LoadAggregateType.Week ? 6 : 0;

        public static string Name(this LoadAggregateType type) => type switch
        {
            LoadAggregateType.Unknown => "Period",
            LoadAggregateType.PRG => "Program",
            LoadAggregateType.DayCutPRG => "Cutting by program and day",
            LoadAggregateType.PeriodCutPRG => "Cutting by program",
            LoadAggregateType.PauseReason => "Pause reason",
            LoadAggregateType.PRGPauseReason => "Pause reason by program",
            _ => type.ToString(),
        };
    }
}

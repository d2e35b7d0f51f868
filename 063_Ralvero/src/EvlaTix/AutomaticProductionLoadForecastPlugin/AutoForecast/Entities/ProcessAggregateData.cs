namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast.Entities
{
    /// <summary>A machine's processing time in one month, summed from the server's aggregates</summary>
    internal class ProcessAggregateData
    {
        public ProcessAggregateData(string mcId, YearMonth yearMonth, double time)
        {
            McId = mcId;
            YearMonth = yearMonth;
            Time = time;
        }

        public string McId { get; }
        public YearMonth YearMonth { get; }
        public double Time { get; }
    }
}

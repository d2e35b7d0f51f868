namespace EvlaTix.OperatingRateHistoryPlugin
{
    /// <summary>The period the operating-rate history averages over</summary>
    internal enum RateAggregateType
    {
        Month,
        Year,
    }
}

using GalleVio.AzureDb;

namespace EvlaTix.AiStatusPlugin
{
    /// <summary>The aggregations the AI status trend offers (the screen's daily, weekly and monthly choices)</summary>
    static class AggregateTypes
    {
        /// <summary>type when the screen offers it, else Daily</summary>
        public static AggregateType ValidateValue(AggregateType type) =>
            type == AggregateType.Weekly || type == AggregateType.Monthly ? type : AggregateType.Daily;
    }
}

/*
 * How indicator values are aggregated: mean, max or min at 0 to 2, and All set apart at 99.
 */
using Ralvero.Common.Data;

namespace GalleVio.McIndicators
{
    public enum IndicatorAggregateType
    {
        [KeyValue("Name", 1)]
        Mean = 0,

        [KeyValue("Name", 2)]
        Max = 1,

        [KeyValue("Name", 3)]
        Min = 2,

        /// <summary>Every value (no aggregation)</summary>
        [KeyValue("Name", 9)]
        All = 99,
    }
}

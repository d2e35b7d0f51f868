// Members of the AggDailyOperationRate data contract (GetAggregatedDailyOperationRate), written from their use in the
// viewer's operating status monitor (OperationRateForm): a machine's value of each operation-rate type for each day of
// the period, and the period's average of each type.
using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio.AzureDb;

namespace GalleVio
{
    public partial class AggDailyOperationRate
    {
        /// <summary>No value (no data that day, or a type the machine does not have)</summary>
        public const double InvalidValue = -1;

        public string McId { get; set; } = "";
        public Dictionary<OperationRateValueType, Dictionary<DateTimeOffset, double>> DailyValues { get; set; } = new Dictionary<OperationRateValueType, Dictionary<DateTimeOffset, double>>();
        public Dictionary<OperationRateValueType, double> Averages { get; set; } = new Dictionary<OperationRateValueType, double>();

        /// <summary>The days' values of the type, in date order</summary>
        public IEnumerable<KeyValuePair<DateTimeOffset, double>> GetValues(OperationRateValueType type) =>
            DailyValues.TryGetValue(type, out var days) ? days.OrderBy(x => x.Key) : Enumerable.Empty<KeyValuePair<DateTimeOffset, double>>();
    }
}

using System;
using GalleVio.AzureDb;

namespace EvlaTix.AndonPlugin
{
    /// <summary>A day's value of one value type (the energy graph's key): equal when type and date are</summary>
    internal struct OperationRateValueKey
    {
        public OperationRateValueType Type { get; }
        public DateTime Date { get; }

        public OperationRateValueKey(OperationRateValueType type, DateTime date)
        {
            Type = type;
            Date = date;
        }
    }
}

using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio.OperationRates;

namespace GalleVio.AzureDb
{
    public static class OperationRateValueTypeMixIn
    {
        /// <summary>Every value type, in declaration order.</summary>
        public static List<OperationRateValueType> GetAll() =>
            Enum.GetValues(typeof(OperationRateValueType)).Cast<OperationRateValueType>().ToList();

        /// <summary>The threshold of a value type the server has none for.</summary>
        public static OperationRateThreshold DefaultThreshold(this OperationRateValueType type) => new OperationRateThreshold();
    }
}

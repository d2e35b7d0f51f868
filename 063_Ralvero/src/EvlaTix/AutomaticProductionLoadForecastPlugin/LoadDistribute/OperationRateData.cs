/*
 * Operation-rate values for each ShiftType, keyed by string and then by date, along with monthly
 * capabilities keyed by date.
 */
using System;
using System.Collections.Generic;

using GalleVio.AutomaticProductionLoads;
namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute
{
    internal class OperationRateDataList : Dictionary<ShiftType, OperationRateData>
    {
    }
    internal class OperationRateData : Dictionary<string, Dictionary<DateTime, double>>
    {
        public Dictionary<DateTime, double> MonthlyCapabilities { get; set; } = new Dictionary<DateTime, double>();
    }
}

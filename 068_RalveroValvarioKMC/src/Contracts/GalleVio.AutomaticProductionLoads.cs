// The production schedules the server keeps (uploaded CSVs) and the quantities it reads from them per machine, part
// and month, as the automatic production load forecast asks for them (SearchScheduleData, GetProducedQuantity).
using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio.AutomaticProductionLoads;

namespace GalleVio
{
    /// <summary>An uploaded production schedule CSV</summary>
    public partial class ProductionScheduleCsvInfo
    {
        /// <summary>The name an automatically uploaded schedule is shown under</summary>
        public static string AutoScheduleDisplayName { get; } = "Auto upload";
        public string Id { get; set; } = "";
        public string CsvName { get; set; } = "";
        public string ScheduleName { get; set; } = "";
        public DateTime UpdateDate { get; set; }
        public bool IsAutoUploadData { get; set; }
    }

    /// <summary>
    /// Quantities per machine (or, for NotDistributedValues, per vendor code), schedule row and month (its first day)
    /// </summary>
    public partial class ScheduleDataList
    {
        public Dictionary<string, Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>> Values { get; set; } = new Dictionary<string, Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>>();
        /// <summary>The completed quantities, in the shape of Values</summary>
        public Dictionary<string, Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>> CompValues { get; set; } = new Dictionary<string, Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>>();
        /// <summary>Planned quantities whose vendor code names no machine, per vendor code</summary>
        public Dictionary<string, Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>> NotDistributedValues { get; set; } = new Dictionary<string, Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>>();
        /// <summary>Part number → the part number it is shown and summed under</summary>
        public Dictionary<string, string> DisplayPartsNumSet { get; set; } = new Dictionary<string, string>();
        /// <summary>Part number → part name</summary>
        public Dictionary<string, string> PartsNumNameSet { get; set; } = new Dictionary<string, string>();

        public Dictionary<ScheduleDataKey, Dictionary<DateTime, double>> this[string mcId] => Values[mcId];

        public List<string> GetMcIds() => Values.Keys.ToList();

        public List<string> GetPartsNums() => Values.Values.SelectMany(x => x.Keys).Select(x => x.PartsNum).Distinct().ToList();

        /// <summary>
        /// The planned quantities summed over the machines per part number, counting a part's rows of the given processes
        /// (or of no process) only, with the display part numbers
        /// </summary>
        public (Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>, Dictionary<string, string>) AggregateByPartsNum(List<string> processList)
        {
            var ret = new Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>();
            foreach (var (key, months) in Values.Values.SelectMany(x => x).Select(x => (x.Key, x.Value)))
            {
                if (string.IsNullOrEmpty(key.ProcessName).Equals(false) && processList.Contains(key.ProcessName).Equals(false))
                    continue;
                var partsKey = new ScheduleDataKey { PartsNum = key.PartsNum };
                if (ret.TryGetValue(partsKey, out var sum).Equals(false))
                    sum = ret[partsKey] = new Dictionary<DateTime, double>();
                foreach (var month in months)
                    sum[month.Key] = (sum.TryGetValue(month.Key, out var v) ? v : 0) + month.Value;
            }
            return (ret, new Dictionary<string, string>(DisplayPartsNumSet));
        }

        /// <summary>A deep copy of src's quantities and names</summary>
        public void CopyScheduleData(ScheduleDataList src)
        {
            Dictionary<string, Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>> Copy(Dictionary<string, Dictionary<ScheduleDataKey, Dictionary<DateTime, double>>> values)
                => values.ToDictionary(x => x.Key, x => x.Value.ToDictionary(y => y.Key, y => new Dictionary<DateTime, double>(y.Value)));
            Values = Copy(src.Values);
            CompValues = Copy(src.CompValues);
            NotDistributedValues = Copy(src.NotDistributedValues);
            DisplayPartsNumSet = new Dictionary<string, string>(src.DisplayPartsNumSet);
            PartsNumNameSet = new Dictionary<string, string>(src.PartsNumNameSet);
        }
    }
}

namespace GalleVio.ServiceArgses
{
    public partial class ProductionScheduleCsvArgs
    {
        public string CsvFileName { get; set; } = "";
        public byte[] CsvBin { get; set; }
        public string ScheduleName { get; set; } = "";
        public bool IsAutoUpload { get; set; }
    }

    public partial class GetAutomaticProductionDataArgs
    {
        public DateTime StartSpan { get; set; }
        public DateTime EndSpan { get; set; }
        /// <summary>The newest schedule, else the one of TargetScheduleId</summary>
        public bool TargetIsNewest { get; set; }
        public string TargetScheduleId { get; set; } = "";
    }

    public partial class GetProducedQuantityArgs
    {
        public List<string> SelectedWorkPartsNoList { get; set; } = new List<string>();
        public DateTime FromDate { get; set; }
        public DateTime ToDate { get; set; }
    }
}

namespace GalleVio.AzureDb.SearchConditions
{
    public partial class CycleTimeAnalysisSearchCondition
    {
        public bool McIdFilterEnabled { get; set; }
    }
}

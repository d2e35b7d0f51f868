using System.Collections.Generic;
using System.Linq;
using GalleVio.AzureDb;
using GalleVio.OperationRates;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.Configs
{
    /// <summary>The operating status monitor's search (settings section RunningTimeRateReportSearchConfig): machines, shown columns, sort</summary>
    public class RunningTimeRateReportSearchConfig : ConfigBase
    {
        public List<string> SelectedMcIdList { get; set; } = new List<string>();
        public List<string> DisplayColumnList { get; set; } = new List<string>();
        public string SortColumn { get; set; } = "";
        public bool Acending { get; set; }

        private IniFlow<RunningTimeRateReportSearchConfig> Flow
        {
            get
            {
                var ret = new IniFlow<RunningTimeRateReportSearchConfig>(this);
                ret.Add(x => x.SelectedMcIdList, new List<string>());
                ret.Add(x => x.DisplayColumnList, new List<string>());
                ret.Add(x => x.SortColumn, "");
                ret.Add(x => x.Acending, false);
                return ret;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>
    /// The operation rates' thresholds (settings section OperationRate): with UseLocalConfig this PC's own
    /// thresholds (LocalThresholds), else the server's
    /// </summary>
    public class OperationRateConfig : ConfigBase
    {
        public bool UseLocalConfig { get; set; }
        public Dictionary<OperationRateValueType, OperationRateThreshold> LocalThresholds { get; } =
            OperationRateValueTypeMixIn.GetAll().ToDictionary(x => x, x => x.DefaultThreshold());

        protected override bool ReadInner(IniBase ini)
        {
            UseLocalConfig = ini.GetValue(nameof(UseLocalConfig), false);
            foreach (var type in LocalThresholds.Keys.ToList())
            {
                var t = LocalThresholds[type];
                t.Lower = ini.GetValue($"{type}.Lower", t.Lower);
                t.Upper = ini.GetValue($"{type}.Upper", t.Upper);
                t.LowerIsBetter = ini.GetValue($"{type}.LowerIsBetter", t.LowerIsBetter);
            }
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue(nameof(UseLocalConfig), UseLocalConfig);
            foreach (var item in LocalThresholds)
            {
                ini.SetValue($"{item.Key}.Lower", item.Value.Lower);
                ini.SetValue($"{item.Key}.Upper", item.Value.Upper);
                ini.SetValue($"{item.Key}.LowerIsBetter", item.Value.LowerIsBetter);
            }
            return true;
        }
    }
}

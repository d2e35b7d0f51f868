using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using GalleVio.Enums;

namespace GalleVio.SqlServerModel
{
    /// <summary>A tool's wear in one process, held in ToolLifeUsageRateData ("Kind=value;Kind=value")</summary>
    public partial class McToolWearRate
    {
        public ToolWearRateDataConfig GetToolWearRateConfig()
        {
            var config = new ToolWearRateDataConfig();
            foreach (var pair in (ToolLifeUsageRateData ?? "").Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries).Select(x => x.Split('=')))
                if (pair.Length == 2 && Enum.TryParse(pair[0].Trim(), out ToolChangeValueType type))
                    config.WearRateIncreaseValues[type] = double.Parse(pair[1], CultureInfo.InvariantCulture);
            return config;
        }

        public void SetToolWearRateConfig(ToolWearRateDataConfig config) =>
            ToolLifeUsageRateData = string.Join(";", config.WearRateIncreaseValues.Select(x => x.Key + "=" + x.Value.ToString(CultureInfo.InvariantCulture)));

        /// <summary>The wear is kept for a main program, not for a process and part</summary>
        public bool UseMainProgram() => !string.IsNullOrEmpty(MainProgramName);
    }

    /// <summary>How much one process adds to a tool's life, for each life kind (every kind present, 0 when not known)</summary>
    public class ToolWearRateDataConfig
    {
        public Dictionary<ToolChangeValueType, double> WearRateIncreaseValues { get; } =
            Enum.GetValues(typeof(ToolChangeValueType)).Cast<ToolChangeValueType>().Distinct().ToDictionary(x => x, x => 0d);
    }
}

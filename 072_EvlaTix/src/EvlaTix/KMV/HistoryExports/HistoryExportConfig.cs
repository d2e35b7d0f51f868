using System.Collections.Generic;
using System.IO;
using Ralvero.Common.Data;
using EvlaTix.KMV.Enums;

namespace EvlaTix.KMV.HistoryExports
{
    /// <summary>
    /// The history export's settings (AppData/HistoryExport.ini): the folder of the periodic export,
    /// the last folder of a manual one, each kind's switch and last output time, and the custom exports.
    /// </summary>
    public class HistoryExportConfig : ConfigBase
    {
        IniFlow<HistoryExportConfig> Flow { get; }

        public string OutputDirectory { get; set; } = "";
        public string ManualOutputDirectory { get; set; } = "";
        public Dictionary<HistoryExportType, HistoryExportItemConfig> Infos { get; } = new Dictionary<HistoryExportType, HistoryExportItemConfig>();
        public HistoryExportCustomConfig Custom { get; } = new HistoryExportCustomConfig();

        public HistoryExportConfig()
        {
            Flow = new IniFlow<HistoryExportConfig>(this);
            Flow.AddSection("HistoryExport");
            Flow.Add(x => x.OutputDirectory, "");
            Flow.Add(x => x.ManualOutputDirectory, "");
            foreach (var type in HistoryExportTypeMixin.GetAll())
            {
                Infos.Add(type, new HistoryExportItemConfig());
                Flow.AddChildConfig(Infos[type], "Infos." + type.Key());
            }
            Flow.AddChildConfig(Custom, "Custom");
        }

        protected override string DefaultFilePath => Path.Combine(Program.AppDataPath, "HistoryExport.ini");

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        /// <summary>Writes the settings to their file, one writer at a time (the export's timer and the dialog)</summary>
        public void LockWrite() => this.Lock(() => Write());
    }

    /// <summary>One kind's periodic export: on or off, and when it was last written</summary>
    public class HistoryExportItemConfig : ConfigBase
    {
        IniFlow<HistoryExportItemConfig> Flow { get; }

        public bool Enabled { get; set; }
        public System.DateTime OutPutTime { get; set; }

        public HistoryExportItemConfig()
        {
            Flow = new IniFlow<HistoryExportItemConfig>(this);
            Flow.Add(x => x.Enabled, false);
            Flow.Add(x => x.OutPutTime, System.DateTime.MinValue);
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}

using System.Linq;
using EvlaTix.KML.Configs;
using EvlaTix.KMLib;
using GalleVio;
using Ralvero.Common.Data;

namespace EvlaTix.KML
{
    /// <summary>
    /// The data logger's config, one ini file (the logger reads it at its start; the server keeps a copy per
    /// machine, which the viewer reads): the logger's kind and log setting, the machine's section ("MC") and the
    /// measurement's (Meas).
    /// </summary>
    public class Config : ConfigBase
    {
        /// <summary>The kind of machine the logger watches</summary>
        public MachineMajorType MajorType { get; set; }
        /// <summary>Writes the detailed log</summary>
        public bool DetailLog { get; set; }
        public McConfig Mc { get; }
        public MeasConfig Meas { get; }
        /// <summary>The high-speed measuring's macro variable (section "HighSampling")</summary>
        public HighSamplingConfig HighSampling { get; } = new HighSamplingConfig();

        public MachineInfo McInfo => Mc.McInfo;
        /// <summary>The logger's options that the server turns on (each off until set)</summary>
        public System.Collections.Generic.Dictionary<GalleVio.SqlServerModel.LoggerOptionType, bool> Options { get; } =
            EnumMixIn.GetAll<GalleVio.SqlServerModel.LoggerOptionType>().Distinct().ToDictionary(x => x, _ => false);
        public FanucConfig Fanuc => Mc.Fanuc;

        public Config()
        {
            Mc = new McConfig(this);
            Meas = new MeasConfig(this);
            Clear();
        }

        private IniFlow<Config> Flow
        {
            get
            {
                var x = new IniFlow<Config>(this);
                x.AddSection("Logger");
                x.Add(c => c.MajorType, MachineMajorType.MachiningCenter);
                x.Add(c => c.DetailLog, false);
                x.AddConfig(Mc);
                x.AddSection("Meas");
                x.AddConfig(Meas);
                x.AddSection("HighSampling");
                x.AddSetGet(v => HighSampling.HighSpeedMeasMacroWriteEnabled = v, () => HighSampling.HighSpeedMeasMacroWriteEnabled,
                    nameof(HighSampling.HighSpeedMeasMacroWriteEnabled), () => false);
                x.AddSetGet(v => HighSampling.HighSpeedMeasMacroNo = v, () => HighSampling.HighSpeedMeasMacroNo, nameof(HighSampling.HighSpeedMeasMacroNo), () => 0);
                return x;
            }
        }
        /// <summary>What the server stores as the machine's logger config: this config's file, for its machine</summary>
        public GalleVio.EdgeDevices.SetLoggerConfigArgs CreateSetLoggerConfigArgs() => new GalleVio.EdgeDevices.SetLoggerConfigArgs
        {
            ConfigBytes = ToConfigBytes(),
            McId = McInfo.McId,
            McType = McInfo.McType,
        };

        protected override bool ReadInner(IniBase ini) { return Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }
        public override void Validate()
        {
            Mc.Validate();
            Meas.Validate();
        }
    }
}

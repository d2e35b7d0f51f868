using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// An abnormal chip-fragmentation setting row: its high-speed sampling setting is kept in
    /// HighSamplingConfigByte and its program and detection settings in ChipFlagConfigByte (base64 of the
    /// settings' bytes; the latter read by the plug-in that owns them).
    /// </summary>
    public partial class AbnormalChipFragPrgInfo : ConfigBase
    {
        /// <summary>A copy of the setting's high-speed sampling setting</summary>
        public HighSpeedSamplingSetting GetHighSpeedConfig()
        {
            var config = new HighSpeedSamplingSetting();
            if (!string.IsNullOrEmpty(HighSamplingConfigByte))
                config.FromConfigBytes(System.Convert.FromBase64String(HighSamplingConfigByte));
            return config;
        }

        public void SetHighSpeedConfig(HighSpeedSamplingSetting config) =>
            HighSamplingConfigByte = System.Convert.ToBase64String(config.ToConfigBytes());

        IniFlow<AbnormalChipFragPrgInfo> Flow
        {
            get
            {
                var f = new IniFlow<AbnormalChipFragPrgInfo>(this);
                f.Add(x => x.Id, "");
                f.Add(x => x.Country, "");
                f.Add(x => x.Company, "");
                f.Add(x => x.Factory, "");
                f.Add(x => x.Building, "");
                f.Add(x => x.LineName, "");
                f.Add(x => x.EquipmentName, "");
                f.Add(x => x.McId, "");
                f.Add(x => x.UpdateTime, default(System.DateTime?));
                f.Add(x => x.SettingName, "");
                f.Add(x => x.WorkPartsNo, "");
                f.Add(x => x.ProcessName, "");
                f.Add(x => x.MainPrgNo, "");
                f.Add(x => x.IsEnabled, false);
                f.Add(x => x.HighSamplingConfigByte, "");
                f.Add(x => x.ChipFlagConfigByte, "");
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}

using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KMLL.Configs
{
    /// <summary>
    /// High-sampling CSV source devices. Each carries a display Name and a SettingId GUID, both
    /// read through KeyValue attributes.
    /// </summary>
    public enum HighSamplingCsvDevice
    {
        [KeyValue("Name", "GEM TP")]
        [KeyValue("SettingId", "DC329B25-E113-4629-8842-E8DD5ED7645D")]
        GemTp,
        [KeyValue("Name", "GEM CMS")]
        [KeyValue("SettingId", "1C4571CA-6DC6-4BA2-B676-9406A1DF5B1F")]
        GemCms,
        [KeyValue("Name", "4Kwisy")]
        [KeyValue("SettingId", "8DB139DB-832D-49AE-B843-F79F03B801EC")]
        FourKwisy,
        [KeyValue("Name", "センシングツール")]
        [KeyValue("SettingId", "109F92FF-3D7B-4F45-9255-ABE8FDFC4015")]
        SensingTool,
        // Members the callers name (declared as their union).
        [KeyValue("Name", "Csv Dir")]
        [KeyValue("SettingId", "")]
        CsvDir = 4,
    }
}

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
        // The CSV folder import: the setting its measurements are recorded under, which the AI wizard's high sampling CSV
        // source looks for in a cut (a fixed id like the devices' above)
        [KeyValue("Name", "Csv Dir")]
        [KeyValue("SettingId", "5E0C3A8B-2D47-4C19-9F6A-7B1E8D2C4A60")]
        CsvDir = 4,
    }
}

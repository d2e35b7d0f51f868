using System;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.ToolRelated
{
    /// <summary>
    /// The key of a set of a path's tools: the common tools (every value empty), or the tools of one program
    /// (its number) or of one process (part number and process name). SaveDate is when tools were last added
    /// under it; it is no part of the key.
    /// </summary>
    public class ToolsKey
    {
        public string PrgNo { get; } = "";
        public string ProcessName { get; } = "";
        public string PartsNo { get; } = "";
        public DateTime SaveDate { get; set; }

        public ToolsKey(string prgNo, string processName, string partsNo, DateTime saveDate)
        {
            PrgNo = (prgNo ?? "").Trim();
            ProcessName = (processName ?? "").Trim();
            PartsNo = (partsNo ?? "").Trim();
            SaveDate = saveDate;
        }

        public static ToolsKey CreateCommonKey() => new ToolsKey("", "", "", default(DateTime));

        public bool KeyIsCommon() => PrgNo == "" && ProcessName == "" && PartsNo == "";

        /// <summary>Whether the key names a process (its part number and process name)</summary>
        public bool ProcessInfoEnabled() => PartsNo != "" && ProcessName != "";

        public bool EqualsKey(ToolsKey other) => other != null && other.PrgNo == PrgNo && other.ProcessName == ProcessName && other.PartsNo == PartsNo;

        public override bool Equals(object obj) => EqualsKey(obj as ToolsKey);
        public override int GetHashCode() => (PrgNo + "\t" + ProcessName + "\t" + PartsNo).GetHashCode();

        internal void Write(IniBase ini)
        {
            ini.SetValue(nameof(PrgNo), PrgNo);
            ini.SetValue(nameof(ProcessName), ProcessName);
            ini.SetValue(nameof(PartsNo), PartsNo);
            ini.SetValue(nameof(SaveDate), SaveDate.ToString("o"));
        }

        internal static ToolsKey Read(IniBase ini)
            => new ToolsKey(ini.GetValue(nameof(PrgNo), ""), ini.GetValue(nameof(ProcessName), ""), ini.GetValue(nameof(PartsNo), ""),
                DateTime.TryParse(ini.GetValue(nameof(SaveDate), ""), null, System.Globalization.DateTimeStyles.RoundtripKind, out var d) ? d : default(DateTime));
    }
}

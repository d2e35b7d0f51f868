using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.Mc
{
    /// <summary>The text of one NC program as the machine ran it, line by line</summary>
    public partial class McPrgCode
    {
        /// <summary>The program name shown for a process without a program</summary>
        public const string InvalidPrgName = "-";

        public List<string> Lines { get; }

        public McPrgCode(List<string> lines)
        {
            Lines = lines ?? new List<string>();
        }

        public int Count => Lines.Count;

        /// <summary>The index of the block numbered N{seqNo} (-1 for none)</summary>
        public int GetBlockNo(int seqNo) => Lines.FindIndex(x => GetSeqNo(x) is (true, var no) && no == seqNo);
        public string this[int index] => Lines[index];
        public string Text => string.Join("\n", Lines);

        public override string ToString() => Text;

        /// <summary>The line without its comments ("(...)")</summary>
        public static string RemoveCommentAll(string line) => System.Text.RegularExpressions.Regex.Replace(line ?? "", @"\(.*?\)", "");
    }

    public static class McPrgCodesMixIn
    {
        /// <summary>The programs of one path, by name (none for a path without programs)</summary>
        public static Dictionary<string, McPrgCode> GetPathCodes(this List<Dictionary<string, McPrgCode>> codes, int pathNo)
            => codes.ElementAtOrDefault(pathNo) ?? new Dictionary<string, McPrgCode>();
    }

    /// <summary>The program and part a cut ran (the cut result's main program)</summary>
    public class McPrgInfo : GalleVio.IProcessInfo
    {
        /// <summary>The process as the hob calculator names it</summary>
        public string ProcessStr => ProcessName;
        string GalleVio.IProcessInfo.MainPrgName { get => Name; set => Name = value; }
        string GalleVio.IProcessInfo.PartsCode { get => PartCode; set => PartCode = value; }
        string GalleVio.IProcessInfo.PartsName { get => PartName; set => PartName = value; }
        /// <summary>The processes a new part gets</summary>
        public static readonly List<string> DefaultProcessList = new List<string> { "OP10", "OP20", "OP30" };

        public static bool IsDefaultProcess(string processName) => DefaultProcessList.Contains(processName);

        public MachineInfo McInfo { get; set; } = new MachineInfo();
        public string McId => McInfo?.McId ?? "";
        public int PathIndex { get; set; }
        public System.DateTime Date { get; set; }
        /// <summary>Program name, e.g. "O1234"</summary>
        public string Name { get; set; } = "";
        public int MainPrgNo { get; set; }
        public int PrgNo => MainPrgNo;
        public string ProcessName { get; set; } = "";
        public string PartCode { get; set; } = "";
        public string PartName { get; set; } = "";
        public string PartsNum { get; set; } = "";
        public string Material { get; set; } = "";
        public string HeatTreatmentSymbol { get; set; } = "";
        /// <summary>Which of the part and process infos the program's comments gave</summary>
        public Dictionary<GalleVio.Enums.PrgCodeInfoType, bool> PrgCodeInfoExists { get; } = new Dictionary<GalleVio.Enums.PrgCodeInfoType, bool>
        {
            { GalleVio.Enums.PrgCodeInfoType.PartsNumber, false }, { GalleVio.Enums.PrgCodeInfoType.ProcessName, false },
        };
    }

    /// <summary>An alarm a machine raised during a cut</summary>
    public class McAlarm : Ralvero.Common.Data.IDateTimeRange
    {
        public System.DateTime BeginDate { get; set; }
        public System.DateTime EndDate { get; set; }
        public string PrgName { get; set; } = "";
        /// <summary>Alarm messages, each "number:message"</summary>
        public List<string> AlmMsgs { get; set; } = new List<string>();
        public bool AlmIsAbnormality { get; set; }

        /// <summary>Splits "1010:OVER TRAVEL" into its number and message; no number gives (-1, text)</summary>
        public static (int no, string msg) GetNoAndMsg(string almMsg)
        {
            var i = (almMsg ?? "").IndexOf(':');
            return i >= 0 && int.TryParse(almMsg.Substring(0, i), out var no) ? (no, almMsg.Substring(i + 1)) : (-1, almMsg ?? "");
        }

        public string GetFormatedAlarmStr(string separator = "\n") => AlmMsgs.Select(x => { var (no, msg) = GetNoAndMsg(x); return no < 0 ? msg : $"[{no}] {msg}"; }).JoinStr(separator);
    }
}

using System;
using System.Globalization;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// A machine a part number was made on, and when that was last recorded. Stored as one entry
    /// of <see cref="PartsNums.MachineInfoStr"/>: "McId,UpdateDate" (date in round-trip form).
    /// </summary>
    public struct PartsNumMcInfo
    {
        public string McId { get; set; }
        public DateTime UpdateDate { get; set; }

        public string ToInfoStr() => $"{McId},{UpdateDate.ToString("o", CultureInfo.InvariantCulture)}";

        /// <summary>An entry without a readable date keeps the default date</summary>
        public static PartsNumMcInfo FromInfoStr(string str)
        {
            var parts = (str ?? "").Split(',');
            DateTime.TryParse(parts.Length > 1 ? parts[1] : "", CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind, out var date);
            return new PartsNumMcInfo { McId = parts[0], UpdateDate = date };
        }
    }

    /// <summary>
    /// A process of a part number: its name and main program. Stored as one entry of
    /// <see cref="PartsNums.ProcessInfoStr"/>: "ProcessName,MainPrgNo".
    /// </summary>
    public class ProcessInfo
    {
        public string ProcessName { get; set; } = "";
        public string MainPrgNo { get; set; } = "";

        public string ToInfoStr() => $"{ProcessName},{MainPrgNo}";

        public static ProcessInfo FromInfoStr(string str)
        {
            var parts = (str ?? "").Split(',');
            return new ProcessInfo { ProcessName = parts[0], MainPrgNo = parts.Length > 1 ? parts[1] : "" };
        }
    }

    /// <summary>
    /// An operation manual file registered for a machine's process (part number, process name and
    /// main program): its id, file name and size.
    /// </summary>
    public class OperationManualInfo
    {
        public string Id { get; set; } = "";
        public string McId { get; set; } = "";
        public string PartsNum { get; set; } = "";
        public string ProcessName { get; set; } = "";
        public string MainPrgNo { get; set; } = "";
        public string FileName { get; set; } = "";
        /// <summary>File size in bytes</summary>
        public long Length { get; set; }

        /// <summary>True when it names a machine and a non-empty file</summary>
        public bool IsValid => !string.IsNullOrEmpty(McId) && !string.IsNullOrEmpty(FileName) && Length > 0;
    }
}

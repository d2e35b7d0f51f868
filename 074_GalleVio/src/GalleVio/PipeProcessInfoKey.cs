using System.Linq;

namespace GalleVio
{
    /// <summary>
    /// Identifies a process (a part machined by one program): part number and name, process name,
    /// program name and material. Equal keys group the same process. A value (its callers compare it with its default,
    /// «no process»), an unset field counting as empty.
    /// </summary>
    public struct PipeProcessInfoKey
    {
        public string PartsNum { get; set; }
        public string PartsName { get; set; }
        public string ProcessName { get; set; }
        public string PrgName { get; set; }
        public string Material { get; set; }
        /// <summary>A column that stays last whatever the order (the Kaizen app's totals)</summary>
        public bool IsLastKey { get; set; }

        public string MainProgramName => PrgName;

        /// <summary>
        /// The non-empty fields, part number first, joined by " / "; the program only when the part number or the
        /// process name is missing (a part's process is one process whatever its programs)
        /// </summary>
        public string ProcessDisplayStr => string.Join(" / ", new[] { PartsNum, PartsName, ProcessName,
            string.IsNullOrEmpty(PartsNum) || string.IsNullOrEmpty(ProcessName) ? PrgName : "" }.Where(x => !string.IsNullOrEmpty(x)));

        public override bool Equals(object obj) => obj is PipeProcessInfoKey k
            && (k.PartsNum ?? "") == (PartsNum ?? "") && (k.PartsName ?? "") == (PartsName ?? "") && (k.ProcessName ?? "") == (ProcessName ?? "")
            && (k.PrgName ?? "") == (PrgName ?? "") && (k.Material ?? "") == (Material ?? "");

        public override int GetHashCode() => (PartsNum ?? "", PartsName ?? "", ProcessName ?? "", PrgName ?? "", Material ?? "").GetHashCode();

        public override string ToString() => ProcessDisplayStr;
    }
}

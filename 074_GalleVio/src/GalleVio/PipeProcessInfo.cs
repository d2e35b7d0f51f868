using System;
using System.Linq;
using Ralvero.Common.Data;

namespace GalleVio
{
    /// <summary>
    /// A process as stored with the data it produced: the process key fields plus the time span it ran.
    /// </summary>
    public class PipeProcessInfo : ConfigBase, IProcessInfo
    {
        public PipeProcessInfo() { }
        public PipeProcessInfo(PipeProcessInfo src) : base(src) { }

        public string PartsNum { get; set; } = "";
        public string PartsName { get; set; } = "";
        public string ProcessName { get; set; } = "";
        public string PrgName { get; set; } = "";
        public string Material { get; set; } = "";
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }

        string IProcessInfo.PartsCode { get => PartsNum; set => PartsNum = value; }
        string IProcessInfo.MainPrgName { get => PrgName; set => PrgName = value; }

        /// <summary>Sort and selection text: part number, process name and program name</summary>
        public string ProcessKey => $"{PartsNum}_{ProcessName}_{PrgName}";

        /// <summary>The text a screen shows of the process: part number, process name and program name ("-" without a program, as McPrgCode.InvalidPrgName)</summary>
        public string ToStr() => string.Join(" ", new[] { PartsNum, ProcessName }.Where(x => !string.IsNullOrEmpty(x)).Concat(new[] { string.IsNullOrEmpty(PrgName) ? "-" : PrgName }));

        /// <summary>No process is chosen</summary>
        public bool IsDefault => PartsNum == "" && ProcessName == "" && PrgName == "";

        public PipeProcessInfoKey ToKey() => new PipeProcessInfoKey
        {
            PartsNum = PartsNum, PartsName = PartsName, ProcessName = ProcessName, PrgName = PrgName, Material = Material,
        };

        private IniFlow<PipeProcessInfo> Flow
        {
            get
            {
                var flow = new IniFlow<PipeProcessInfo>(this);
                flow.Add(x => x.PartsNum, "");
                flow.Add(x => x.PartsName, "");
                flow.Add(x => x.ProcessName, "");
                flow.Add(x => x.PrgName, "");
                flow.Add(x => x.Material, "");
                flow.Add(x => x.StartDate, "StartDate", default(DateTime));
                flow.Add(x => x.EndDate, "EndDate", default(DateTime));
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}

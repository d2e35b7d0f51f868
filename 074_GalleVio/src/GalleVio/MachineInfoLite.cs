using System;
using Ralvero.Common.Data;

namespace GalleVio
{
    /// <summary>
    /// The few facts of a machine that lists and pickers need: its id, its full name (country down
    /// to name), its kind and whether it is still in use.
    /// </summary>
    public class MachineInfoLite : ConfigBase, IMachineInfoLite
    {
        public string McId { get; set; } = "";
        public string Country { get; set; } = "";
        public string Company { get; set; } = "";
        public string Factory { get; set; } = "";
        public string Building { get; set; } = "";
        public string LineName { get; set; } = "";
        public string Name { get; set; } = "";
        public MachineMajorType MajorType { get; set; } = MachineMajorType.Unknown;
        public bool IsDisable { get; set; }
        public DateTimeOffset PcRemovalDate { get; set; } = MachineInfoLiteMixin.DefaultDate;
        public DateTimeOffset MachineDisposalDate { get; set; } = MachineInfoLiteMixin.DefaultDate;

        private IniFlow<MachineInfoLite> Flow
        {
            get
            {
                var flow = new IniFlow<MachineInfoLite>(this);
                flow.Add(x => x.McId, "");
                flow.Add(x => x.Country, "");
                flow.Add(x => x.Company, "");
                flow.Add(x => x.Factory, "");
                flow.Add(x => x.Building, "");
                flow.Add(x => x.LineName, "");
                flow.Add(x => x.Name, "");
                flow.Add(x => x.MajorType, MachineMajorType.Unknown);
                flow.Add(x => x.IsDisable, false);
                flow.Add(x => x.PcRemovalDate, MachineInfoLiteMixin.DefaultDate);
                flow.Add(x => x.MachineDisposalDate, MachineInfoLiteMixin.DefaultDate);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}

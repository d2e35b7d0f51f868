// The Kaizen consideration results' search condition (machines and period of ConsideredDate), written from its use in the
// Kaizen consideration history plug-in (015) and the Kaizen app (018).
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace GalleVio.AzureDb.SearchConditions
{
    public partial class KaizenConsiderResultSearchCondition : ConfigBase
    {
        public List<string> SelectedMcIdList { get; set; } = new List<string>();
        public DateTime ConsideredFromDate { get; set; }
        public DateTime ConsideredToDate { get; set; }

        private IniFlow<KaizenConsiderResultSearchCondition> Flow
        {
            get
            {
                var flow = new IniFlow<KaizenConsiderResultSearchCondition>(this);
                flow.Add(x => x.SelectedMcIdList, new List<string>());
                flow.Add(x => x.ConsideredFromDate, () => DateTime.Today.AddYears(-1));
                flow.Add(x => x.ConsideredToDate, () => DateTime.Today.AddDays(1));
                return flow;
            }
        }
        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

        /// <summary>The history's start: the past year up to today; the given machines replace the selection</summary>
        public void InitForHistory(List<string> mcIds = null)
        {
            if (ConsideredFromDate == default || mcIds != null)
            {
                ConsideredFromDate = DateTime.Today.AddYears(-1);
                ConsideredToDate = DateTime.Today.AddDays(1);
            }
            if (mcIds != null)
            {
                SelectedMcIdList = mcIds;
            }
        }

        public override void Validate()
        {
            SelectedMcIdList ??= new List<string>();
            if (ConsideredToDate < ConsideredFromDate)
            {
                (ConsideredFromDate, ConsideredToDate) = (ConsideredToDate, ConsideredFromDate);
            }
        }
    }
}

// Data contracts the server operations of MainServiceReference carry, written from their use in WebService.
using System;
using System.Collections.Generic;

namespace GalleVio.AzureDb.SearchConditions
{
    public partial class AiChatHistorySearchCondition
    {
    }
    public partial class CycleTimeAnalysisSearchCondition
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; }
    }
    public partial class ExpendablePartsInfoSearchCondition
    {
    }
    public partial class KaizenConsiderResultSearchCondition
    {
    }
    public partial class McAccidentSearchCondition : Ralvero.Common.Data.ConfigBase
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; } = new System.Collections.Generic.List<string>();
        /// <summary>The breakdowns whose repair ended in this period (EndDate)</summary>
        public DateTime EndFromDate { get; set; }
        public DateTime EndToDate { get; set; }
        /// <summary>Only the breakdowns whose repair is completed</summary>
        public bool OnlyCompleted { get; set; }
        /// <summary>The screen that searches (for the server's log)</summary>
        public string FormName { get; set; } = "";

        private Ralvero.Common.Data.IniFlow<McAccidentSearchCondition> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<McAccidentSearchCondition>(this);
                flow.Add(x => x.SelectedMcIdList, new System.Collections.Generic.List<string>());
                flow.Add(x => x.EndFromDate, default(DateTime));
                flow.Add(x => x.EndToDate, default(DateTime));
                flow.Add(x => x.OnlyCompleted, false);
                flow.Add(x => x.FormName, "");
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class McIndicatorInfoSearchCondition : Ralvero.Common.Data.ConfigBase
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; } = new System.Collections.Generic.List<string>();
        /// <summary>An empty machine list stands for every machine</summary>
        public bool McIdEmptyIsAllMc { get; set; }

        private Ralvero.Common.Data.IniFlow<McIndicatorInfoSearchCondition> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<McIndicatorInfoSearchCondition>(this);
                flow.Add(x => x.SelectedMcIdList, new System.Collections.Generic.List<string>());
                flow.Add(x => x.McIdEmptyIsAllMc, false);
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class RemoteDesktopHistorySearchCondition
    {
        public System.Collections.Generic.List<string> McIds { get; set; }
    }
    /// <summary>The standard cutting conditions updated in a period</summary>
    public partial class StandardCuttingConditionSearchArgs : Ralvero.Common.Data.ConfigBase
    {
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }

        private Ralvero.Common.Data.IniFlow<StandardCuttingConditionSearchArgs> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<StandardCuttingConditionSearchArgs>(this);
                flow.Add(x => x.StartDate, () => DateTime.Today.AddYears(-1));
                flow.Add(x => x.EndDate, () => DateTime.Now);
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class VibrationAnalysisDataSearchCondition : Ralvero.Common.Data.ConfigBase
    {
        public System.Collections.Generic.List<string> SelectedMcIdList { get; set; } = new System.Collections.Generic.List<string>();
        private Ralvero.Common.Data.IniFlow<VibrationAnalysisDataSearchCondition> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<VibrationAnalysisDataSearchCondition>(this);
                flow.Add(x => x.SelectedMcIdList, new System.Collections.Generic.List<string>());
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
}

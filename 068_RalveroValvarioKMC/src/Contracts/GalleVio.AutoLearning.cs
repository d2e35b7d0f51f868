// The auto learning setting of a machine and its progress, as 001's auto learning (AutoLearningSeq) edits and reads them
// through GetAiAutoLearningConfig / SetAiAutoLearningConfig / GetAiAutoLearningInfo.
using System;
using System.Collections.Generic;
using GalleVio.Ai;
using Ralvero.Common.Data;

namespace GalleVio
{
    /// <summary>
    /// A machine's auto learning: the learning settings (as the wizard's), whether the server makes the machine's AIs by
    /// itself, from the process ends of which period and on which tools.
    /// </summary>
    public partial class AutoLearningConfig : LearningConfig
    {
        public string McId { get; set; } = "";
        public bool Enabled { get; set; }
        public DateTime DateMin { get; set; }
        public DateTime DateMax { get; set; }
        public List<int> ToolNos { get; set; } = new List<int>();
        public string NormalizationParamFileText { get; set; } = "";
        public CutTorqueSrc TorqueSrc { get; set; } = CutTorqueSrc.All;

        private IniFlow<AutoLearningConfig> AutoFlow
        {
            get
            {
                var flow = new IniFlow<AutoLearningConfig>(this);
                flow.Add(x => x.McId, "");
                flow.Add(x => x.Enabled, false);
                flow.Add(x => x.DateMin, "DateMin", default(DateTime));
                flow.Add(x => x.DateMax, "DateMax", default(DateTime));
                flow.AddList(() => ToolNos, "ToolNo");
                flow.Add(x => x.NormalizationParamFileText, "");
                flow.Add(x => x.TorqueSrc, CutTorqueSrc.All);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => base.ReadInner(ini) & AutoFlow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => base.WriteInner(ini, all) & AutoFlow.Write(ini, all);
    }

    /// <summary>A machine's auto learning as it stands: its state, the processes to learn and those learned</summary>
    public partial class AutoLearningInfo : ConfigBase
    {
        public string McId { get; set; } = "";
        public AutoLearningState State { get; set; }
        public List<PipeProcessInfo> AllProcessInfos { get; set; } = new List<PipeProcessInfo>();
        public List<PipeProcessInfo> CompletedProcessInfos { get; set; } = new List<PipeProcessInfo>();

        private IniFlow<AutoLearningInfo> Flow
        {
            get
            {
                var flow = new IniFlow<AutoLearningInfo>(this);
                flow.Add(x => x.McId, "");
                flow.Add(x => x.State, AutoLearningState.Disabled);
                flow.AddChildConfigList(() => AllProcessInfos, "AllProcessInfo");
                flow.AddChildConfigList(() => CompletedProcessInfos, "CompletedProcessInfo");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}

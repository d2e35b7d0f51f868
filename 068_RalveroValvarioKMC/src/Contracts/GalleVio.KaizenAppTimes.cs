// Data contracts of the Kaizen app's server operations (GetPauseReasonTimes, GetPauseToolTimes, GetSubProcessTimes,
// GetToolProcessTimes, GetToolPotentialTimes, GetAllWorkTimes, SearchPotentialAggregates), written from their use.
using System;
using System.Collections.Generic;
using EvlaTix.KMLib;
using GalleVio.KaizenApps;
using GalleVio.KaizenApps.Graph2Bs;

namespace GalleVio
{
    /// <summary>A pause reason's times: by process, and by process and program (with the program's M code)</summary>
    public partial class PauseReasonTimes : IProcessTimes
    {
        public PauseReasonKey Key { get; set; } = new PauseReasonKey();
        public Dictionary<PipeProcessInfoKey, double> ProcessTimes { get; set; } = new Dictionary<PipeProcessInfoKey, double>();
        public Dictionary<PipeProcessInfoKey, Dictionary<PrgInfoKey, double>> PrgInfoValues { get; set; } = new Dictionary<PipeProcessInfoKey, Dictionary<PrgInfoKey, double>>();
        public Dictionary<PipeProcessInfoKey, Dictionary<PrgInfoKey, PrgAdditionalInfo>> PrgAdditionalInfos { get; set; } = new Dictionary<PipeProcessInfoKey, Dictionary<PrgInfoKey, PrgAdditionalInfo>>();
        public IProcessKey GetKey() => Key;
    }

    /// <summary>A tool's pause times: by process, and by process and program (with the program's M code)</summary>
    public partial class PauseToolTimes : IProcessTimes
    {
        public ToolingProcessKey Key { get; set; } = new ToolingProcessKey();
        public Dictionary<PipeProcessInfoKey, double> ProcessTimes { get; set; } = new Dictionary<PipeProcessInfoKey, double>();
        public Dictionary<PipeProcessInfoKey, Dictionary<PrgInfoKey, double>> PrgInfoValues { get; set; } = new Dictionary<PipeProcessInfoKey, Dictionary<PrgInfoKey, double>>();
        public Dictionary<PipeProcessInfoKey, Dictionary<PrgInfoKey, PrgAdditionalInfo>> PrgAdditionalInfos { get; set; } = new Dictionary<PipeProcessInfoKey, Dictionary<PrgInfoKey, PrgAdditionalInfo>>();
        public IProcessKey GetKey() => Key;
    }

    /// <summary>A sub process's times by process</summary>
    public partial class SubProcessTimes : IProcessTimes
    {
        public SubProcessKey Key { get; set; } = new SubProcessKey();
        public Dictionary<PipeProcessInfoKey, double> ProcessTimes { get; set; } = new Dictionary<PipeProcessInfoKey, double>();
        public IProcessKey GetKey() => Key;
    }

    /// <summary>An operation type's times by process</summary>
    public partial class WorkerWorkTimes : IProcessTimes
    {
        public WorkTimeOpeKey Key { get; set; } = new WorkTimeOpeKey();
        public Dictionary<PipeProcessInfoKey, double> ProcessTimes { get; set; } = new Dictionary<PipeProcessInfoKey, double>();
        public IProcessKey GetKey() => Key;
    }
}

namespace GalleVio.KaizenApps.Graph2Bs
{
    /// <summary>A tool's times (cut time, or its potential) by process</summary>
    public partial class ToolingProcessTimes : IProcessTimes
    {
        public ToolingProcessKey Key { get; set; } = new ToolingProcessKey();
        public Dictionary<PipeProcessInfoKey, double> ProcessTimes { get; set; } = new Dictionary<PipeProcessInfoKey, double>();
        public IProcessKey GetKey() => Key;
    }
}

namespace GalleVio.KaizenApps
{
    public partial class GetToolPotentialTimeArgs
    {
        public ToolTimeFilterType FilterType { get; set; }
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
        public bool IsChatterPotential { get; set; }
    }
}

namespace GalleVio
{
    public partial class GetToolProcessTimesArgs
    {
        public ToolTimeFilterType FilterType { get; set; }
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
    }
}

namespace GalleVio.ServiceArgses
{
    public partial class GetReasonTimeArgs
    {
        public ToolTimeFilterType FilterType { get; set; }
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
    }

    public partial class GetSubProcessTimesArgs
    {
        public string McId { get; set; }
        public ToolTimeFilterType FilterType { get; set; }
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
        public OperationType TargetOperationType { get; set; }
    }

    public partial class GetAllWorkTimesArgs
    {
        public ToolTimeFilterType FilterType { get; set; }
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
    }

    public partial class PotentialAggregateSearchArgs
    {
        public List<string> McIdList { get; set; } = new List<string>();
        public DateTime SearchStart { get; set; }
        public DateTime SearchEnd { get; set; }
    }
}

namespace GalleVio.AzureDb.SearchConditions
{
    public partial class KaizenConsiderResultSearchCondition
    {
        /// <summary>The screen that searches (for the server's log)</summary>
        public string FormName { get; set; } = "";
    }
}

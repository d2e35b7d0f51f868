using System;
using EvlaTix.KMLib;

namespace GalleVio.Mobile
{
    /// <summary>
    /// The current state of one machine as the server reports it: what it is doing, since when,
    /// on which part, process, program and tool.
    /// </summary>
    public class McStateDetail
    {
        public string McId { get; set; } = "";
        public string TargetMcId { get; set; } = "";
        /// <summary>Value of the current <see cref="EvlaTix.KMLib.OperationType"/></summary>
        public int OperationTypeValue { get; set; }
        /// <summary>The current operation state, as OperationTypeValue</summary>
        public int CurrentOperation { get => OperationTypeValue; set => OperationTypeValue = value; }
        /// <summary>Value of the detailed (logger-judged) operation type</summary>
        public int DetOperationTypeValue { get; set; }
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
        public DateTime CutBeginDate { get; set; }
        /// <summary>When the logger wrote the current operation (UTC)</summary>
        public DateTime OperationWriteTimeUtc { get; set; }
        /// <summary>Minutes the current operation has lasted at OperationWriteTimeUtc</summary>
        public double ElapsedMinutesCurrentOperation { get; set; }
        public string PartsNum { get; set; } = "";
        public string PartsName { get; set; } = "";
        public string ProcessName { get; set; } = "";
        public string MainProgramNo { get; set; } = "";
        public string ProgramNo { get; set; } = "";
        public string ToolNo { get; set; } = "";
        public string ToolName { get; set; } = "";
        public int M0StopCount { get; set; }
        public DateTime M0StopDate { get; set; }
        public bool PauseIsM0 { get; set; }
        public int ToolChangeCount { get; set; }
        public double ElapsedMinutesFromToolChange { get; set; }
        public string Alarms { get; set; } = "";

        public OperationType OperationType() => (OperationType)OperationTypeValue;

        /// <summary>The user may see the machine's state but not its work (its part, process, program and tool are not shown)</summary>
        public bool IsNotViewableData { get; set; }

        public string DisplayPartsNum() => IsNotViewableData ? "" : PartsNum;
        public string DisplayProcessName() => IsNotViewableData ? "" : ProcessName;
        public string DisplayProgramNo() => IsNotViewableData ? "" : ProgramNo;
        public string DisplayToolNo() => IsNotViewableData ? "" : ToolNo;
        public string DisplayToolName() => IsNotViewableData ? "" : ToolName;

        /// <summary>The state the machine's forecast goes on from: its current operation</summary>
        public OperationType GetForecastOperationType() => OperationType();

        public OperationType DetOperationType() => (OperationType)DetOperationTypeValue;

        public bool IsPauseOrStop => OperationType() == EvlaTix.KMLib.OperationType.Pause || OperationType() == EvlaTix.KMLib.OperationType.Stop;
    }
}

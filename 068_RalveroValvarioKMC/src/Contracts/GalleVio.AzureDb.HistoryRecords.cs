// Members of the history records the server's searches carry (SearchDwhProcessPause2, SearchDwhAggregate2, …), named as
// the viewer's columns read them (each record is cloned into its columns by name).
using System;

namespace GalleVio.AzureDb
{
    /// <summary>A pause as the plug-ins read it (IProcessPause): the model editor matches it to its pause step by the
    /// running program and its row (NowPrgNo, PrgRow)</summary>
    public partial class ProcessPause : Plugin.IProcessPause, IMessageData
    {
        public MessageType MessageType { get; set; }
        public string Material { get; set; } = "";
        public string HeatTreatmentSymbol { get; set; } = "";
        public int? RunState { get; set; }
        public string NowPrgNo { get; set; } = "";
        public DateTime? NowPrgUpdateDate { get; set; }
        public double? CurrentMainAxisOverride { get; set; }
        public double? CurrentFeedOverrideRate { get; set; }
        public int? PrgRow { get; set; }
        public string SeqNo { get; set; } = "";
        public int? CuttingRoughness { get; set; }
        public double? ToolDiameter { get; set; }
        public string ToolName { get; set; } = "";
        public int? CutterCount { get; set; }
        public double? ToolLength { get; set; }
        public string WorkerName { get; set; } = "";
        public string MachineType { get; set; } = "";
        public string IpAddress { get; set; } = "";
        public string WirelessIpAddress { get; set; } = "";
        public string LoggerVersion { get; set; } = "";
        public string PcName { get; set; } = "";
        public bool TorquePresence { get; set; }
        public int ProcessEndType { get; set; }
        public bool ToolPresence { get; set; }
        public double WorkerLinkOperationalLoss { get; set; }
        public double WorkerLinkWorkingTime { get; set; }
        public string McId { get; set; } = "";
        public string Country { get; set; } = "";
        public string Company { get; set; } = "";
        public string Factory { get; set; } = "";
        public string Building { get; set; } = "";
        public string LineName { get; set; } = "";
        public string EquipmentName { get; set; } = "";
        public string EquipmentType { get; set; } = "";
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
        public string PauseFactor { get; set; } = "";
        public double PauseTime { get; set; }
        public string WorkId { get; set; } = "";
        public string WorkPartsNo { get; set; } = "";
        public string WorkPartsName { get; set; } = "";
        public string ProcessName { get; set; } = "";
        public string MainPrgNo { get; set; } = "";
        public int? ToolNo { get; set; }
    }

    public partial class Aggregate : IMessageData
    {
        public string McId { get; set; } = "";
        public string Country { get; set; } = "";
        public string Company { get; set; } = "";
        public string Factory { get; set; } = "";
        public string Building { get; set; } = "";
        public string LineName { get; set; } = "";
        public string EquipmentName { get; set; } = "";
        public string EquipmentType { get; set; } = "";
        public DateTime AggregateFrom { get; set; }
        public DateTime AggregateTo { get; set; }
        public double RunningTime { get; set; }
        public double PowerOnTime { get; set; }
        public double CutTime { get; set; }
        public double PauseTime { get; set; }
        public double StopTime { get; set; }
    }

    public partial class MeasStartEnd : IMessageData
    {
        public MessageType MessageType { get; set; }
        public string McId { get; set; } = "";
        public string Country { get; set; } = "";
        public string Company { get; set; } = "";
        public string Factory { get; set; } = "";
        public string Building { get; set; } = "";
        public string LineName { get; set; } = "";
        public string EquipmentName { get; set; } = "";
        public string EquipmentType { get; set; } = "";
        public DateTime StartDate { get; set; }
        public DateTime? EndDate { get; set; }
        public string PcName { get; set; } = "";
    }

    public partial class WeldingCondition
    {
        public string McId { get; set; } = "";
        public string Country { get; set; } = "";
        public string Company { get; set; } = "";
        public string Factory { get; set; } = "";
        public string Building { get; set; } = "";
        public string LineName { get; set; } = "";
        public string EquipmentName { get; set; } = "";
        public DateTime ProcessBeginDate { get; set; }
        public DateTime ProcessEndDate { get; set; }
        public int JobNo { get; set; }
        public string JobName { get; set; } = "";
        public int StepNo { get; set; }
        public string WeldType { get; set; } = "";
        public int WeldCurrent { get; set; }
        public double WeldVolt { get; set; }
        public int WeldSpeed { get; set; }
        public string WireName { get; set; } = "";
        public string Gas { get; set; } = "";
        /// <summary>The welder's wire diameter (mm), wire type key and protruding length (mm), as MachineInfoKey keeps them</summary>
        public string WireDiameter { get; set; } = "";
        public string WireType { get; set; } = "";
        public string ProtrudingLength { get; set; } = "";
    }

    /// <summary>The newest welding condition of each job step.</summary>
    public partial class LatestWeldingCondition : WeldingCondition
    {
    }

    public partial class ConsumableChange
    {
        public string Id { get; set; } = "";
        public string McId { get; set; } = "";
        public string Country { get; set; } = "";
        public string Company { get; set; } = "";
        public string Factory { get; set; } = "";
        public string Building { get; set; } = "";
        public string LineName { get; set; } = "";
        public string EquipmentName { get; set; } = "";
        public string EquipmentType { get; set; } = "";
        public DateTime Date { get; set; }
        public string ConsumableName { get; set; } = "";
        public double WeldingMinute { get; set; }
        public double WireFeedLength { get; set; }
        public int WorkCount { get; set; }
        public bool HasPhoto { get; set; }
    }

    /// <summary>A tool of a machine's process list (the logger's tool) with its machine's names</summary>
    public partial class ToolingList : LoggerTool
    {
        public string Country { get; set; } = "";
        public string Company { get; set; } = "";
        public string Factory { get; set; } = "";
        public string Building { get; set; } = "";
        public string LineName { get; set; } = "";
        public string EquipmentName { get; set; } = "";
        public string EquipmentType { get; set; } = "";
    }
}

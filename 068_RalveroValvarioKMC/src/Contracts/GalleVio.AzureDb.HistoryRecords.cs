// Members of the history records the server's searches carry (SearchDwhProcessPause2, SearchDwhAggregate2, …), named as
// the viewer's columns read them (each record is cloned into its columns by name).
using System;

namespace GalleVio.AzureDb
{
    public partial class ProcessPause
    {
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

    public partial class Aggregate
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

    public partial class MeasStartEnd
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

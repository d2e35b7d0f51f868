/*
 * Describes one pause in processing: its span, factor and length, the work and NC state at the
 * time, and the tool, worker and machine identity. It also carries two worker-link figures, one
 * for operational loss and one for working time.
 */
using EvlaTix.KMLib;
using System;
using GalleVio.AzureDb;

namespace GalleVio.AzureDb.Plugin {
    public interface IProcessPause {
        MessageType MessageType { get; }
        DateTime StartDate { get; }
        DateTime EndDate { get; }
        string PauseFactor { get; }
        double PauseTime { get; }
        string Material { get; }
        string HeatTreatmentSymbol { get; }
        string WorkPartsName { get; }
        string WorkPartsNo { get; }
        string WorkId { get; }
        /// <summary>
        /// RunState through ToolLength, apart from the strings, are nullable, so each can be
        /// absent, while PauseTime and the dates always hold a value.
        /// </summary>
        int? RunState { get; }
        string MainPrgNo { get; }
        string NowPrgNo { get; }
        DateTime? NowPrgUpdateDate { get; }
        double? CurrentMainAxisOverride { get; }
        double? CurrentFeedOverrideRate { get; }
        int? PrgRow { get; }
        string SeqNo { get; }
        int? ToolNo { get; }
        int? CuttingRoughness { get; }
        double? ToolDiameter { get; }
        string ToolName { get; }
        int? CutterCount { get; }
        double? ToolLength { get; }
        string WorkerName { get; }
        string McId { get; }
        string Country { get; }
        string Company { get; }
        string Factory { get; }
        string Building { get; }
        string LineName { get; }
        string EquipmentName { get; }
        string EquipmentType { get; }
        string MachineType { get; }
        string IpAddress { get; }
        string WirelessIpAddress { get; }
        string LoggerVersion { get; }
        string PcName { get; }
        bool TorquePresence { get; }
        int ProcessEndType { get; }
        bool ToolPresence { get; }
        double WorkerLinkOperationalLoss { get; }
        double WorkerLinkWorkingTime { get; }
        string ProcessName { get; }
    }
}

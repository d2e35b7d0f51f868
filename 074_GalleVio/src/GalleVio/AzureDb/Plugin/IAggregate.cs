/*
 * Describes one aggregated record for a machine over the span AggregateFrom to AggregateTo, at the
 * unit given by AggregateUnit, as read-only properties. It carries the machine's identity and
 * location strings, totals for each kind of time, and counts and names of the comments and
 * programs seen. It also carries energy and worker-loss figures. Every property has only a getter,
 * and the two methods do not take part in it: Calculate takes and returns nothing, and
 * GetProcessTime returns a single double.
 */
using EvlaTix.KMLib;
using GalleVio.EnOceans;
using System;
using System.Collections.Generic;

namespace GalleVio.AzureDb.Plugin {
    public interface IAggregate {
        DateTime AggregateFrom { get; }
        DateTime AggregateTo { get; }
        AggregateType AggregateUnit { get; }
        int AlarmCount { get; }
        string Building { get; }
        string Company { get; }
        string Country { get; }
        /// <summary>
        /// Several time kinds come as a triple of total, per-power-on value and rate, here CutTime
        /// and its two companions. External cut, fast feed, other, pause and stop time follow the
        /// same pattern, and the interface does not fix how the last two of each triple are
        /// derived.
        /// </summary>
        double CutTime { get; }
        double CutTimePerPowerOn { get; }
        double CutTimeRate { get; }
        string EquipmentName { get; }
        string EquipmentType { get; }
        double ExternalCutTime { get; }
        double ExternalCutTimePerPowerOn { get; }
        double ExternalCutTimeRate { get; }
        string Factory { get; }
        double FastFeedTime { get; }
        double FastFeedTimePerPowerOn { get; }
        double FastFeedTimeRate { get; }
        string IpAddress { get; }
        string LineName { get; }
        string LoggerVersion { get; }
        string MachineType { get; }
        /// <summary>
        /// Each comment category (material, part name, part number, pause reason, process) appears
        /// as a count, a names string, a list of names and a Per value. ProgramCount, ProgramNames
        /// and ProgramNamesList follow the same shape without a Per value.
        /// </summary>
        int MaterialCommentCount { get; }
        string MaterialCommentNames { get; }
        List<string> MaterialCommentNamesList { get; }
        double MaterialCommentPer { get; }
        string McId { get; }
        double McPowerOffTime { get; }
        double McPowerOffTimeRate { get; }
        string NcModelNo1 { get; }
        string NcModelNo2 { get; }
        double OperationTime { get; }
        double OtherTime { get; }
        double OtherTimePerPowerOn { get; }
        double OtherTimeRate { get; }
        int PartNameCommentCount { get; }
        string PartNameCommentNames { get; }
        List<string> PartNameCommentNamesList { get; }
        double PartNameCommentPer { get; }
        int PartNumCommentCount { get; }
        string PartNumCommentNames { get; }
        List<string> PartNumCommentNamesList { get; }
        double PartNumCommentPer { get; }
        int PauseReasonCommentCount { get; }
        string PauseReasonCommentNames { get; }
        List<string> PauseReasonCommentNamesList { get; }
        double PauseReasonCommentPer { get; }
        double PauseTime { get; }
        double PauseTimePerPowerOn { get; }
        double PauseTimeRate { get; }
        string PcName { get; }
        double PcPowerOffTime { get; }
        double PcPowerOffTimeRate { get; }
        double PowerOnTime { get; }
        double PowerOnTimeRate { get; }
        int ProcessCommentCount { get; }
        string ProcessCommentNames { get; }
        List<string> ProcessCommentNamesList { get; }
        double ProcessCommentPer { get; }
        int ProcessEndType { get; }
        int ProgramCount { get; }
        string ProgramNames { get; }
        List<string> ProgramNamesList { get; }
        double RunningTime { get; }
        double RunningTimeRate { get; }
        double StopTime { get; }
        double StopTimePerPowerOn { get; }
        double StopTimeRate { get; }
        bool ToolPresence { get; }
        bool TorquePresence { get; }
        DateTime UpdateDate { get; }
        string WirelessIpAddress { get; }
        MessageType MessageType { get; }
        double WeldTime { get; }
        double MoveTime { get; }
        double WaitTime { get; }
        double TeachingTime { get; }
        double CleanerTime { get; }
        double WireCutTime { get; }
        double SearchTime { get; }
        double PlanStopTime { get; }
        double ErrorStopTime { get; }
        double RetryTime { get; }
        double ImpPotential { get; }
        string StandardCCCreator { get; }
        /// <summary>
        /// StandardCCCreateDate is a DateTimeOffset, which keeps its UTC offset, while
        /// AggregateFrom, AggregateTo and UpdateDate are plain DateTime values.
        /// </summary>
        DateTimeOffset StandardCCCreateDate { get; }
        ElectricEnergyCh TotalEnergy { get; }
        double StopWorkerOperationLoss { get; }
        double PauseWorkerOperationLoss { get; }
        double StopWorkerWorkingTime { get; }
        double PauseWorkerWorkingTime { get; }
        double NetWorkTime { get; }
        double StagnationInWorkTime { get; }
        double StagnationTime { get; }
        double WorkerWorkTime { get; }
        double EqualizePotential { get; }
        double TapFastRewindPotential { get; }
        /// <summary>
        /// Calculate has no parameters and no return value, and the interface states no order
        /// between it and the getters.
        /// </summary>
        void Calculate();
        /// <summary>
        /// 加工時間の取得
        /// </summary>
        /// <returns>加工時間</returns>
        double GetProcessTime();
    }
}

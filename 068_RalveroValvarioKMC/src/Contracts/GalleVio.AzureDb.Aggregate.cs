// The aggregate record's members that the plug-ins read through IAggregate (SearchDwhAggregate of the plug-ins'
// client casts each record to it) beside those of GalleVio.AzureDb.HistoryRecords.cs; the stand-in server fills those its
// data files name (e.g. TotalEnergy.NetWork).
using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;
using GalleVio.AzureDb.Plugin;
using GalleVio.EnOceans;

namespace GalleVio.AzureDb
{
    public partial class Aggregate : IAggregate
    {
        public AggregateType AggregateUnit { get; set; }
        public int AlarmCount { get; set; }
        public double CutTimePerPowerOn { get; set; }
        public double CutTimeRate { get; set; }
        public double ExternalCutTime { get; set; }
        public double ExternalCutTimePerPowerOn { get; set; }
        public double ExternalCutTimeRate { get; set; }
        public double FastFeedTime { get; set; }
        public double FastFeedTimePerPowerOn { get; set; }
        public double FastFeedTimeRate { get; set; }
        public string IpAddress { get; set; } = "";
        public string LoggerVersion { get; set; } = "";
        public string MachineType { get; set; } = "";
        public int MaterialCommentCount { get; set; }
        public string MaterialCommentNames { get; set; } = "";
        public List<string> MaterialCommentNamesList { get; set; } = new List<string>();
        public double MaterialCommentPer { get; set; }
        public double McPowerOffTime { get; set; }
        public double McPowerOffTimeRate { get; set; }
        public string NcModelNo1 { get; set; } = "";
        public string NcModelNo2 { get; set; } = "";
        public double OperationTime { get; set; }
        public double OtherTime { get; set; }
        public double OtherTimePerPowerOn { get; set; }
        public double OtherTimeRate { get; set; }
        public int PartNameCommentCount { get; set; }
        public string PartNameCommentNames { get; set; } = "";
        public List<string> PartNameCommentNamesList { get; set; } = new List<string>();
        public double PartNameCommentPer { get; set; }
        public int PartNumCommentCount { get; set; }
        public string PartNumCommentNames { get; set; } = "";
        public List<string> PartNumCommentNamesList { get; set; } = new List<string>();
        public double PartNumCommentPer { get; set; }
        public int PauseReasonCommentCount { get; set; }
        public string PauseReasonCommentNames { get; set; } = "";
        public List<string> PauseReasonCommentNamesList { get; set; } = new List<string>();
        public double PauseReasonCommentPer { get; set; }
        public double PauseTimePerPowerOn { get; set; }
        public double PauseTimeRate { get; set; }
        public string PcName { get; set; } = "";
        public double PcPowerOffTime { get; set; }
        public double PcPowerOffTimeRate { get; set; }
        public double PowerOnTimeRate { get; set; }
        public int ProcessCommentCount { get; set; }
        public string ProcessCommentNames { get; set; } = "";
        public List<string> ProcessCommentNamesList { get; set; } = new List<string>();
        public double ProcessCommentPer { get; set; }
        public int ProcessEndType { get; set; }
        public int ProgramCount { get; set; }
        public string ProgramNames { get; set; } = "";
        public List<string> ProgramNamesList { get; set; } = new List<string>();
        public double RunningTimeRate { get; set; }
        public double StopTimePerPowerOn { get; set; }
        public double StopTimeRate { get; set; }
        public bool ToolPresence { get; set; }
        public bool TorquePresence { get; set; }
        public DateTime UpdateDate { get; set; }
        public string WirelessIpAddress { get; set; } = "";
        public MessageType MessageType { get; set; }
        public double WeldTime { get; set; }
        public double MoveTime { get; set; }
        public double WaitTime { get; set; }
        public double TeachingTime { get; set; }
        public double CleanerTime { get; set; }
        public double WireCutTime { get; set; }
        public double SearchTime { get; set; }
        public double PlanStopTime { get; set; }
        public double ErrorStopTime { get; set; }
        public double RetryTime { get; set; }
        public double ImpPotential { get; set; }
        public string StandardCCCreator { get; set; } = "";
        public DateTimeOffset StandardCCCreateDate { get; set; }
        public ElectricEnergyCh TotalEnergy { get; set; } = new ElectricEnergyCh();
        public double StopWorkerOperationLoss { get; set; }
        public double PauseWorkerOperationLoss { get; set; }
        public double StopWorkerWorkingTime { get; set; }
        public double PauseWorkerWorkingTime { get; set; }
        public double NetWorkTime { get; set; }
        public double StagnationInWorkTime { get; set; }
        public double StagnationTime { get; set; }
        public double WorkerWorkTime { get; set; }
        public double EqualizePotential { get; set; }
        public double TapFastRewindPotential { get; set; }

        /// <summary>Each time's share of the power-on time (XxxPerPowerOn) and of the aggregated span (XxxRate), in percent</summary>
        public void Calculate()
        {
            var span = (AggregateTo - AggregateFrom).TotalSeconds;
            foreach (var p in GetType().GetProperties().Where(x => x.PropertyType == typeof(double) && (x.Name.EndsWith("TimePerPowerOn") || x.Name.EndsWith("TimeRate"))))
            {
                var perPowerOn = p.Name.EndsWith("PerPowerOn");
                var time = (double)GetType().GetProperty(p.Name.Substring(0, p.Name.Length - (perPowerOn ? "PerPowerOn" : "Rate").Length)).GetValue(this);
                var whole = perPowerOn ? PowerOnTime : span;
                p.SetValue(this, whole > 0 ? time / whole * 100 : 0);
            }
        }

        /// <summary>The machining time in hours</summary>
        public double GetProcessTime() => CutTime / 3600;

        /// <summary>The hours of one operation type (its "{type}Time" member, in seconds); Develop, the production, is the machining time</summary>
        public double GetSumValue(OperationType type) =>
            type == OperationType.Develop ? GetProcessTime() : (GetType().GetProperty(type + "Time")?.GetValue(this) is double time ? time : 0) / 3600;
    }
}

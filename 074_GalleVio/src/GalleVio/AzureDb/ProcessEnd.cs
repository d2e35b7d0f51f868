using System;
using System.Collections.Generic;
using System.Data.Linq.Mapping;
using System.Runtime.Serialization;
using EvlaTix.KMLib;
using GalleVio.ChipFragmentationPrgs;
using GalleVio.EnOceans;
using Ralvero.Common.Data;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the ProcessEnd table: one record as <see cref="Plugin.IProcessEnd"/> describes it.
    /// </summary>
    [Table(Name = "ProcessEnd")]
    public class ProcessEnd : IMessageData, Plugin.IProcessEnd
    {
        [NonDb]
        public MessageType MessageType => MessageType.ProcessEnd;
        /// <summary>The process end's key among those of a machine: its start and end (yyyyMMddHHmmssfff-yyyyMMddHHmmssfff)</summary>
        [NonDb]
        public string DateKey => $"{StartDate:yyyyMMddHHmmssfff}-{EndDate:yyyyMMddHHmmssfff}";
        [NonDb]
        public TimeSpan Span => EndDate - StartDate;
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime StartDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime EndDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int CommentCount { get; set; }
        [Column(DbType = "Float")]
        public double? CycleTime { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Material { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string HeatTreatmentSymbol { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MainPrgNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Country { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Company { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Factory { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Building { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LineName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string EquipmentName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string EquipmentType { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MachineType { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string IpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WirelessIpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LoggerVersion { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int ProcessEndType { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkerName { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool ToolPresence { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool TorquePresence { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool PartNumComment { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool PartNameComment { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool ProcessComment { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool MaterialComment { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool PauseReasonComment { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string UnregisteredTools { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string UsedTools { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double CutTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double FastFeedTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double OtherTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PauseTime { get; set; }
        /// <summary>The estimated size of the work (mm, negative when not estimated)</summary>
        [Column(DbType = "Float NOT NULL")]
        public double EstWorkSizeX { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double EstWorkSizeY { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double EstWorkSizeZ { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LinkExcelName { get; set; } = "";
        [Column(DbType = "Int")]
        public int? LoadEqualizeCount { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LoadEqualizeVersion { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolId { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double WeldTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double MoveTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double WaitTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double TeachingTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double CleanerTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double WireCutTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ChipChangeTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double SearchTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PlanStopTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ErrorStopTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double AirCutF1Time { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double AirCutF2Time { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double AirCutF3Time { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double AirCutF4Time { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double Search0To20Time { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double Search20To40Time { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double Search40To60Time { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double Search40Time { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double Search60Time { get; set; }
        [NonDb, IgnoreDataMember]
        public FixedDictionary<int, double> SetCurrentTimes { get; set; } = new Dictionary<int, double>().AsFixed();
        [Column(DbType = "Int NOT NULL")]
        public int AlarmCount { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double AlarmFrequency { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int PlanStopCount { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int PauseCount { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double AverageStopInterval { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double WeldingAmount { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double WeldingEfficiency { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double CycleTimeExcessRate { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ArcTimeRate { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ProductionEfficiency { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double AirCutF4Rate { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double Search40Rate { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double RunningTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double RetryTime { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double RetryTimeE662 { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double RetryTimeE663 { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double RetryTimeE666 { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int RetryCount { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int RetryCountE662 { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int RetryCountE663 { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int RetryCountE666 { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int RetrySuccessCount { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int RetrySuccessCountE662 { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int RetrySuccessCountE663 { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int RetrySuccessCountE666 { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int RetryFailCount { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int RetryFailCountE662 { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int RetryFailCountE663 { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int RetryFailCountE666 { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double RingSensorAvg { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PowerMeterAvg { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PotentialAirCut { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PotentialSearch40 { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PotentialSearch60 { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PotentialPositionerParallel { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PotentialWelding { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ImpPotential { get; set; }
        [NonDb]
        public ElectricEnergyCh TotalEnergy { get; set; } = new ElectricEnergyCh();
        [NonDb, IgnoreDataMember]
        public FixedList<ElectricEnergyCh> Energies { get; set; } = new List<ElectricEnergyCh>().AsFixed();
        [Column(DbType = "Int NOT NULL")]
        public int ChipFragPrgCount { get; set; }
        [NonDb]
        public ChipFragPrgType ChipFragPrgType { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ChipFragPrgVersion { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ProgramEvaluatioOfTotal { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ProgramEvaluatioOfCycleTime { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ProgramEvaluatioOfPrg { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ProgramEvaluatioOfFeature { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ProgramEvaluatioOfComment { get; set; }

        /// <summary>The time spent in one operation type: its "{type}Time" member (CutTime, PauseTime, ...; any case, since an alias such as move may name the type), 0 for a type without one</summary>
        public double GetTime(OperationType type) =>
            GetType().GetProperty(type + "Time", System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.IgnoreCase)?.GetValue(this) is double time ? time : 0;
    }
}

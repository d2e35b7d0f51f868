using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the Alarm table: one record as <see cref="Plugin.IAlarm"/> describes it.
    /// </summary>
    [Table(Name = "Alarm")]
    public class Alarm : IMessageData, Plugin.IAlarm
    {
        [NonDb]
        public MessageType MessageType => MessageType.Alarm;
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime AlarmStartDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime AlarmEndDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AlarmContent { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AlarmNo { get; set; } = "";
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
        public string NcModelNo1 { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NcModelNo2 { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MachineIpAdress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MachinePort { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string IpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WirelessIpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LoggerVersion { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcName { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool TorquePresence { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ProcessEndType { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsNum { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Material { get; set; } = "";
        [Column(DbType = "Int")]
        public int? RunState { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MainPrgNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NowPrgNo { get; set; } = "";
        [Column(DbType = "DateTime2")]
        public DateTime? NowPrgUpdateDate { get; set; }
        [Column(DbType = "Float")]
        public double? CurrentMainAxisOverride { get; set; }
        [Column(DbType = "Float")]
        public double? CurrentFeedOverrideRate { get; set; }
        [Column(DbType = "Int")]
        public int? PrgRow { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CurrentSeqNo { get; set; } = "";
        [Column(DbType = "Int")]
        public int? CurrentToolNo { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CurrentToolNameDetails { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CurrentToolName { get; set; } = "";
        [Column(DbType = "Float")]
        public double? CurrentToolLength { get; set; }
        [Column(DbType = "Float")]
        public double? CurrentToolDiameter { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CurrentModelNo1 { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CurrentModelNo2 { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CurrentModelNo3 { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkerName { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool ToolPresence { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int CallerJobNo { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int CallerStepNo { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string OccurredPrgNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string OccurredRow { get; set; } = "";
        // The axis positions at the alarm (absolute, machine and tool-offset machine coordinates, as IAlmCommonData
        // names them) and the data attributes of its process (comma-separated ids), which the 3D alarm history draws
        [Column(DbType = "Float NOT NULL")] public double AbsoluteX { get; set; }
        [Column(DbType = "Float NOT NULL")] public double AbsoluteY { get; set; }
        [Column(DbType = "Float NOT NULL")] public double AbsoluteZ { get; set; }
        [Column(DbType = "Float NOT NULL")] public double AbsoluteA { get; set; }
        [Column(DbType = "Float NOT NULL")] public double AbsoluteB { get; set; }
        [Column(DbType = "Float NOT NULL")] public double AbsoluteC { get; set; }
        [Column(DbType = "Float NOT NULL")] public double MachineX { get; set; }
        [Column(DbType = "Float NOT NULL")] public double MachineY { get; set; }
        [Column(DbType = "Float NOT NULL")] public double MachineZ { get; set; }
        [Column(DbType = "Float NOT NULL")] public double MachineA { get; set; }
        [Column(DbType = "Float NOT NULL")] public double MachineB { get; set; }
        [Column(DbType = "Float NOT NULL")] public double MachineC { get; set; }
        [Column(DbType = "Float NOT NULL")] public double TOffsetMachineX { get; set; }
        [Column(DbType = "Float NOT NULL")] public double TOffsetMachineY { get; set; }
        [Column(DbType = "Float NOT NULL")] public double TOffsetMachineZ { get; set; }
        [Column(DbType = "Float NOT NULL")] public double TOffsetMachineA { get; set; }
        [Column(DbType = "Float NOT NULL")] public double TOffsetMachineB { get; set; }
        [Column(DbType = "Float NOT NULL")] public double TOffsetMachineC { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string DataAttributeStr { get; set; } = "";
    }
}

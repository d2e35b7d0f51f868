using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the ProcessStop table; its columns are the ones its query-builder map (ProcessStopTable.cs) names.
    /// </summary>
    [Table(Name = "ProcessStop")]
    public partial class ProcessStop : IMessageData
    {
        /// <summary>The kind of record (a history export turns it into its columns by this)</summary>
        public MessageType MessageType => MessageType.ProcessStop;
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime StartDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime EndDate { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double StopTime { get; set; }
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
        [Column(DbType = "Bit NOT NULL")]
        public bool TorquePresence { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ProcessEndType { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool ToolPresence { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextMainPrgNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextWorkPartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextWorkPartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextMaterial { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextHeatTreatmentSymbol { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextWorkId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextWorkerName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextDataAttributeStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextIsExternal { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextIsPcPowerOff { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextIsMcPowerOff { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevMainPrgNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevWorkPartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevWorkPartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevMaterial { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevHeatTreatmentSymbol { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevWorkId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevWorkerName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevDataAttributeStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevIsExternal { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevIsPcPowerOff { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevIsMcPowerOff { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TwoPrevMainPrgNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TwoPrevWorkPartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TwoPrevWorkPartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TwoPrevProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TwoPrevMaterial { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TwoPrevHeatTreatmentSymbol { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TwoPrevWorkId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TwoPrevWorkerName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TwoPrevDataAttributeStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TwoPrevIsExternal { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TwoPrevIsPcPowerOff { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TwoPrevIsMcPowerOff { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double WorkerLinkOperationalLoss { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double WorkerLinkWorkingTime { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int SystemNo { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double TotalEnergy { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Energy0 { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Energy1 { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Energy2 { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Energy3 { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Energy4 { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Energy5 { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WattMeterNames { get; set; } = "";
    }
}

using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the NcProgramChangeInfos table; its columns are the ones its query-builder map (AzureTable.Generated.cs) names.
    /// </summary>
    [Table(Name = "NcProgramChangeInfos")]
    public partial class NcProgramChangeInfo
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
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
        [Column(DbType = "Bit NOT NULL")]
        public bool ToolPresence { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ProcessEndType { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTimeOffset ProcessStartDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTimeOffset ProcessEndDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MainPrgName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ChangePrgListStr { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int PathNo { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string DataAttributeStr { get; set; } = "";
    }
}

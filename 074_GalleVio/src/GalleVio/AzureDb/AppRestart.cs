using System;
using System.Data.Linq.Mapping;
using GalleVio.Enums;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the AppRestart table; its columns are the ones its query-builder map (Entities.cs) names.
    /// </summary>
    [Table(Name = "AppRestart")]
    public partial class AppRestart
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AppName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int Version { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Reason { get; set; } = "";
        [Column(DbType = "DateTimeOffset NOT NULL")]
        public DateTimeOffset Date { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcName { get; set; } = "";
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
        public string ClientIpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ControllerNameWithGui { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McType { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string FocusType { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CncType { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CncSeries { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CncSubVer { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CncCommType { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcManufacture { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcModel { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcSkuNumber { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcOsVersion { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public ServerConnectionType ServerConnectionType { get; set; }
        [Column(DbType = "Float")]
        public double? TotalUsageTime { get; set; }
    }
}

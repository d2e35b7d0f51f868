using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the HighSpeedSamplingSettings table; its columns are the ones its query-builder map (HighSpeedSamplingSettingsTable.cs) names.
    /// </summary>
    [Table(Name = "HighSpeedSamplingSettings")]
    public partial class HighSpeedSamplingSetting
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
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
        public string McId { get; set; } = "";
        [Column(DbType = "DateTime2")]
        public DateTime? UpdateTime { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string SettingName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MainPrgNo { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool IsEnabled { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool IsEnabledThreshold { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MeasDeviceTypeInt { get; set; } = "";
        [Column(DbType = "VarBinary(MAX) NOT NULL")]
        public byte[] DetailsByte { get; set; } = new byte[0];
    }
}

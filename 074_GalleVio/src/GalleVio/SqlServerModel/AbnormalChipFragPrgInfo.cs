using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the AbnormalChipFragPrgInfos table; its columns are the ones its query-builder map (AbnormalChipFragPrgInfosTable.cs) names.
    /// </summary>
    [Table(Name = "AbnormalChipFragPrgInfos")]
    public partial class AbnormalChipFragPrgInfo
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
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string HighSamplingConfigByte { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ChipFlagConfigByte { get; set; } = "";
    }
}

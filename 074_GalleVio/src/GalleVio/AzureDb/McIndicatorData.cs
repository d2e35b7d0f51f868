using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the McIndicatorDatas table; its columns are the ones its query-builder map (TableModel.cs) names.
    /// </summary>
    [Table(Name = "McIndicatorDatas")]
    public partial class McIndicatorData
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime StartDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime EndDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string IndicatorId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string IndicatorName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int TargetType { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int TrendType { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TrendName { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double IndicatorValue { get; set; }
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
        [Column(DbType = "Int NOT NULL")]
        public AggregateType AggregateType { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsNum { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MainPrgName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string DataAttributeStr { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool UseTrendInfo { get; set; }
    }
}

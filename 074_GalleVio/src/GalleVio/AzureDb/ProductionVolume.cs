using System;
using System.Data.Linq.Mapping;
using GalleVio.ProductionPlans;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the ProductionVolume table; its columns are the ones its query-builder map (ProductionVolume.cs) names.
    /// </summary>
    [Table(Name = "ProductionVolume")]
    public partial class ProductionVolume
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime StartDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime EndDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProductionPlanId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int FinishCount { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int NgCount { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkId { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public ProductionAccumulationType ProductionAccumulationType { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ProcessEndType { get; set; }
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
        public string PcName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkerId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Client { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string DataAttributeStr { get; set; } = "";
    }
}

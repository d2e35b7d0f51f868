using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the ProductionPlanItem table; its columns are the ones its query-builder map (ProductionPlanItem.cs) names.
    /// </summary>
    [Table(Name = "ProductionPlanItem")]
    public partial class ProductionPlanItem
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PlanId { get; set; } = "";
        [Column(DbType = "DateTimeOffset NOT NULL")]
        public DateTimeOffset Date { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int PlanCount { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int FinishCount { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int NgCount { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int CorrectCount { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PlanMinute { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double FinishMinute { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Comment { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string VolumeIdsStr { get; set; } = "";
    }
}

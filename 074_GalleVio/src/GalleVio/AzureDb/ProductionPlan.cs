using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the ProductionPlan2 table; its columns are the ones its query-builder map (ModelsTables.cs, ProductionPlan2TableNames.cs) names.
    /// </summary>
    [Table(Name = "ProductionPlan2")]
    public partial class ProductionPlan
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "DateTimeOffset NOT NULL")]
        public DateTimeOffset CreateDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string OrderNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Client { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Comment { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime DeliveryDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime ArrivalDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime StartDate { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool AutoExpirationDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime ExpirationDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string IntensityMode { get; set; } = AutoIntensityMode;
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime FinishDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string RealProcessMinute { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AutoProcessMinute { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string StopInPrgMinute { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double FirstSetupMinute { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double LastSetupMinute { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double SpareRate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int PlanCount { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int CorrectedFinishCount { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int NgCount { get; set; }
    }
}

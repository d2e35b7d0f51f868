using System;
using System.Data.Linq.Mapping;
using GalleVio.KaizenApps;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the KaizenConsiderResults table; its columns are the ones its query-builder map (TableModel.cs) names.
    /// </summary>
    [Table(Name = "KaizenConsiderResults")]
    public partial class KaizenConsiderResult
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
        public string MachineryName { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime ConsideredDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsNum { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MainPrgName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolNo { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public PotentialItemType PotentialItemType { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ImpPotential { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public ConsiderResultType ConsiderResultType { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ImpPerformance { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Remarks { get; set; } = "";
    }
}

using System;
using System.Data.Linq.Mapping;
using GalleVio.KaizenApps;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the PotentialAggregates table; its columns are the ones its query-builder map (TableModel.cs) names.
    /// </summary>
    [Table(Name = "PotentialAggregates")]
    public partial class PotentialAggregate
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime AggregatedMonth { get; set; }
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
    }
}

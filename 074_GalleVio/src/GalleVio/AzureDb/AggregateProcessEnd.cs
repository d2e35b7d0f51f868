using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the AggregateProcessEnd table; its columns are the ones its query-builder map (TableUtil.cs) names.
    /// </summary>
    [Table(Name = "AggregateProcessEnd")]
    public partial class AggregateProcessEnd
    {
        [Column(DbType = "Int NOT NULL", IsPrimaryKey = true)]
        public int ID { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AggMonth { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TotalVolume { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double CycleTimeAvg { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double CycleTimeSum { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Material { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string HeatTreatmentSymbol { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MainPrgNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string UnregisteredTools { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string UsedTools { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string DataAttributeStr { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime UpdateDate { get; set; }
    }
}

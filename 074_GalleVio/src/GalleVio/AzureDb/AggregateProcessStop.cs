using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the AggregateProcessStop table; its columns are the ones its query-builder map (AggregateProcessStopsTable.cs) names.
    /// </summary>
    [Table(Name = "AggregateProcessStop")]
    public partial class AggregateProcessStop
    {
        [Column(DbType = "Int NOT NULL", IsPrimaryKey = true)]
        public int ID { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AggMonth { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double StopTimeAve { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double StopTimeMedian { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextMainPrgNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextWorkPartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextWorkPartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextMaterial { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextHeatTreatmentSymbol { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextWorkId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextWorkerName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextDataAttributeStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextIsExternal { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextIsPcPowerOff { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NextIsMcPowerOff { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevMainPrgNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevWorkPartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevWorkPartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevProcessName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevMaterial { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevHeatTreatmentSymbol { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevWorkId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevWorkerName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevDataAttributeStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevIsExternal { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevIsPcPowerOff { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PrevIsMcPowerOff { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int SystemNo { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime UpdateDate { get; set; }
    }
}

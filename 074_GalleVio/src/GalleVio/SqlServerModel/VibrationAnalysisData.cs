using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the VibrationAnalysisData table; its columns are the ones its query-builder map (App_TalvoLin2ndService_AlchemySharp_TableDefs_cs.cs) names.
    /// </summary>
    [Table(Name = "VibrationAnalysisData")]
    public partial class VibrationAnalysisData
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int ToolCategory { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ToolSubCategory { get; set; }
        [Column(DbType = "DateTime2")]
        public DateTime? UpdateTime { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MeasData { get; set; } = "";
    }
}

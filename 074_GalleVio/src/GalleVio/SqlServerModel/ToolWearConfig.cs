using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the ToolWearConfigs table; its columns are the ones its query-builder map (App_TalvoLin2ndService_AlchemySharp_TableDefs_cs.cs) names.
    /// </summary>
    [Table(Name = "ToolWearConfigs")]
    public partial class ToolWearConfig
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Name { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime UpdateDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CameraName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int CameraIndex { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Timing { get; set; } = "";
        [Column(DbType = "DateTimeOffset NOT NULL")]
        public DateTimeOffset SearchBeginDate { get; set; }
        [Column(DbType = "DateTimeOffset NOT NULL")]
        public DateTimeOffset SearchEndDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PhotoId { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double BinarizationThreshold { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PixelThreshold { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool JudgeEnabled { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int MacroValue { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AreaPtsStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string RemoteMcId { get; set; } = "";
    }
}

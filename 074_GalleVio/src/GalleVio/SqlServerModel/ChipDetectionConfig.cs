using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the ChipDetectionConfigs table; its columns are the ones its query-builder map (App_TalvoLin2ndService_AlchemySharp_TableDefs_cs.cs) names.
    /// </summary>
    [Table(Name = "ChipDetectionConfigs")]
    public partial class ChipDetectionConfig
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
        public string BasePhotoId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TestPhotoId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AreaRectStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string EdgeThreshold1 { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string EdgeThreshold2 { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Division { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double ChipThresholdPer { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double MeshThresholdPer { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool JudgeEnabled { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int MacroValue { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string BaseEdgeCountsStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string RemoteMcId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string FilterStr { get; set; } = "";
    }
}

using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the ImageAiAlarmConfigs table; its columns are the ones its query-builder map (ImageAiAlarmConfigsTable.cs) names.
    /// </summary>
    [Table(Name = "ImageAiAlarmConfigs")]
    public partial class ImageAiAlarmConfig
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
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string FilterStr { get; set; } = "";
        [Column(DbType = "DateTimeOffset NOT NULL")]
        public DateTimeOffset SearchBeginDate { get; set; }
        [Column(DbType = "DateTimeOffset NOT NULL")]
        public DateTimeOffset SearchEndDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string State { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PhotoIdsStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AreaRectStr { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool JudgeEnabled { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int MacroValue { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string OkPhotoIdsStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NgPhotoIdsStr { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double SamplingPer { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string SizeAttenuation { get; set; } = "";
        /// <summary>The size attenuation as the config's details show it</summary>
        public string SizeAttenuationStr => SizeAttenuation;
        [Column(DbType = "Float NOT NULL")]
        public double LearningRatio { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PixelAnomalyThreshold { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double AbnormalPixelCountThreshold { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string RemoteMcId { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool InferOnEdge { get; set; }
    }
}

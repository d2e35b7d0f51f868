using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the ImageAiAlarmResults table; its columns are the ones its query-builder map (ImageAiAlarmResultsTable.cs) names.
    /// </summary>
    [Table(Name = "ImageAiAlarmResults")]
    public partial class ImageAiAlarmResult
    {
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ConfigId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LearnId { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime UpdateDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LearnPhotoIdsStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TestPhotoIdsStr { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int ExperimentNo { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ExperimentId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ItemsBytes { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ErrorBytes { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double AnomalyMax { get; set; }
        /// <summary>The learning's error (ErrorBytes holds it as its config text)</summary>
        public Ai.ErrorInfo Error
        {
            get
            {
                var error = new Ai.ErrorInfo();
                if (ErrorBytes != "") error.FromConfigString(ErrorBytes);
                return error;
            }
        }
    }
}

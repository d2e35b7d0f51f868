using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the LoggerConfigInfo table; its columns are the ones its query-builder map (SerializableTable.cs) names.
    /// </summary>
    [Table(Name = "LoggerConfigInfo")]
    public partial class LoggerConfigInfo
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string GuId { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime ConfigRegistDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string DeviceId { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool IsNewConfig { get; set; }
    }
}

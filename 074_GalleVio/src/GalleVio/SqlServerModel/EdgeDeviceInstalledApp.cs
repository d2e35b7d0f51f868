using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the EdgeDeviceInstalledApps table; its columns are the ones its query-builder map (EdgeDeviceInstalledAppsTable.cs) names.
    /// </summary>
    [Table(Name = "EdgeDeviceInstalledApps")]
    public partial class EdgeDeviceInstalledApp
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string RunningPcName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime UpdateDate { get; set; }
        [Column(DbType = "VarBinary(MAX) NOT NULL")]
        public byte[] AppInfoByte { get; set; } = new byte[0];
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string User { get; set; } = "";
    }
}

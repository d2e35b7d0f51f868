using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the PcOsInfos table; its columns are the ones its query-builder map (PcOsInfosTableMapping.cs) names.
    /// </summary>
    [Table(Name = "PcOsInfos")]
    public partial class PcOsInfos
    {
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcIdentificationKey { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string OsInfo { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime UpdateDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string SoftName { get; set; } = "";
    }
}

using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the Machine3DData table; its columns are the ones its query-builder map (Machine3DDataTableMapping.cs) names.
    /// </summary>
    [Table(Name = "Machine3DData")]
    public partial class Machine3DData
    {
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string FileName { get; set; } = "";
    }
}

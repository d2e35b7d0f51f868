using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the ToolSubstrate table; its columns are the ones its query-builder map (SerializableTable.cs, ToolSubstrateTableMapping.cs) names.
    /// </summary>
    [Table(Name = "ToolSubstrate")]
    public partial class ToolSubstrate
    {
        [Column(DbType = "Int NOT NULL", IsPrimaryKey = true)]
        public int No { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string JapaneseStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string EnglishStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Tag { get; set; } = "";
    }
}

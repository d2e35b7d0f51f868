using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the TargetCutterTempInfos table; its columns are the ones its query-builder map (TargetCutterTempInfosTable.cs) names.
    /// </summary>
    [Table(Name = "TargetCutterTempInfos")]
    public partial class TargetCutterTempInfo
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int No { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string JpName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string EnName { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double RoughTemp { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double FinishingTemp { get; set; }
    }
}

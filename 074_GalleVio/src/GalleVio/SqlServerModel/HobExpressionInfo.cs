using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the HobExpressionInfos table; its columns are the ones its query-builder map (HobExpressionInfosTable.cs) names.
    /// </summary>
    [Table(Name = "HobExpressionInfos")]
    public partial class HobExpressionInfo
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkMaterial { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int ToolSubstrate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CutterTempExp { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AfterImpVExp { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkMaterialsStr { get; set; } = "";
    }
}

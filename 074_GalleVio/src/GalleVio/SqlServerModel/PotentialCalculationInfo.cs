using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the PotentialCalculationInfo table; its columns are the ones its query-builder map (SerializableTable.cs) names.
    /// </summary>
    [Table(Name = "PotentialCalculationInfo")]
    public partial class PotentialCalculationInfo
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string GuId { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int ToolMajorType { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CalculationFormula { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime UpdateDate { get; set; }
    }
}

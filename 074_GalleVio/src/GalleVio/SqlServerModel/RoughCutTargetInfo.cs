using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the RoughCutTargetInfos table; its columns are the ones its query-builder map (Alchemy.Inherited.cs) names.
    /// </summary>
    [Table(Name = "RoughCutTargetInfos")]
    public partial class RoughCutTargetInfo
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double ModuleMMin { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ModuleMMax { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double RoughTargetAp { get; set; }
    }
}

using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the PathWork3DInfo table; its columns are the ones its query-builder map (PathWork3DInfoTableMapping.cs) names.
    /// </summary>
    [Table(Name = "PathWork3DInfo")]
    public partial class PathWork3DInfo
    {
        [Column(DbType = "Int NOT NULL", IsPrimaryKey = true)]
        public int ID { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PartsNum { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double X { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int Y { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double Z { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double Angle { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AxisA { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AxisB { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AxisC { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
    }
}

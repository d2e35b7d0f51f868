using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the ToolLife table; its columns are the ones its query-builder map (SerializableTable.cs) names.
    /// </summary>
    [Table(Name = "ToolLife")]
    public partial class ToolLife
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string GuId { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double LifePercent { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int PathNo { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool ToolAutoManage { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ToolDia { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool ToolLifeNotSet { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ToolLifeTypeInt { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ToolLifeValue { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolNo { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double ToolLifeConfigValue { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double CutForceLifeValue { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double CutForceLifeConfigValue { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool ToolIsH { get; set; }
    }
}

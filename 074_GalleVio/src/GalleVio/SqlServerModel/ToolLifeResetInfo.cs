using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the ToolLifeResetInfo table; its columns are the ones its query-builder map (SerializableTable.cs) names.
    /// </summary>
    [Table(Name = "ToolLifeResetInfo")]
    public partial class ToolLifeResetInfo
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string GuId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int PathNo { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime ResetTime { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolNo { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public GalleVio.AzureDb.ToolLifeResetType ResetType { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ResetUserName { get; set; } = "";
        /// <summary>With ResetType Ui: the life kind and value the machine's tool is set to</summary>
        [Column(DbType = "Int NOT NULL")]
        public GalleVio.Enums.ToolChangeValueType SetToolLifeType { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double SetToolLifeValue { get; set; }
    }
}

using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the TransferLinkInfos table; its columns are the ones its query-builder map (App_TalvoLin2ndService_AlchemySharp_TableDefs_cs.cs) names.
    /// </summary>
    [Table(Name = "TransferLinkInfos")]
    public partial class TransferLinkInfo
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string InfoName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TransferRobotId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TargetMcIdsStr { get; set; } = "";
        [Column(DbType = "DateTimeOffset NOT NULL")]
        public DateTimeOffset UpdateDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string EditedUser { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool IsEnabled { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool IsMcLinkActEnabled { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ConfigByte { get; set; } = "";
    }
}

using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the MailGroupInfos table; its columns are the ones its query-builder map (App_TalvoLin2ndService_AlchemySharp_TableDefs_cs.cs) names.
    /// </summary>
    [Table(Name = "MailGroupInfos")]
    public partial class MailGroupInfo
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string UserId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string GroupName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CreatorMailAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string RegisteredMailAddresses { get; set; } = "";
    }
}

using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the MailGroupEditRequests table; its columns are the ones its query-builder map (App_TalvoLin2ndService_AlchemySharp_TableDefs_cs.cs) names.
    /// </summary>
    [Table(Name = "MailGroupEditRequests")]
    public partial class MailGroupEditRequest
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string UserId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string GroupId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string GroupName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CreatorMailAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ApplicantName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ApplicantMailAddress { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime ApplicationDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime ApprovalDate { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int EditType { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string SrcGroupInfoBinary { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string EditedGroupInfoBinary { get; set; } = "";
    }
}

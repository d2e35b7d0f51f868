using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the UsageMailSendInfo table; its columns are the ones its query-builder map (UsageMailSendInfoTableMapping.cs) names.
    /// </summary>
    [Table(Name = "UsageMailSendInfo")]
    public partial class UsageMailSendInfo
    {
        [Column(DbType = "Int NOT NULL", IsPrimaryKey = true)]
        public int No { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MailAddress { get; set; } = "";
    }
}

using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the WebApiHistory table; its columns are the ones its query-builder map (TableUtil.cs) names.
    /// </summary>
    [Table(Name = "WebApiHistory")]
    public partial class WebApiHistoryItem : IPersonalInfo
    {
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime BeginDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime EndDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string DisplayName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MethodName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McIdsStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PersonalName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string UserCompanyName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Place { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Department { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Group { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Division { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string UserMailAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcUser { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ClientIpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TalvoLinLoginUser { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ActiveFormName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Parameter { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool IsSuccess { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcAuthenticationKey { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AppName { get; set; } = "";
    }
}

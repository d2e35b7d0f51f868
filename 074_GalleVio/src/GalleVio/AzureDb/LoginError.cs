using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the LoginErrors table; its columns are the ones its query-builder map (AzureTable.Generated.cs) names.
    /// </summary>
    [Table(Name = "LoginErrors")]
    public partial class LoginError
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AppName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int Version { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Message { get; set; } = "";
        [Column(DbType = "DateTimeOffset NOT NULL")]
        public DateTimeOffset LocalDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TalvoLinLoginUser { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ClientIpAddress { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool IsInternalConnection { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Country { get; set; } = "";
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
        public string PersonalName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string UserMailAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcUser { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string IpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WirelessIpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcKey { get; set; } = "";
    }
}

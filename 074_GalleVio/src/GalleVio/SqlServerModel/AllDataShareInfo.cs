using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the AllDataShareInfo table; its columns are the ones its query-builder map (AllDataShareInfoTableMapping.cs) names.
    /// </summary>
    [Table(Name = "AllDataShareInfo")]
    public partial class AllDataShareInfo
    {
        /// <summary>The companies of the two users (filled in by the server)</summary>
        [GalleVio.AzureDb.NonDb]
        public string User1Company { get; set; } = "";
        [GalleVio.AzureDb.NonDb]
        public string User2Company { get; set; } = "";
        [Column(DbType = "Int NOT NULL", IsPrimaryKey = true)]
        public int ID { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string User1Address { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string User2Address { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string User1 { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string User2 { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime RequestDate { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool User1Accept { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool User2Accept { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool AdminAccept { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McProgramShareOn { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ModelShareOn { get; set; } = "";
    }
}

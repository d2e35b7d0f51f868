using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the DataSharingOperationInfos table; its columns are the ones its query-builder map (AzureTable.Generated.cs) names.
    /// </summary>
    [Table(Name = "DataSharingOperationInfos")]
    public partial class DataSharingOperationInfo
    {
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string Id { get; set; } = "";
        [Column(DbType = "DateTimeOffset NOT NULL")]
        public DateTimeOffset Date { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int InfoType { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string OperationType { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ShareSrcAccount { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ShareSrcCompany { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ShareSrcMailAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ShareDestAccount { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ShareDestCompany { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ShareDestMailAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ShareInfoStr { get; set; } = "";
    }
}

using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the NcPrgTransferInfo table; its columns are the ones its query-builder map (NcPrgTransferInfoTableMapping.cs) names.
    /// </summary>
    [Table(Name = "NcPrgTransferInfo")]
    public partial class NcPrgTransferInfo
    {
        [Column(DbType = "Int NOT NULL", IsPrimaryKey = true)]
        public int No { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool IsTransferd { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime AddDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime TransferDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MainName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string SubNames { get; set; } = "";
    }
}

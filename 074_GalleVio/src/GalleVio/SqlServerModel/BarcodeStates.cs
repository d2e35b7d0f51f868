using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the BarcodeStates table; its columns are the ones its query-builder map (BarcodeStatesTableMapping.cs) names.
    /// </summary>
    [Table(Name = "BarcodeStates")]
    public partial class BarcodeStates
    {
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string State { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime StartDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime EndDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkIds { get; set; } = "";
    }
}

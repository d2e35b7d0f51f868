using System;
using System.Data.Linq.Mapping;
using GalleVio.AzureDb;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the DataAttributeInfo table; its columns are the ones its query-builder map (DataAttributeInfoTableMapping.cs) names.
    /// </summary>
    [Table(Name = "DataAttributeInfo")]
    public partial class DataAttributeInfo
    {
        /// <summary>Company of the user who created the attribute (filled in by the server)</summary>
        [NonDb]
        public string CreateCompany { get; set; } = "";
        /// <summary>True when the logged-in user's company created the attribute (filled in by the server)</summary>
        [NonDb]
        public bool IsMyAttribute { get; set; }
        /// <summary>Address of the company that created the attribute (filled in by the server)</summary>
        [NonDb]
        public string CreateAddress { get; set; } = "";
        /// <summary>Whether an attribute id stands for no attribute (the columns' defaults -1 and -10)</summary>
        public static bool IsNoneAttData(int id) => id < 0;
        [Column(DbType = "Int NOT NULL", IsPrimaryKey = true)]
        public int ID { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CreateUser { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Name { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TargetComments { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool IsAdminComment { get; set; }
    }
}

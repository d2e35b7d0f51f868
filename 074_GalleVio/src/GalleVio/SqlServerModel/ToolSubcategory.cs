using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the ToolSubcategory table; its columns are the ones its query-builder map (ToolSubcategoryTableMapping.cs) names.
    /// </summary>
    [Table(Name = "ToolSubcategory")]
    public partial class ToolSubcategory
    {
        [Column(DbType = "Int NOT NULL", IsPrimaryKey = true)]
        public int No { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ParentCategoryNo { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string JapaneseStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string EnglishStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Tag { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string AdditionalTags { get; set; } = "";
    }
}

using System;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the ToolCategory table; its columns are the ones its query-builder map (ToolCategoryTableMapping.cs) names.
    /// </summary>
    [Table(Name = "ToolCategory")]
    public partial class ToolCategory
    {
        [Column(DbType = "Int NOT NULL", IsPrimaryKey = true)]
        public int No { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string JapaneseStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string EnglishStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string StandardFeedRateExpression { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string StandardConditionPriorityExpression { get; set; } = "";
        /// <summary>Whether a tool of this category needs its edge R (the tool consulting's tool check)</summary>
        public bool IsRequireEdgeR { get; set; }
    }
}

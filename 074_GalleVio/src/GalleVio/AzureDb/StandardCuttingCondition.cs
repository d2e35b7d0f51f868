using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the StandardCuttingCondition table; its columns are the ones its query-builder map (StandardCuttingConditionTable.cs) names.
    /// </summary>
    [Table(Name = "StandardCuttingCondition")]
    public partial class StandardCuttingCondition
    {
        /// <summary>Company of the user who registered the condition (filled in by the server)</summary>
        [NonDb]
        public string CreateCompany { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string ID { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string OperationUser { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime UpdateDate { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ToolCategory { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ToolSubcategory { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int WorkMaterial { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ToolDiaMin { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ToolDiaMax { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double Length_DiaMax { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int CuttingRoughness { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double CutSpeed { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double MmPerRev { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double MmPerTooth { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ToolChipMaker { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolModelNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int CutterHeadMaker { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CutterHeadModelNo { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int ToolSubstrate { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int CutterHeadType { get; set; }
    }
}

using System;
using System.Collections.Generic;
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
        public string ID { get; set; } = Guid.NewGuid().ToString();
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string OperationUser { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTimeOffset UpdateDate { get; set; }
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

        /// <summary>The finish (CuttingRoughness) as its kind</summary>
        [NonDb, System.Runtime.Serialization.IgnoreDataMember]
        public ProcessType CuttingRoughnessType { get => (ProcessType)CuttingRoughness; set => CuttingRoughness = (int)value; }

        /// <summary>The cutter head type (CutterHeadType) as its kind</summary>
        [NonDb, System.Runtime.Serialization.IgnoreDataMember]
        public ToolHeadType CutterHeadTypeEnum { get => (ToolHeadType)CutterHeadType; set => CutterHeadType = (int)value; }

        /// <summary>
        /// The items a standard condition must have that this one lacks (unset: a negative number or none):
        /// the tool's kinds, the work material, the diameter range, the length ratio, the finish, the cutting
        /// speed and the feeds. Empty when it is complete.
        /// </summary>
        public List<string> RequiredItemCheck()
        {
            var ret = new List<string>();
            void Check(bool missing, string name) { if (missing) ret.Add(name); }
            Check(ToolCategory < 0, nameof(ToolCategory));
            Check(ToolSubcategory < 0, nameof(ToolSubcategory));
            Check(WorkMaterial < 0, nameof(WorkMaterial));
            Check(ToolDiaMin < 0, nameof(ToolDiaMin));
            Check(ToolDiaMax < 0 || ToolDiaMax < ToolDiaMin, nameof(ToolDiaMax));
            Check(Length_DiaMax < 0, nameof(Length_DiaMax));
            Check(CuttingRoughnessType == ProcessType.None, nameof(CuttingRoughness));
            Check(CutSpeed <= 0, nameof(CutSpeed));
            Check(MmPerRev < 0, nameof(MmPerRev));
            Check(MmPerTooth < 0, nameof(MmPerTooth));
            return ret;
        }
    }
}

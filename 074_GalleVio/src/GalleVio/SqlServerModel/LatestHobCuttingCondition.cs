using System;
using System.Data.Linq.Mapping;
using GalleVio.AzureDb;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Row of the LatestHobCuttingConditions table; its columns are the ones its query-builder map (LatestHobCuttingConditionsTable.cs) names.
    /// </summary>
    [Table(Name = "LatestHobCuttingConditions")]
    public partial class LatestHobCuttingCondition : IProcessInfo
    {
        /// <summary>The part number (WorkPartsNo) by its process-info name</summary>
        [NonDb]
        public string PartsNum { get => WorkPartsNo; set => WorkPartsNo = value; }
        [NonDb]
        public string MainProgramName { get => MainPrgName; set => MainPrgName = value; }
        string IProcessInfo.PartsCode { get => WorkPartsNo; set => WorkPartsNo = value; }
        string IProcessInfo.PartsName { get => WorkPartsName; set => WorkPartsName = value; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Country { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Company { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Factory { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Building { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string LineName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string EquipmentName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string EquipmentType { get; set; } = "";
        [Column(DbType = "Float")]
        public double? MaxAxisRev { get; set; }
        [Column(DbType = "Float")]
        public double? MaxFeedRate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string NCUnit { get; set; } = "";
        [Column(DbType = "Float")]
        public double? ToolAxisRev { get; set; }
        [Column(DbType = "Float")]
        public double? WorkAxisRev { get; set; }
        [Column(DbType = "Float")]
        public double? CutRate { get; set; }
        [Column(DbType = "Float")]
        public double? FeedRate { get; set; }
        [Column(DbType = "Float")]
        public double? RoundFeedRate { get; set; }
        [Column(DbType = "Float")]
        public double? CutterFeedRate { get; set; }
        [Column(DbType = "Bit")]
        public bool? LubricationPresence { get; set; }
        [Column(DbType = "Float")]
        public double? AverageResistance { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string MainPrgName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string SubPrgName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ProcessName { get; set; } = "";
        [Column(DbType = "Int")]
        public int? PrgRow { get; set; }
        [Column(DbType = "Float")]
        public double? ProcessingDiameterMax { get; set; }
        [Column(DbType = "Float")]
        public double? ProcessingDiameterMin { get; set; }
        [Column(DbType = "Float")]
        public double? CuttingLength { get; set; }
        [Column(DbType = "Float")]
        public double? FeedOverride { get; set; }
        [Column(DbType = "Float")]
        public double? MainAxisOverride { get; set; }
        [Column(DbType = "Float")]
        public double? CutTime { get; set; }
        [Column(DbType = "Float")]
        public double? CutLength { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Material { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string HeatTreatmentSymbol { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkPartsNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int ToolCategory { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ToolSubcategory { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int ToolChipMaker { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolModelNo { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int ToolSubstrate { get; set; }
        [Column(DbType = "Int")]
        public int? CuttingRoughness { get; set; }
        [Column(DbType = "Int")]
        public int? CutterHeadType { get; set; }
        [Column(DbType = "Bit NOT NULL")]
        public bool AngleHeadEnabled { get; set; }
        [Column(DbType = "Float")]
        public double? SetLengthPerDia { get; set; }
        [Column(DbType = "Float")]
        public double? LifeTime { get; set; }
        [Column(DbType = "Int")]
        public int? LifeCount { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int CutterHeadMaker { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string CutterHeadModelNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string HolderModelNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ArborModelNo { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double ConnectionArborDia { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime UpdateDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime ProcessBeginDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string WorkId { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ToolId { get; set; } = "";
        [Column(DbType = "Float")]
        public double? MeasWorkRev { get; set; }
        [Column(DbType = "Float")]
        public double? MeasToolRev { get; set; }
        [Column(DbType = "Float")]
        public double? MeasCutRate { get; set; }
        [Column(DbType = "Float")]
        public double? MeasFeedRate { get; set; }
        [Column(DbType = "Float")]
        public double? MeasRoundFeedRate { get; set; }
        [Column(DbType = "Float")]
        public double? MeasCutterFeedRate { get; set; }
        [Column(DbType = "Float")]
        public double? ModalS { get; set; }
        [Column(DbType = "Float")]
        public double? SRpm { get; set; }
        [Column(DbType = "Float")]
        public double? SMPerMin { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string G9495 { get; set; } = "";
        [Column(DbType = "Float")]
        public double? ModalF { get; set; }
        [Column(DbType = "Float")]
        public double? FMmMin { get; set; }
        [Column(DbType = "Float")]
        public double? FMmRev { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string DataAttributeStr { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL", IsPrimaryKey = true)]
        public string GuId { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double ImpPotential { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double StandardCutSpeed { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double StandardFeedPerRev { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double StandardFeedPerCutter { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double StandardFeedRate { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double StandardRpm { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string StandardCCCreator { get; set; } = "";
        [Column(DbType = "Float NOT NULL")]
        public double CalcToolLength { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int StToolCategory { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int StToolSubcategory { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int StWorkMaterial { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double StToolDiaMin { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double StToolDiaMax { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double StLength_DiaMax { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int StCuttingRoughness { get; set; }
        [Column(DbType = "DateTimeOffset NOT NULL")]
        public DateTimeOffset StandardCCCreateDate { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int StToolChipMaker { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string StToolModelNo { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string StToolName { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int StCutterHeadMaker { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string StCutterHeadModelNo { get; set; } = "";
        [Column(DbType = "Int NOT NULL")]
        public int StToolSubstrate { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int StCutterHeadType { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PotentialAirCut { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ToolCutForceWhenEnd { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ToolCutForceDistWhenEnd { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double RealCutTime { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ModalGCodeStr { get; set; } = "";
        [Column(DbType = "Bit NOT NULL")]
        public bool ToolIsHNo { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double SumCutForceDist { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double CutMarginEstValueAve { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ChipDischargeEstValueSum { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int MainAxisOverrideChangeCount { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double Module { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double HobOuterDiameter { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int HobCutterNum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double PressureAngle { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double HobThreads { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double LeadAngle { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double WorkOuterDiameter { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int WorkTeethNum { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double ToothWidth { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double SecondToothWidth { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double CuttingDepth { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double FinishingAllowance { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double FinishingHobShift { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double RoughCuttingDepthAp { get; set; }
        [Column(DbType = "Float NOT NULL")]
        public double FinishingCuttingDepthAp { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int RoughCuttingCutterTemp { get; set; }
        [Column(DbType = "Int NOT NULL")]
        public int FinishingCuttingCutterTemp { get; set; }
    }
}

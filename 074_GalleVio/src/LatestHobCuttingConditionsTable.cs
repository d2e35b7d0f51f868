using AlchemySharp;


/// <summary>
/// DB テーブル LatestHobCuttingConditions のクラスであり、同テーブルへの T-SQLを
/// コントロールするための情報を備えています。
/// </summary>
public class LatestHobCuttingConditionsTable : ConcreteTable
{
  /// <summary>
  /// The row model is created once per table object. Nothing in this class reads it.
  /// </summary>
  private readonly GalleVio.SqlServerModel.LatestHobCuttingCondition DataModel
    = new GalleVio.SqlServerModel.LatestHobCuttingCondition();

  //----------------------------------
  //  Constructor
  //----------------------------------
  #region constructors

  /// <summary>
  /// 適切な接続情報が付加されていない、当クラスのインスタンスを作成します。
  /// テーブル LatestHobCuttingConditions の各カラムの情報が付加されます。
  /// </summary>
  public LatestHobCuttingConditionsTable() : base("LatestHobCuttingConditions") { }

  /// <summary>
  /// Use this overload for another table with the same layout. All the column accessors below keep
  /// their fixed names, so every one of them must exist in that table, or a lookup for a missing
  /// name will reach the base indexer.
  /// </summary>
  public LatestHobCuttingConditionsTable(
    string tableName)
    : base(tableName)
  { }

  #endregion constructors

  //----------------------------------
  //  Definitions
  //----------------------------------
  #region table defs

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム McId を取得します。
  /// </summary>
  public Column McId { get { return this["McId"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム Country を取得します。
  /// </summary>
  public Column Country { get { return this["Country"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム Company を取得します。
  /// </summary>
  public Column Company { get { return this["Company"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム Factory を取得します。
  /// </summary>
  public Column Factory { get { return this["Factory"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム Building を取得します。
  /// </summary>
  public Column Building { get { return this["Building"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム LineName を取得します。
  /// </summary>
  public Column LineName { get { return this["LineName"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム EquipmentName を取得します。
  /// </summary>
  public Column EquipmentName { get { return this["EquipmentName"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム EquipmentType を取得します。
  /// </summary>
  public Column EquipmentType { get { return this["EquipmentType"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム MaxAxisRev を取得します。
  /// </summary>
  public Column MaxAxisRev { get { return this["MaxAxisRev"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム MaxFeedRate を取得します。
  /// </summary>
  public Column MaxFeedRate { get { return this["MaxFeedRate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム NCUnit を取得します。
  /// </summary>
  public Column NCUnit { get { return this["NCUnit"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ToolAxisRev を取得します。
  /// </summary>
  public Column ToolAxisRev { get { return this["ToolAxisRev"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム WorkAxisRev を取得します。
  /// </summary>
  public Column WorkAxisRev { get { return this["WorkAxisRev"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム CutRate を取得します。
  /// </summary>
  public Column CutRate { get { return this["CutRate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム FeedRate を取得します。
  /// </summary>
  public Column FeedRate { get { return this["FeedRate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム RoundFeedRate を取得します。
  /// </summary>
  public Column RoundFeedRate { get { return this["RoundFeedRate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム CutterFeedRate を取得します。
  /// </summary>
  public Column CutterFeedRate { get { return this["CutterFeedRate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム LubricationPresence を取得します。
  /// </summary>
  public Column LubricationPresence { get { return this["LubricationPresence"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム AverageResistance を取得します。
  /// </summary>
  public Column AverageResistance { get { return this["AverageResistance"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム MainPrgName を取得します。
  /// </summary>
  public Column MainPrgName { get { return this["MainPrgName"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム SubPrgName を取得します。
  /// </summary>
  public Column SubPrgName { get { return this["SubPrgName"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ProcessName を取得します。
  /// </summary>
  public Column ProcessName { get { return this["ProcessName"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム PrgRow を取得します。
  /// </summary>
  public Column PrgRow { get { return this["PrgRow"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ProcessingDiameterMax を取得します。
  /// </summary>
  public Column ProcessingDiameterMax { get { return this["ProcessingDiameterMax"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ProcessingDiameterMin を取得します。
  /// </summary>
  public Column ProcessingDiameterMin { get { return this["ProcessingDiameterMin"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム CuttingLength を取得します。
  /// </summary>
  public Column CuttingLength { get { return this["CuttingLength"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム FeedOverride を取得します。
  /// </summary>
  public Column FeedOverride { get { return this["FeedOverride"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム MainAxisOverride を取得します。
  /// </summary>
  public Column MainAxisOverride { get { return this["MainAxisOverride"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム CutTime を取得します。
  /// </summary>
  public Column CutTime { get { return this["CutTime"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム CutLength を取得します。
  /// </summary>
  public Column CutLength { get { return this["CutLength"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム Material を取得します。
  /// </summary>
  public Column Material { get { return this["Material"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム HeatTreatmentSymbol を取得します。
  /// </summary>
  public Column HeatTreatmentSymbol { get { return this["HeatTreatmentSymbol"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム WorkPartsName を取得します。
  /// </summary>
  public Column WorkPartsName { get { return this["WorkPartsName"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム WorkPartsNo を取得します。
  /// </summary>
  public Column WorkPartsNo { get { return this["WorkPartsNo"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ToolNo を取得します。
  /// </summary>
  public Column ToolNo { get { return this["ToolNo"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ToolName を取得します。
  /// </summary>
  public Column ToolName { get { return this["ToolName"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ToolCategory を取得します。
  /// </summary>
  public Column ToolCategory { get { return this["ToolCategory"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ToolSubcategory を取得します。
  /// </summary>
  public Column ToolSubcategory { get { return this["ToolSubcategory"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ToolChipMaker を取得します。
  /// </summary>
  public Column ToolChipMaker { get { return this["ToolChipMaker"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ToolModelNo を取得します。
  /// </summary>
  public Column ToolModelNo { get { return this["ToolModelNo"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ToolSubstrate を取得します。
  /// </summary>
  public Column ToolSubstrate { get { return this["ToolSubstrate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム CuttingRoughness を取得します。
  /// </summary>
  public Column CuttingRoughness { get { return this["CuttingRoughness"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム CutterHeadType を取得します。
  /// </summary>
  public Column CutterHeadType { get { return this["CutterHeadType"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム AngleHeadEnabled を取得します。
  /// </summary>
  public Column AngleHeadEnabled { get { return this["AngleHeadEnabled"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム SetLengthPerDia を取得します。
  /// </summary>
  public Column SetLengthPerDia { get { return this["SetLengthPerDia"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム LifeTime を取得します。
  /// </summary>
  public Column LifeTime { get { return this["LifeTime"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム LifeCount を取得します。
  /// </summary>
  public Column LifeCount { get { return this["LifeCount"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム CutterHeadMaker を取得します。
  /// </summary>
  public Column CutterHeadMaker { get { return this["CutterHeadMaker"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム CutterHeadModelNo を取得します。
  /// </summary>
  public Column CutterHeadModelNo { get { return this["CutterHeadModelNo"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム HolderModelNo を取得します。
  /// </summary>
  public Column HolderModelNo { get { return this["HolderModelNo"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ArborModelNo を取得します。
  /// </summary>
  public Column ArborModelNo { get { return this["ArborModelNo"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ConnectionArborDia を取得します。
  /// </summary>
  public Column ConnectionArborDia { get { return this["ConnectionArborDia"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム UpdateDate を取得します。
  /// </summary>
  public Column UpdateDate { get { return this["UpdateDate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ProcessBeginDate を取得します。
  /// </summary>
  public Column ProcessBeginDate { get { return this["ProcessBeginDate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム WorkId を取得します。
  /// </summary>
  public Column WorkId { get { return this["WorkId"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ToolId を取得します。
  /// </summary>
  public Column ToolId { get { return this["ToolId"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム MeasWorkRev を取得します。
  /// </summary>
  public Column MeasWorkRev { get { return this["MeasWorkRev"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム MeasToolRev を取得します。
  /// </summary>
  public Column MeasToolRev { get { return this["MeasToolRev"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム MeasCutRate を取得します。
  /// </summary>
  public Column MeasCutRate { get { return this["MeasCutRate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム MeasFeedRate を取得します。
  /// </summary>
  public Column MeasFeedRate { get { return this["MeasFeedRate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム MeasRoundFeedRate を取得します。
  /// </summary>
  public Column MeasRoundFeedRate { get { return this["MeasRoundFeedRate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム MeasCutterFeedRate を取得します。
  /// </summary>
  public Column MeasCutterFeedRate { get { return this["MeasCutterFeedRate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ModalS を取得します。
  /// </summary>
  public Column ModalS { get { return this["ModalS"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム SRpm を取得します。
  /// </summary>
  public Column SRpm { get { return this["SRpm"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム SMPerMin を取得します。
  /// </summary>
  public Column SMPerMin { get { return this["SMPerMin"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム G9495 を取得します。
  /// </summary>
  public Column G9495 { get { return this["G9495"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ModalF を取得します。
  /// </summary>
  public Column ModalF { get { return this["ModalF"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム FMmMin を取得します。
  /// </summary>
  public Column FMmMin { get { return this["FMmMin"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム FMmRev を取得します。
  /// </summary>
  public Column FMmRev { get { return this["FMmRev"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム DataAttributeStr を取得します。
  /// </summary>
  public Column DataAttributeStr { get { return this["DataAttributeStr"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム GuId を取得します。
  /// </summary>
  public Column GuId { get { return this["GuId"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ImpPotential を取得します。
  /// </summary>
  public Column ImpPotential { get { return this["ImpPotential"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StandardCutSpeed を取得します。
  /// </summary>
  public Column StandardCutSpeed { get { return this["StandardCutSpeed"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StandardFeedPerRev を取得します。
  /// </summary>
  public Column StandardFeedPerRev { get { return this["StandardFeedPerRev"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StandardFeedPerCutter を取得します。
  /// </summary>
  public Column StandardFeedPerCutter { get { return this["StandardFeedPerCutter"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StandardFeedRate を取得します。
  /// </summary>
  public Column StandardFeedRate { get { return this["StandardFeedRate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StandardRpm を取得します。
  /// </summary>
  public Column StandardRpm { get { return this["StandardRpm"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StandardCCCreator を取得します。
  /// </summary>
  public Column StandardCCCreator { get { return this["StandardCCCreator"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム CalcToolLength を取得します。
  /// </summary>
  public Column CalcToolLength { get { return this["CalcToolLength"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StToolCategory を取得します。
  /// </summary>
  public Column StToolCategory { get { return this["StToolCategory"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StToolSubcategory を取得します。
  /// </summary>
  public Column StToolSubcategory { get { return this["StToolSubcategory"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StWorkMaterial を取得します。
  /// </summary>
  public Column StWorkMaterial { get { return this["StWorkMaterial"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StToolDiaMin を取得します。
  /// </summary>
  public Column StToolDiaMin { get { return this["StToolDiaMin"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StToolDiaMax を取得します。
  /// </summary>
  public Column StToolDiaMax { get { return this["StToolDiaMax"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StLength_DiaMax を取得します。
  /// </summary>
  public Column StLength_DiaMax { get { return this["StLength_DiaMax"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StCuttingRoughness を取得します。
  /// </summary>
  public Column StCuttingRoughness { get { return this["StCuttingRoughness"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StandardCCCreateDate を取得します。
  /// </summary>
  public Column StandardCCCreateDate { get { return this["StandardCCCreateDate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StToolChipMaker を取得します。
  /// </summary>
  public Column StToolChipMaker { get { return this["StToolChipMaker"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StToolModelNo を取得します。
  /// </summary>
  public Column StToolModelNo { get { return this["StToolModelNo"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StToolName を取得します。
  /// </summary>
  public Column StToolName { get { return this["StToolName"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StCutterHeadMaker を取得します。
  /// </summary>
  public Column StCutterHeadMaker { get { return this["StCutterHeadMaker"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StCutterHeadModelNo を取得します。
  /// </summary>
  public Column StCutterHeadModelNo { get { return this["StCutterHeadModelNo"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StToolSubstrate を取得します。
  /// </summary>
  public Column StToolSubstrate { get { return this["StToolSubstrate"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム StCutterHeadType を取得します。
  /// </summary>
  public Column StCutterHeadType { get { return this["StCutterHeadType"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム PotentialAirCut を取得します。
  /// </summary>
  public Column PotentialAirCut { get { return this["PotentialAirCut"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ToolCutForceWhenEnd を取得します。
  /// </summary>
  public Column ToolCutForceWhenEnd { get { return this["ToolCutForceWhenEnd"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ToolCutForceDistWhenEnd を取得します。
  /// </summary>
  public Column ToolCutForceDistWhenEnd { get { return this["ToolCutForceDistWhenEnd"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム RealCutTime を取得します。
  /// </summary>
  public Column RealCutTime { get { return this["RealCutTime"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ModalGCodeStr を取得します。
  /// </summary>
  public Column ModalGCodeStr { get { return this["ModalGCodeStr"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ToolIsHNo を取得します。
  /// </summary>
  public Column ToolIsHNo { get { return this["ToolIsHNo"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム SumCutForceDist を取得します。
  /// </summary>
  public Column SumCutForceDist { get { return this["SumCutForceDist"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム CutMarginEstValueAve を取得します。
  /// </summary>
  public Column CutMarginEstValueAve { get { return this["CutMarginEstValueAve"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ChipDischargeEstValueSum を取得します。
  /// </summary>
  public Column ChipDischargeEstValueSum { get { return this["ChipDischargeEstValueSum"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム MainAxisOverrideChangeCount を取得します。
  /// </summary>
  public Column MainAxisOverrideChangeCount { get { return this["MainAxisOverrideChangeCount"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム Module を取得します。
  /// </summary>
  public Column Module { get { return this["Module"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム HobOuterDiameter を取得します。
  /// </summary>
  public Column HobOuterDiameter { get { return this["HobOuterDiameter"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム HobCutterNum を取得します。
  /// </summary>
  public Column HobCutterNum { get { return this["HobCutterNum"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム PressureAngle を取得します。
  /// </summary>
  public Column PressureAngle { get { return this["PressureAngle"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム HobThreads を取得します。
  /// </summary>
  public Column HobThreads { get { return this["HobThreads"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム LeadAngle を取得します。
  /// </summary>
  public Column LeadAngle { get { return this["LeadAngle"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム WorkOuterDiameter を取得します。
  /// </summary>
  public Column WorkOuterDiameter { get { return this["WorkOuterDiameter"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム WorkTeethNum を取得します。
  /// </summary>
  public Column WorkTeethNum { get { return this["WorkTeethNum"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム ToothWidth を取得します。
  /// </summary>
  public Column ToothWidth { get { return this["ToothWidth"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム SecondToothWidth を取得します。
  /// </summary>
  public Column SecondToothWidth { get { return this["SecondToothWidth"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム CuttingDepth を取得します。
  /// </summary>
  public Column CuttingDepth { get { return this["CuttingDepth"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム FinishingAllowance を取得します。
  /// </summary>
  public Column FinishingAllowance { get { return this["FinishingAllowance"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム FinishingHobShift を取得します。
  /// </summary>
  public Column FinishingHobShift { get { return this["FinishingHobShift"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム RoughCuttingDepthAp を取得します。
  /// </summary>
  public Column RoughCuttingDepthAp { get { return this["RoughCuttingDepthAp"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム FinishingCuttingDepthAp を取得します。
  /// </summary>
  public Column FinishingCuttingDepthAp { get { return this["FinishingCuttingDepthAp"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム RoughCuttingCutterTemp を取得します。
  /// </summary>
  public Column RoughCuttingCutterTemp { get { return this["RoughCuttingCutterTemp"]; } }

  /// <summary>
  /// テーブル LatestHobCuttingConditions のカラム FinishingCuttingCutterTemp を取得します。
  /// </summary>
  public Column FinishingCuttingCutterTemp { get { return this["FinishingCuttingCutterTemp"]; } }

  #endregion table defs
}

/// <summary>
/// Holds the plain name strings for LatestHobCuttingConditions. It repeats, in the same order,
/// every column exposed by LatestHobCuttingConditionsTable. When a column is added, removed or
/// renamed there, this list must be changed the same way. Otherwise text-built queries and
/// Column-built queries will disagree about the schema without any compile error.
/// </summary>
public class LatestHobCuttingConditionsTableNames
{
  /// <summary>
  /// This always gives the default table name. It does not reflect a name passed to the
  /// LatestHobCuttingConditionsTable(string) constructor, so code using another table name must not
  /// take it from here.
  /// </summary>
  public string Table { get { return "LatestHobCuttingConditions"; } }
  /// <summary>
  /// McId and the location names that follow (Country through EquipmentName) also appear in
  /// HighSpeedSamplingSettingsTableNames with the same spelling. Joins written from the two name
  /// classes rely on that spelling staying equal.
  /// </summary>
  public string McId { get { return "McId"; } }
  public string Country { get { return "Country"; } }
  public string Company { get { return "Company"; } }
  public string Factory { get { return "Factory"; } }
  public string Building { get { return "Building"; } }
  public string LineName { get { return "LineName"; } }
  public string EquipmentName { get { return "EquipmentName"; } }
  public string EquipmentType { get { return "EquipmentType"; } }
  public string MaxAxisRev { get { return "MaxAxisRev"; } }
  public string MaxFeedRate { get { return "MaxFeedRate"; } }
  public string NCUnit { get { return "NCUnit"; } }
  /// <summary>
  /// The set values (ToolAxisRev through CutterFeedRate) have measured counterparts further down,
  /// whose names carry a Meas prefix. Keep each pair named alike so the two can be matched by name.
  /// </summary>
  public string ToolAxisRev { get { return "ToolAxisRev"; } }
  public string WorkAxisRev { get { return "WorkAxisRev"; } }
  public string CutRate { get { return "CutRate"; } }
  public string FeedRate { get { return "FeedRate"; } }
  public string RoundFeedRate { get { return "RoundFeedRate"; } }
  public string CutterFeedRate { get { return "CutterFeedRate"; } }
  public string LubricationPresence { get { return "LubricationPresence"; } }
  public string AverageResistance { get { return "AverageResistance"; } }
  public string MainPrgName { get { return "MainPrgName"; } }
  public string SubPrgName { get { return "SubPrgName"; } }
  public string ProcessName { get { return "ProcessName"; } }
  public string PrgRow { get { return "PrgRow"; } }
  public string ProcessingDiameterMax { get { return "ProcessingDiameterMax"; } }
  public string ProcessingDiameterMin { get { return "ProcessingDiameterMin"; } }
  public string CuttingLength { get { return "CuttingLength"; } }
  public string FeedOverride { get { return "FeedOverride"; } }
  public string MainAxisOverride { get { return "MainAxisOverride"; } }
  public string CutTime { get { return "CutTime"; } }
  public string CutLength { get { return "CutLength"; } }
  public string Material { get { return "Material"; } }
  public string HeatTreatmentSymbol { get { return "HeatTreatmentSymbol"; } }
  public string WorkPartsName { get { return "WorkPartsName"; } }
  public string WorkPartsNo { get { return "WorkPartsNo"; } }
  public string ToolNo { get { return "ToolNo"; } }
  public string ToolName { get { return "ToolName"; } }
  public string ToolCategory { get { return "ToolCategory"; } }
  public string ToolSubcategory { get { return "ToolSubcategory"; } }
  public string ToolChipMaker { get { return "ToolChipMaker"; } }
  public string ToolModelNo { get { return "ToolModelNo"; } }
  /// <summary>
  /// ToolSubstrate uses the same column name as in HobExpressionInfosTableNames. Code that matches
  /// rows across the two tables by this name depends on the spellings staying equal.
  /// </summary>
  public string ToolSubstrate { get { return "ToolSubstrate"; } }
  public string CuttingRoughness { get { return "CuttingRoughness"; } }
  public string CutterHeadType { get { return "CutterHeadType"; } }
  public string AngleHeadEnabled { get { return "AngleHeadEnabled"; } }
  public string SetLengthPerDia { get { return "SetLengthPerDia"; } }
  public string LifeTime { get { return "LifeTime"; } }
  public string LifeCount { get { return "LifeCount"; } }
  public string CutterHeadMaker { get { return "CutterHeadMaker"; } }
  public string CutterHeadModelNo { get { return "CutterHeadModelNo"; } }
  public string HolderModelNo { get { return "HolderModelNo"; } }
  public string ArborModelNo { get { return "ArborModelNo"; } }
  public string ConnectionArborDia { get { return "ConnectionArborDia"; } }
  public string UpdateDate { get { return "UpdateDate"; } }
  public string ProcessBeginDate { get { return "ProcessBeginDate"; } }
  public string WorkId { get { return "WorkId"; } }
  public string ToolId { get { return "ToolId"; } }
  /// <summary>
  /// These Meas columns mirror ToolAxisRev, WorkAxisRev, CutRate, FeedRate, RoundFeedRate and
  /// CutterFeedRate above, one for one.
  /// </summary>
  public string MeasWorkRev { get { return "MeasWorkRev"; } }
  public string MeasToolRev { get { return "MeasToolRev"; } }
  public string MeasCutRate { get { return "MeasCutRate"; } }
  public string MeasFeedRate { get { return "MeasFeedRate"; } }
  public string MeasRoundFeedRate { get { return "MeasRoundFeedRate"; } }
  public string MeasCutterFeedRate { get { return "MeasCutterFeedRate"; } }
  /// <summary>
  /// ModalS, SRpm, SMPerMin, G9495, ModalF, FMmMin and FMmRev are column names kept exactly as the
  /// database spells them, including the digits in G9495. They must not be normalised.
  /// </summary>
  public string ModalS { get { return "ModalS"; } }
  public string SRpm { get { return "SRpm"; } }
  public string SMPerMin { get { return "SMPerMin"; } }
  public string G9495 { get { return "G9495"; } }
  public string ModalF { get { return "ModalF"; } }
  public string FMmMin { get { return "FMmMin"; } }
  public string FMmRev { get { return "FMmRev"; } }
  public string DataAttributeStr { get { return "DataAttributeStr"; } }
  public string GuId { get { return "GuId"; } }
  public string ImpPotential { get { return "ImpPotential"; } }
  /// <summary>
  /// The Standard columns, and the St columns that follow them, form a second group beside the
  /// current tool, work and cutter-head columns. For example, StToolCategory sits next to
  /// ToolCategory. Keep each pair's spelling aligned with its partner.
  /// </summary>
  public string StandardCutSpeed { get { return "StandardCutSpeed"; } }
  public string StandardFeedPerRev { get { return "StandardFeedPerRev"; } }
  public string StandardFeedPerCutter { get { return "StandardFeedPerCutter"; } }
  public string StandardFeedRate { get { return "StandardFeedRate"; } }
  public string StandardRpm { get { return "StandardRpm"; } }
  public string StandardCCCreator { get { return "StandardCCCreator"; } }
  public string CalcToolLength { get { return "CalcToolLength"; } }
  public string StToolCategory { get { return "StToolCategory"; } }
  public string StToolSubcategory { get { return "StToolSubcategory"; } }
  public string StWorkMaterial { get { return "StWorkMaterial"; } }
  public string StToolDiaMin { get { return "StToolDiaMin"; } }
  public string StToolDiaMax { get { return "StToolDiaMax"; } }
  /// <summary>
  /// The underscore in StLength_DiaMax is part of the stored column name and must be kept as
  /// written. It differs in form from SetLengthPerDia above.
  /// </summary>
  public string StLength_DiaMax { get { return "StLength_DiaMax"; } }
  public string StCuttingRoughness { get { return "StCuttingRoughness"; } }
  public string StandardCCCreateDate { get { return "StandardCCCreateDate"; } }
  public string StToolChipMaker { get { return "StToolChipMaker"; } }
  public string StToolModelNo { get { return "StToolModelNo"; } }
  public string StToolName { get { return "StToolName"; } }
  public string StCutterHeadMaker { get { return "StCutterHeadMaker"; } }
  public string StCutterHeadModelNo { get { return "StCutterHeadModelNo"; } }
  public string StToolSubstrate { get { return "StToolSubstrate"; } }
  public string StCutterHeadType { get { return "StCutterHeadType"; } }
  public string PotentialAirCut { get { return "PotentialAirCut"; } }
  public string ToolCutForceWhenEnd { get { return "ToolCutForceWhenEnd"; } }
  public string ToolCutForceDistWhenEnd { get { return "ToolCutForceDistWhenEnd"; } }
  public string RealCutTime { get { return "RealCutTime"; } }
  public string ModalGCodeStr { get { return "ModalGCodeStr"; } }
  public string ToolIsHNo { get { return "ToolIsHNo"; } }
  public string SumCutForceDist { get { return "SumCutForceDist"; } }
  public string CutMarginEstValueAve { get { return "CutMarginEstValueAve"; } }
  public string ChipDischargeEstValueSum { get { return "ChipDischargeEstValueSum"; } }
  public string MainAxisOverrideChangeCount { get { return "MainAxisOverrideChangeCount"; } }
  public string Module { get { return "Module"; } }
  public string HobOuterDiameter { get { return "HobOuterDiameter"; } }
  public string HobCutterNum { get { return "HobCutterNum"; } }
  public string PressureAngle { get { return "PressureAngle"; } }
  public string HobThreads { get { return "HobThreads"; } }
  public string LeadAngle { get { return "LeadAngle"; } }
  public string WorkOuterDiameter { get { return "WorkOuterDiameter"; } }
  public string WorkTeethNum { get { return "WorkTeethNum"; } }
  public string ToothWidth { get { return "ToothWidth"; } }
  public string SecondToothWidth { get { return "SecondToothWidth"; } }
  public string CuttingDepth { get { return "CuttingDepth"; } }
  public string FinishingAllowance { get { return "FinishingAllowance"; } }
  public string FinishingHobShift { get { return "FinishingHobShift"; } }
  public string RoughCuttingDepthAp { get { return "RoughCuttingDepthAp"; } }
  public string FinishingCuttingDepthAp { get { return "FinishingCuttingDepthAp"; } }
  /// <summary>
  /// RoughCuttingCutterTemp and FinishingCuttingCutterTemp sit beside RoughTemp and FinishingTemp
  /// in TargetCutterTempInfosTableNames, but they are different column names.
  /// </summary>
  public string RoughCuttingCutterTemp { get { return "RoughCuttingCutterTemp"; } }
  public string FinishingCuttingCutterTemp { get { return "FinishingCuttingCutterTemp"; } }

  //==============
  // Constructor
  //==============
  #region Constructor

  private readonly GalleVio.SqlServerModel.LatestHobCuttingCondition DataModel
    = new GalleVio.SqlServerModel.LatestHobCuttingCondition();

  #endregion
}

/*
 * Exposes the CuttingCondition2 table's name and its column names as read-only string properties,
 * so other code can name a column through a member instead of retyping the literal. Every property
 * except Table returns a string identical to its own name. Nothing is computed or cached, so there
 * is no shared state and no call order to respect. The properties are instance members, so a
 * caller must construct the class first, and construction also builds the CuttingCondition2 object
 * held in DataModel.
 */
using AlchemySharp;
using GalleVio.AzureDb;
using GalleVio.Common;

public class CuttingCondition2TableNames
{
    /// <summary>
    /// Table is the one property whose value differs from its own name: it returns the table name
    /// "CuttingCondition2" rather than "Table". A column literally named Table therefore could not
    /// be added here without renaming this property, since C# allows only one member called Table.
    /// </summary>
    public string Table { get { return "CuttingCondition2"; } }
  /// <summary>
  /// From here on each getter returns its own name as a literal. Callers receive the string, not
  /// the property name, so renaming a property does not change the value, while editing a literal
  /// changes which column the property names.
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
  public string CutterCount { get { return "CutterCount"; } }
  public string ToolDiameter { get { return "ToolDiameter"; } }
  public string SetLength { get { return "SetLength"; } }
  public string ToolChipMaker { get { return "ToolChipMaker"; } }
  public string ToolModelNo { get { return "ToolModelNo"; } }
  public string ToolSubstrate { get { return "ToolSubstrate"; } }
  public string CuttingRoughness { get { return "CuttingRoughness"; } }
  public string NoseR { get { return "NoseR"; } }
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
  /// The six Meas names pair by wording with WorkAxisRev, ToolAxisRev, CutRate, FeedRate,
  /// RoundFeedRate and CutterFeedRate above. The pairing exists only in the strings, so nothing
  /// here keeps the two sets in step if one of them is renamed.
  /// </summary>
  public string MeasWorkRev { get { return "MeasWorkRev"; } }
  public string MeasToolRev { get { return "MeasToolRev"; } }
  public string MeasCutRate { get { return "MeasCutRate"; } }
  public string MeasFeedRate { get { return "MeasFeedRate"; } }
  public string MeasRoundFeedRate { get { return "MeasRoundFeedRate"; } }
  public string MeasCutterFeedRate { get { return "MeasCutterFeedRate"; } }
  /// <summary>
  /// G9697, ModalS, SRpm, SMPerMin, G9495, ModalF, FMmMin and FMmRev are kept exactly as spelled.
  /// The getter does no mapping or case folding, so each literal has to match the column character
  /// for character.
  /// </summary>
  public string G9697 { get { return "G9697"; } }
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
  /// The Standard-prefixed names do not repeat StandardCuttingCondition column names verbatim:
  /// StandardCutSpeed and StandardFeedPerRev sit beside CutSpeed and MmPerRev in that table.
  /// Matching the two tables by name therefore cannot work by simply dropping a prefix.
  /// </summary>
  public string StandardCutSpeed { get { return "StandardCutSpeed"; } }
  public string StandardFeedPerRev { get { return "StandardFeedPerRev"; } }
  public string StandardFeedPerCutter { get { return "StandardFeedPerCutter"; } }
  public string StandardFeedRate { get { return "StandardFeedRate"; } }
  public string StandardRpm { get { return "StandardRpm"; } }
  public string StandardCCCreator { get { return "StandardCCCreator"; } }
  public string CalcToolLength { get { return "CalcToolLength"; } }
  /// <summary>
  /// Fourteen names between here and StCutterHeadType, all except StandardCCCreateDate, are "St"
  /// followed by a StandardCuttingConditionTableNames column string. For example, ToolDiaMin
  /// becomes StToolDiaMin and Length_DiaMax becomes StLength_DiaMax.
  /// </summary>
  public string StToolCategory { get { return "StToolCategory"; } }
  public string StToolSubcategory { get { return "StToolSubcategory"; } }
  public string StWorkMaterial { get { return "StWorkMaterial"; } }
  public string StToolDiaMin { get { return "StToolDiaMin"; } }
  public string StToolDiaMax { get { return "StToolDiaMax"; } }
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
  public string EstProcessingMethod { get { return "EstProcessingMethod"; } }
  public string ProcessingDirection { get { return "ProcessingDirection"; } }

  
  /// <summary>
  /// This is a field initializer, so it runs on every construction before the constructor body.
  /// Each names object gets its own CuttingCondition2 instance, even when only one string is read.
  /// </summary>
  readonly CuttingCondition2 DataModel = new CuttingCondition2();
}

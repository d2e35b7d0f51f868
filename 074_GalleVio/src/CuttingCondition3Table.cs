/*
 * Gives typed access to the columns of the CuttingCondition3 table through the ConcreteTable base.
 * The constructors fix the table name, and each read-only property fetches one column by passing
 * its exact column name to the base indexer. No Column objects are kept in this class, so every
 * property get repeats the lookup. The string literal in each getter is the only link between a
 * property and its column. The same names are spelled out again in CuttingCondition3TableNames, so
 * the two files must be edited together when a column is added, renamed or dropped.
 */
using System.Data.Linq;
using GalleVio.AzureDb;

using AlchemySharp;

/// <summary>
/// The table name and the indexer that resolves a name to a Column live in ConcreteTable; this
/// class only fixes which names can be asked for.
/// </summary>
public  class CuttingCondition3Table : ConcreteTable 
{
	/// <summary>
	/// Set by a field initializer, so each table object gets its own CuttingCondition3 instance,
	/// and C# creates it before the base constructor runs.
	/// </summary>
	readonly CuttingCondition3 DataModel = new CuttingCondition3();

	/// <summary>
	/// Binds to the table named CuttingCondition3; both constructors pass null as the second base
	/// argument.
	/// </summary>
	public CuttingCondition3Table() : base("CuttingCondition3", null) { }
	/// <summary>
	/// Lets the same column set address a table under another name, for example a copy named
	/// CuttingCondition3_Backup. The getters below still look columns up by their fixed literal
	/// names, so such a table must use the same column names. CuttingCondition3TableNames.Table
	/// keeps returning CuttingCondition3 whichever constructor was used.
	/// </summary>
	public CuttingCondition3Table(string tableName) : base(tableName, null) { }
        
	/// <summary>
	/// Each getter passes its own name as a literal to the indexer, so McId resolves this["McId"].
	/// Because the name is only a string, the compiler does not catch a typo in it.
	/// </summary>
	public Column McId { get { return this["McId"]; } }
	/// <summary>
	/// Country through LineName are plain name lookups like the rest. Their order in the class has
	/// no effect, since each column is resolved by name and not by position.
	/// </summary>
	public Column Country { get { return this["Country"]; } }
	public Column Company { get { return this["Company"]; } }
	public Column Factory { get { return this["Factory"]; } }
	public Column Building { get { return this["Building"]; } }
	public Column LineName { get { return this["LineName"]; } }
	public Column EquipmentName { get { return this["EquipmentName"]; } }
	public Column EquipmentType { get { return this["EquipmentType"]; } }
	public Column MaxAxisRev { get { return this["MaxAxisRev"]; } }
	public Column MaxFeedRate { get { return this["MaxFeedRate"]; } }
	public Column NCUnit { get { return this["NCUnit"]; } }
	public Column ToolAxisRev { get { return this["ToolAxisRev"]; } }
	public Column WorkAxisRev { get { return this["WorkAxisRev"]; } }
	public Column CutRate { get { return this["CutRate"]; } }
	public Column FeedRate { get { return this["FeedRate"]; } }
	public Column RoundFeedRate { get { return this["RoundFeedRate"]; } }
	public Column CutterFeedRate { get { return this["CutterFeedRate"]; } }
	public Column LubricationPresence { get { return this["LubricationPresence"]; } }
	public Column AverageResistance { get { return this["AverageResistance"]; } }
	public Column MainPrgName { get { return this["MainPrgName"]; } }
	public Column SubPrgName { get { return this["SubPrgName"]; } }
	public Column ProcessName { get { return this["ProcessName"]; } }
	public Column PrgRow { get { return this["PrgRow"]; } }
	public Column ProcessingDiameterMax { get { return this["ProcessingDiameterMax"]; } }
	public Column ProcessingDiameterMin { get { return this["ProcessingDiameterMin"]; } }
	public Column CuttingLength { get { return this["CuttingLength"]; } }
	public Column FeedOverride { get { return this["FeedOverride"]; } }
	public Column MainAxisOverride { get { return this["MainAxisOverride"]; } }
	public Column CutTime { get { return this["CutTime"]; } }
	public Column CutLength { get { return this["CutLength"]; } }
	public Column Material { get { return this["Material"]; } }
	public Column HeatTreatmentSymbol { get { return this["HeatTreatmentSymbol"]; } }
	public Column WorkPartsName { get { return this["WorkPartsName"]; } }
	public Column WorkPartsNo { get { return this["WorkPartsNo"]; } }
	public Column ToolNo { get { return this["ToolNo"]; } }
	public Column ToolName { get { return this["ToolName"]; } }
	public Column ToolCategory { get { return this["ToolCategory"]; } }
	public Column ToolSubcategory { get { return this["ToolSubcategory"]; } }
	public Column CutterCount { get { return this["CutterCount"]; } }
	public Column ToolDiameter { get { return this["ToolDiameter"]; } }
	public Column SetLength { get { return this["SetLength"]; } }
	public Column ToolChipMaker { get { return this["ToolChipMaker"]; } }
	public Column ToolModelNo { get { return this["ToolModelNo"]; } }
	public Column ToolSubstrate { get { return this["ToolSubstrate"]; } }
	public Column CuttingRoughness { get { return this["CuttingRoughness"]; } }
	public Column NoseR { get { return this["NoseR"]; } }
	public Column CutterHeadType { get { return this["CutterHeadType"]; } }
	public Column AngleHeadEnabled { get { return this["AngleHeadEnabled"]; } }
	public Column SetLengthPerDia { get { return this["SetLengthPerDia"]; } }
	public Column LifeTime { get { return this["LifeTime"]; } }
	public Column LifeCount { get { return this["LifeCount"]; } }
	public Column CutterHeadMaker { get { return this["CutterHeadMaker"]; } }
	public Column CutterHeadModelNo { get { return this["CutterHeadModelNo"]; } }
	public Column HolderModelNo { get { return this["HolderModelNo"]; } }
	public Column ArborModelNo { get { return this["ArborModelNo"]; } }
	public Column ConnectionArborDia { get { return this["ConnectionArborDia"]; } }
	public Column UpdateDate { get { return this["UpdateDate"]; } }
	public Column ProcessBeginDate { get { return this["ProcessBeginDate"]; } }
	public Column WorkId { get { return this["WorkId"]; } }
	public Column ToolId { get { return this["ToolId"]; } }
	/// <summary>
	/// The Meas-prefixed columns sit beside similar unprefixed ones, such as MeasFeedRate beside
	/// FeedRate. Each is a separate name, so reading one never yields the other.
	/// </summary>
	public Column MeasWorkRev { get { return this["MeasWorkRev"]; } }
	public Column MeasToolRev { get { return this["MeasToolRev"]; } }
	public Column MeasCutRate { get { return this["MeasCutRate"]; } }
	public Column MeasFeedRate { get { return this["MeasFeedRate"]; } }
	public Column MeasRoundFeedRate { get { return this["MeasRoundFeedRate"]; } }
	public Column MeasCutterFeedRate { get { return this["MeasCutterFeedRate"]; } }
	/// <summary>
	/// Here too the property name and the string literal are identical. That is what lets
	/// CuttingCondition3TableNames use the same member names for its strings.
	/// </summary>
	public Column G9697 { get { return this["G9697"]; } }
	public Column ModalS { get { return this["ModalS"]; } }
	public Column SRpm { get { return this["SRpm"]; } }
	public Column SMPerMin { get { return this["SMPerMin"]; } }
	public Column G9495 { get { return this["G9495"]; } }
	public Column ModalF { get { return this["ModalF"]; } }
	public Column FMmMin { get { return this["FMmMin"]; } }
	public Column FMmRev { get { return this["FMmRev"]; } }
	public Column DataAttributeStr { get { return this["DataAttributeStr"]; } }
	public Column GuId { get { return this["GuId"]; } }
	public Column ImpPotential { get { return this["ImpPotential"]; } }
	/// <summary>
	/// The Standard- and St-prefixed names are columns distinct from their unprefixed counterparts.
	/// For example, StToolDiaMin and StToolDiaMax are looked up separately from ToolDiameter.
	/// </summary>
	public Column StandardCutSpeed { get { return this["StandardCutSpeed"]; } }
	public Column StandardFeedPerRev { get { return this["StandardFeedPerRev"]; } }
	public Column StandardFeedPerCutter { get { return this["StandardFeedPerCutter"]; } }
	public Column StandardFeedRate { get { return this["StandardFeedRate"]; } }
	public Column StandardRpm { get { return this["StandardRpm"]; } }
	public Column StandardCCCreator { get { return this["StandardCCCreator"]; } }
	public Column CalcToolLength { get { return this["CalcToolLength"]; } }
	public Column StToolCategory { get { return this["StToolCategory"]; } }
	public Column StToolSubcategory { get { return this["StToolSubcategory"]; } }
	public Column StWorkMaterial { get { return this["StWorkMaterial"]; } }
	public Column StToolDiaMin { get { return this["StToolDiaMin"]; } }
	public Column StToolDiaMax { get { return this["StToolDiaMax"]; } }
	/// <summary>
	/// StLength_DiaMax keeps its underscore in both the property and the literal, and it must stay
	/// spelled the same in CuttingCondition3TableNames.
	/// </summary>
	public Column StLength_DiaMax { get { return this["StLength_DiaMax"]; } }
	public Column StCuttingRoughness { get { return this["StCuttingRoughness"]; } }
	public Column StandardCCCreateDate { get { return this["StandardCCCreateDate"]; } }
	public Column StToolChipMaker { get { return this["StToolChipMaker"]; } }
	public Column StToolModelNo { get { return this["StToolModelNo"]; } }
	public Column StToolName { get { return this["StToolName"]; } }
	public Column StCutterHeadMaker { get { return this["StCutterHeadMaker"]; } }
	public Column StCutterHeadModelNo { get { return this["StCutterHeadModelNo"]; } }
	public Column StToolSubstrate { get { return this["StToolSubstrate"]; } }
	public Column StCutterHeadType { get { return this["StCutterHeadType"]; } }
	public Column PotentialAirCut { get { return this["PotentialAirCut"]; } }
	public Column ToolCutForceWhenEnd { get { return this["ToolCutForceWhenEnd"]; } }
	public Column ToolCutForceDistWhenEnd { get { return this["ToolCutForceDistWhenEnd"]; } }
	public Column RealCutTime { get { return this["RealCutTime"]; } }
	public Column ModalGCodeStr { get { return this["ModalGCodeStr"]; } }
	public Column ToolIsHNo { get { return this["ToolIsHNo"]; } }
	public Column SumCutForceDist { get { return this["SumCutForceDist"]; } }
	public Column CutMarginEstValueAve { get { return this["CutMarginEstValueAve"]; } }
	public Column ChipDischargeEstValueSum { get { return this["ChipDischargeEstValueSum"]; } }
	public Column MainAxisOverrideChangeCount { get { return this["MainAxisOverrideChangeCount"]; } }
	public Column EstProcessingMethod { get { return this["EstProcessingMethod"]; } }
	/// <summary>
	/// Last column of the set. A new column needs a getter here and a matching string property in
	/// CuttingCondition3TableNames.
	/// </summary>
	public Column ProcessingDirection { get { return this["ProcessingDirection"]; } }
}

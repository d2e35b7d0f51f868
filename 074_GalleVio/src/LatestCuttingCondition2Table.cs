/// <summary>
/// Maps a database table of cutting-condition records onto the AlchemySharp.ConcreteTable base, so
/// that query code can reach each column through a typed property instead of a raw string.
/// Construction fixes the table name, which defaults to LatestCuttingCondition2. Each column
/// property reads through the base-class indexer with a literal column name, so the literal, not
/// the property name, decides which column is used. The column list matches, name for name and in
/// the same order, the strings returned by LatestCuttingCondition2TableNames, so adding, renaming
/// or removing a column means editing both classes together.
/// </summary>
public class LatestCuttingCondition2Table : AlchemySharp.ConcreteTable
{
	/// <summary>
	/// Each table object gets its own new LatestCuttingCondition2 model when it is constructed,
	/// because field initializers run before either constructor body. Since the field is private
	/// and readonly, the reference cannot be replaced after construction.
	/// </summary>
	private readonly GalleVio.AzureDb.LatestCuttingCondition2 DataModel = new GalleVio.AzureDb.LatestCuttingCondition2();
	
    /// <summary>
    /// The parameterless form names the table LatestCuttingCondition2, the same text that
    /// LatestCuttingCondition2TableNames.Table returns. Both constructors hand null as the second
    /// base argument, so the name is the only thing that differs between them.
    /// </summary>
    public LatestCuttingCondition2Table() 
        : base("LatestCuttingCondition2", null)
	{}

    /// <summary>
    /// Lets the same set of column properties be bound to a table under another name; for example,
    /// new LatestCuttingCondition2Table("CuttingCopy") passes CuttingCopy to the base with
    /// identical columns. LatestCuttingCondition2TableNames.Table keeps returning
    /// LatestCuttingCondition2 regardless, so code that mixes the two classes cannot rely on it for
    /// a renamed table.
    /// </summary>
    public LatestCuttingCondition2Table(string tableName) 
        : base(tableName, null)
	{}

	/// <summary>
	/// No property stores a Column; every read calls this[...] again with the literal, so the
	/// indexer is consulted afresh on each access. The compiler does not check these literals
	/// against the database, so a mistyped name only shows up when the indexer is reached at run
	/// time.
	/// </summary>
	public AlchemySharp.Column McId { get { return this["McId"]; } }
	public AlchemySharp.Column Country { get { return this["Country"]; } }
	public AlchemySharp.Column Company { get { return this["Company"]; } }
	public AlchemySharp.Column Factory { get { return this["Factory"]; } }
	public AlchemySharp.Column Building { get { return this["Building"]; } }
	public AlchemySharp.Column LineName { get { return this["LineName"]; } }
	public AlchemySharp.Column EquipmentName { get { return this["EquipmentName"]; } }
	public AlchemySharp.Column EquipmentType { get { return this["EquipmentType"]; } }
	public AlchemySharp.Column MaxAxisRev { get { return this["MaxAxisRev"]; } }
	public AlchemySharp.Column MaxFeedRate { get { return this["MaxFeedRate"]; } }
	public AlchemySharp.Column NCUnit { get { return this["NCUnit"]; } }
	public AlchemySharp.Column ToolAxisRev { get { return this["ToolAxisRev"]; } }
	public AlchemySharp.Column WorkAxisRev { get { return this["WorkAxisRev"]; } }
	public AlchemySharp.Column CutRate { get { return this["CutRate"]; } }
	public AlchemySharp.Column FeedRate { get { return this["FeedRate"]; } }
	public AlchemySharp.Column RoundFeedRate { get { return this["RoundFeedRate"]; } }
	public AlchemySharp.Column CutterFeedRate { get { return this["CutterFeedRate"]; } }
	public AlchemySharp.Column LubricationPresence { get { return this["LubricationPresence"]; } }
	public AlchemySharp.Column AverageResistance { get { return this["AverageResistance"]; } }
	public AlchemySharp.Column MainPrgName { get { return this["MainPrgName"]; } }
	public AlchemySharp.Column SubPrgName { get { return this["SubPrgName"]; } }
	public AlchemySharp.Column ProcessName { get { return this["ProcessName"]; } }
	public AlchemySharp.Column PrgRow { get { return this["PrgRow"]; } }
	public AlchemySharp.Column ProcessingDiameterMax { get { return this["ProcessingDiameterMax"]; } }
	public AlchemySharp.Column ProcessingDiameterMin { get { return this["ProcessingDiameterMin"]; } }
	public AlchemySharp.Column CuttingLength { get { return this["CuttingLength"]; } }
	public AlchemySharp.Column FeedOverride { get { return this["FeedOverride"]; } }
	public AlchemySharp.Column MainAxisOverride { get { return this["MainAxisOverride"]; } }
	public AlchemySharp.Column CutTime { get { return this["CutTime"]; } }
	public AlchemySharp.Column CutLength { get { return this["CutLength"]; } }
	public AlchemySharp.Column Material { get { return this["Material"]; } }
	public AlchemySharp.Column HeatTreatmentSymbol { get { return this["HeatTreatmentSymbol"]; } }
	public AlchemySharp.Column WorkPartsName { get { return this["WorkPartsName"]; } }
	public AlchemySharp.Column WorkPartsNo { get { return this["WorkPartsNo"]; } }
	public AlchemySharp.Column ToolNo { get { return this["ToolNo"]; } }
	public AlchemySharp.Column ToolName { get { return this["ToolName"]; } }
	public AlchemySharp.Column ToolCategory { get { return this["ToolCategory"]; } }
	public AlchemySharp.Column ToolSubcategory { get { return this["ToolSubcategory"]; } }
	public AlchemySharp.Column CutterCount { get { return this["CutterCount"]; } }
	public AlchemySharp.Column ToolDiameter { get { return this["ToolDiameter"]; } }
	public AlchemySharp.Column SetLength { get { return this["SetLength"]; } }
	public AlchemySharp.Column ToolChipMaker { get { return this["ToolChipMaker"]; } }
	public AlchemySharp.Column ToolModelNo { get { return this["ToolModelNo"]; } }
	public AlchemySharp.Column ToolSubstrate { get { return this["ToolSubstrate"]; } }
	public AlchemySharp.Column CuttingRoughness { get { return this["CuttingRoughness"]; } }
	public AlchemySharp.Column NoseR { get { return this["NoseR"]; } }
	public AlchemySharp.Column CutterHeadType { get { return this["CutterHeadType"]; } }
	public AlchemySharp.Column AngleHeadEnabled { get { return this["AngleHeadEnabled"]; } }
	public AlchemySharp.Column SetLengthPerDia { get { return this["SetLengthPerDia"]; } }
	public AlchemySharp.Column LifeTime { get { return this["LifeTime"]; } }
	public AlchemySharp.Column LifeCount { get { return this["LifeCount"]; } }
	public AlchemySharp.Column CutterHeadMaker { get { return this["CutterHeadMaker"]; } }
	public AlchemySharp.Column CutterHeadModelNo { get { return this["CutterHeadModelNo"]; } }
	public AlchemySharp.Column HolderModelNo { get { return this["HolderModelNo"]; } }
	public AlchemySharp.Column ArborModelNo { get { return this["ArborModelNo"]; } }
	public AlchemySharp.Column ConnectionArborDia { get { return this["ConnectionArborDia"]; } }
	public AlchemySharp.Column UpdateDate { get { return this["UpdateDate"]; } }
	public AlchemySharp.Column ProcessBeginDate { get { return this["ProcessBeginDate"]; } }
	public AlchemySharp.Column WorkId { get { return this["WorkId"]; } }
	public AlchemySharp.Column ToolId { get { return this["ToolId"]; } }
	public AlchemySharp.Column MeasWorkRev { get { return this["MeasWorkRev"]; } }
	public AlchemySharp.Column MeasToolRev { get { return this["MeasToolRev"]; } }
	public AlchemySharp.Column MeasCutRate { get { return this["MeasCutRate"]; } }
	public AlchemySharp.Column MeasFeedRate { get { return this["MeasFeedRate"]; } }
	public AlchemySharp.Column MeasRoundFeedRate { get { return this["MeasRoundFeedRate"]; } }
	public AlchemySharp.Column MeasCutterFeedRate { get { return this["MeasCutterFeedRate"]; } }
	/// <summary>
	/// Names such as G9697 and G9495 contain digits and are used exactly as written. When adding a
	/// column, copy the database spelling into both this literal and the matching
	/// LatestCuttingCondition2TableNames property.
	/// </summary>
	public AlchemySharp.Column G9697 { get { return this["G9697"]; } }
	public AlchemySharp.Column ModalS { get { return this["ModalS"]; } }
	public AlchemySharp.Column SRpm { get { return this["SRpm"]; } }
	public AlchemySharp.Column SMPerMin { get { return this["SMPerMin"]; } }
	public AlchemySharp.Column G9495 { get { return this["G9495"]; } }
	public AlchemySharp.Column ModalF { get { return this["ModalF"]; } }
	public AlchemySharp.Column FMmMin { get { return this["FMmMin"]; } }
	public AlchemySharp.Column FMmRev { get { return this["FMmRev"]; } }
	/// <summary>
	/// DataAttributeStr, GuId and ModalGCodeStr are reached the same way as the columns around
	/// them. This class carries no type information, so it makes no distinction between text and
	/// numeric columns.
	/// </summary>
	public AlchemySharp.Column DataAttributeStr { get { return this["DataAttributeStr"]; } }
	public AlchemySharp.Column GuId { get { return this["GuId"]; } }
	public AlchemySharp.Column ImpPotential { get { return this["ImpPotential"]; } }
	/// <summary>
	/// The Standard-prefixed and St-prefixed columns form their own block after the Meas-prefixed
	/// ones. They are still read through the same indexer as every other column of this table.
	/// </summary>
	public AlchemySharp.Column StandardCutSpeed { get { return this["StandardCutSpeed"]; } }
	public AlchemySharp.Column StandardFeedPerRev { get { return this["StandardFeedPerRev"]; } }
	public AlchemySharp.Column StandardFeedPerCutter { get { return this["StandardFeedPerCutter"]; } }
	public AlchemySharp.Column StandardFeedRate { get { return this["StandardFeedRate"]; } }
	public AlchemySharp.Column StandardRpm { get { return this["StandardRpm"]; } }
	public AlchemySharp.Column StandardCCCreator { get { return this["StandardCCCreator"]; } }
	public AlchemySharp.Column CalcToolLength { get { return this["CalcToolLength"]; } }
	public AlchemySharp.Column StToolCategory { get { return this["StToolCategory"]; } }
	public AlchemySharp.Column StToolSubcategory { get { return this["StToolSubcategory"]; } }
	public AlchemySharp.Column StWorkMaterial { get { return this["StWorkMaterial"]; } }
	public AlchemySharp.Column StToolDiaMin { get { return this["StToolDiaMin"]; } }
	public AlchemySharp.Column StToolDiaMax { get { return this["StToolDiaMax"]; } }
	/// <summary>
	/// StLength_DiaMax is the only column name in the list with an underscore. Both the property
	/// and the literal keep it, so a search for StLengthDiaMax would miss it.
	/// </summary>
	public AlchemySharp.Column StLength_DiaMax { get { return this["StLength_DiaMax"]; } }
	public AlchemySharp.Column StCuttingRoughness { get { return this["StCuttingRoughness"]; } }
	public AlchemySharp.Column StandardCCCreateDate { get { return this["StandardCCCreateDate"]; } }
	public AlchemySharp.Column StToolChipMaker { get { return this["StToolChipMaker"]; } }
	public AlchemySharp.Column StToolModelNo { get { return this["StToolModelNo"]; } }
	public AlchemySharp.Column StToolName { get { return this["StToolName"]; } }
	public AlchemySharp.Column StCutterHeadMaker { get { return this["StCutterHeadMaker"]; } }
	public AlchemySharp.Column StCutterHeadModelNo { get { return this["StCutterHeadModelNo"]; } }
	public AlchemySharp.Column StToolSubstrate { get { return this["StToolSubstrate"]; } }
	public AlchemySharp.Column StCutterHeadType { get { return this["StCutterHeadType"]; } }
	public AlchemySharp.Column PotentialAirCut { get { return this["PotentialAirCut"]; } }
	public AlchemySharp.Column ToolCutForceWhenEnd { get { return this["ToolCutForceWhenEnd"]; } }
	public AlchemySharp.Column ToolCutForceDistWhenEnd { get { return this["ToolCutForceDistWhenEnd"]; } }
	public AlchemySharp.Column RealCutTime { get { return this["RealCutTime"]; } }
	public AlchemySharp.Column ModalGCodeStr { get { return this["ModalGCodeStr"]; } }
	public AlchemySharp.Column ToolIsHNo { get { return this["ToolIsHNo"]; } }
	public AlchemySharp.Column SumCutForceDist { get { return this["SumCutForceDist"]; } }
	public AlchemySharp.Column CutMarginEstValueAve { get { return this["CutMarginEstValueAve"]; } }
	public AlchemySharp.Column ChipDischargeEstValueSum { get { return this["ChipDischargeEstValueSum"]; } }
	public AlchemySharp.Column MainAxisOverrideChangeCount { get { return this["MainAxisOverrideChangeCount"]; } }
	public AlchemySharp.Column EstProcessingMethod { get { return this["EstProcessingMethod"]; } }
	/// <summary>
	/// This is the last column in the list. A new column is added by appending a property here and
	/// the matching string property at the end of LatestCuttingCondition2TableNames, which keeps
	/// the two lists aligned entry for entry.
	/// </summary>
	public AlchemySharp.Column ProcessingDirection { get { return this["ProcessingDirection"]; } }
}

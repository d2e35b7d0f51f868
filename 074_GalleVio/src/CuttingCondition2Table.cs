/*
 * Maps the CuttingCondition2 table for AlchemySharp query building. CuttingCondition2Table derives
 * from ConcreteTable and exposes one read-only Column property per column, and each property
 * passes its own name as a string to the base indexer. The table name is fixed by the
 * parameterless constructor or supplied by the caller through the other one, and every column
 * lookup then runs against that instance. Beyond the base table, the class keeps only a model
 * object built with each instance, so the accessors can be read in any order and as often as
 * needed.
 */
using AlchemySharp;

/// <summary>
/// Deriving from ConcreteTable supplies the string indexer that every accessor below goes through;
/// this class adds only typed names for those keys.
/// </summary>
public class CuttingCondition2Table : ConcreteTable
{
    /// <summary>
    /// The field initializer builds this for every table object, before the base constructor runs,
    /// so each new CuttingCondition2Table also allocates one GalleVio.AzureDb.CuttingCondition2.
    /// </summary>
    private readonly GalleVio.AzureDb.CuttingCondition2 DataModel 
        = new GalleVio.AzureDb.CuttingCondition2();

    /// <summary>
    /// Binds the accessors to the table named CuttingCondition2, which is the name used when the
    /// caller gives none.
    /// </summary>
    public CuttingCondition2Table() : base("CuttingCondition2") { }
    /// <summary>
    /// Takes any table name from the caller, so the same accessors can address another table or
    /// alias with these column names. For example, new CuttingCondition2Table("cc") passes "cc" to
    /// the base in place of CuttingCondition2, and McId still asks that instance's indexer for
    /// "McId".
    /// </summary>
    public CuttingCondition2Table(string tableName) : base(tableName) { }

    /// <summary>
    /// Each getter calls the indexer again on every read, and no Column is cached here. The literal
    /// key is the only link to the database column, so the compiler does not catch a typo or a
    /// renamed column. Every key in this class equals its property name; keeping it that way lets
    /// callers predict the key from the property.
    /// </summary>
    public Column McId { get { return this["McId"]; } }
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
    /// The Meas-prefixed keys are separate from the similarly named ToolAxisRev, WorkAxisRev,
    /// CutRate and feed-rate accessors above, so changing one set leaves the other untouched.
    /// </summary>
    public Column MeasWorkRev { get { return this["MeasWorkRev"]; } }
    public Column MeasToolRev { get { return this["MeasToolRev"]; } }
    public Column MeasCutRate { get { return this["MeasCutRate"]; } }
    public Column MeasFeedRate { get { return this["MeasFeedRate"]; } }
    public Column MeasRoundFeedRate { get { return this["MeasRoundFeedRate"]; } }
    public Column MeasCutterFeedRate { get { return this["MeasCutterFeedRate"]; } }
    /// <summary>
    /// Names such as G9697, ModalS, SRpm and G9495 are passed through unchanged, digits included,
    /// so each property must stay spelled exactly as the stored column.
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
    /// The Standard-prefixed and St-prefixed accessors that follow are separate columns from the
    /// tool and material columns earlier in the class, even where the stems match, as with
    /// StToolName beside ToolName.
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
    /// The underscore in StLength_DiaMax is part of the key, and this is the only accessor here
    /// whose name contains one, so it must not be rewritten to match the others.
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
    /// This is the last accessor. Order has no effect on lookups because each is by name, so a new
    /// column can go anywhere in the class, but it needs its own property with a matching key.
    /// </summary>
    public Column ProcessingDirection { get { return this["ProcessingDirection"]; } }
}

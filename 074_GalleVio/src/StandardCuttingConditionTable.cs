/*
 * Describes the StandardCuttingCondition table twice. StandardCuttingConditionTable returns Column
 * objects through the ConcreteTable indexer, and StandardCuttingConditionTableNames returns the
 * same names as strings. Both cover the same twenty columns in the same order, from ID to
 * CutterHeadType, and each requested name equals its property name.
 */
using AlchemySharp;
using GalleVio.AzureDb;
using GalleVio.Common;

public class StandardCuttingConditionTable : ConcreteTable
{
    /// <summary>
    /// Like any field initializer, this runs before the base constructor receives the table name.
    /// </summary>
    readonly StandardCuttingCondition DataModel = new StandardCuttingCondition();

    /// <summary>
    /// Defaults the table name to "StandardCuttingCondition", the same literal the Names class
    /// returns from Table. The overload below substitutes another name while keeping these twenty
    /// columns.
    /// </summary>
    public StandardCuttingConditionTable() : base("StandardCuttingCondition") { }
    public StandardCuttingConditionTable(string tableName) : base(tableName) { }
    /// <summary>
    /// Each getter asks the base indexer for a column by literal name on every access and stores
    /// nothing itself.
    /// </summary>
    public Column ID { get { return this["ID"]; } }
    public Column OperationUser { get { return this["OperationUser"]; } }
    public Column UpdateDate { get { return this["UpdateDate"]; } }
    public Column ToolCategory { get { return this["ToolCategory"]; } }
    public Column ToolSubcategory { get { return this["ToolSubcategory"]; } }
    public Column WorkMaterial { get { return this["WorkMaterial"]; } }
    public Column ToolDiaMin { get { return this["ToolDiaMin"]; } }
    public Column ToolDiaMax { get { return this["ToolDiaMax"]; } }
    public Column Length_DiaMax { get { return this["Length_DiaMax"]; } }
    public Column CuttingRoughness { get { return this["CuttingRoughness"]; } }
    public Column CutSpeed { get { return this["CutSpeed"]; } }
    public Column MmPerRev { get { return this["MmPerRev"]; } }
    public Column MmPerTooth { get { return this["MmPerTooth"]; } }
    public Column ToolChipMaker { get { return this["ToolChipMaker"]; } }
    public Column ToolModelNo { get { return this["ToolModelNo"]; } }
    public Column ToolName { get { return this["ToolName"]; } }
    public Column CutterHeadMaker { get { return this["CutterHeadMaker"]; } }
    public Column CutterHeadModelNo { get { return this["CutterHeadModelNo"]; } }
    public Column ToolSubstrate { get { return this["ToolSubstrate"]; } }
    public Column CutterHeadType { get { return this["CutterHeadType"]; } }
}

/// <summary>
/// Holds a hand-copied list of the twenty column strings. CuttingCondition2TableNames has
/// St-prefixed versions of fourteen of them, so renaming a column here leaves those St names
/// unchanged.
/// </summary>
public class StandardCuttingConditionTableNames
{
    public string Table { get { return "StandardCuttingCondition"; } }
    public string ID { get { return "ID"; } }
    public string OperationUser { get { return "OperationUser"; } }
    public string UpdateDate { get { return "UpdateDate"; } }
    public string ToolCategory { get { return "ToolCategory"; } }
    public string ToolSubcategory { get { return "ToolSubcategory"; } }
    public string WorkMaterial { get { return "WorkMaterial"; } }
    public string ToolDiaMin { get { return "ToolDiaMin"; } }
    public string ToolDiaMax { get { return "ToolDiaMax"; } }
    public string Length_DiaMax { get { return "Length_DiaMax"; } }
    public string CuttingRoughness { get { return "CuttingRoughness"; } }
    public string CutSpeed { get { return "CutSpeed"; } }
    public string MmPerRev { get { return "MmPerRev"; } }
    public string MmPerTooth { get { return "MmPerTooth"; } }
    public string ToolChipMaker { get { return "ToolChipMaker"; } }
    public string ToolModelNo { get { return "ToolModelNo"; } }
    public string ToolName { get { return "ToolName"; } }
    public string CutterHeadMaker { get { return "CutterHeadMaker"; } }
    public string CutterHeadModelNo { get { return "CutterHeadModelNo"; } }
    public string ToolSubstrate { get { return "ToolSubstrate"; } }
    public string CutterHeadType { get { return "CutterHeadType"; } }

    /// <summary>
    /// Runs on each construction, giving every names object its own StandardCuttingCondition
    /// instance.
    /// </summary>
    readonly StandardCuttingCondition DataModel = new StandardCuttingCondition();
}

/*
 * Maps the AggregateProcessStop table onto AlchemySharp Column objects and onto plain name
 * strings. AggregateProcessStopTable passes a table name to ConcreteTable and returns each column
 * from a property that looks it up through the base indexer by a literal key.
 * AggregateProcessStopTableNames returns the same keys, plus the fixed table name, as strings for
 * code that builds queries from text. The two classes share no state, so a column added to one
 * must be added to the other by hand with an identical string.
 */
using AlchemySharp;

using GalleVio.AzureDb;


public class AggregateProcessStopTable : ConcreteTable
{
    /// <summary>
    /// C# runs field initializers before the base constructor, so each table instance builds its
    /// own AggregateProcessStop here, whichever constructor is used.
    /// </summary>
    readonly AggregateProcessStop DataModel = new AggregateProcessStop();

    /// <summary>
    /// Binds every column property to the default name, the same literal that
    /// AggregateProcessStopTableNames.Table returns.
    /// </summary>
    public AggregateProcessStopTable() : base("AggregateProcessStop") { }

    /// <summary>
    /// Binds the same column keys to another table name. For example, new
    /// AggregateProcessStopTable("X").ID still calls this["ID"], but the Names class keeps
    /// returning "AggregateProcessStop", so the two then disagree on the table.
    /// </summary>
    public AggregateProcessStopTable(string tableName) : base(tableName) { }

    /// <summary>
    /// Each getter calls the base indexer on every access and caches nothing. The key is a literal,
    /// so renaming a property leaves the column it reads unchanged, and a changed key must stay
    /// equal to the string in AggregateProcessStopTableNames.
    /// </summary>
    public Column ID { get { return this["ID"]; } }
    public Column McId { get { return this["McId"]; } }
    public Column AggMonth { get { return this["AggMonth"]; } }
    public Column StopTimeAve { get { return this["StopTimeAve"]; } }
    public Column StopTimeMedian { get { return this["StopTimeMedian"]; } }
    /// <summary>
    /// The Next run through NextIsMcPowerOff and the Prev run after it carry the same suffixes in
    /// the same order; keep the two runs aligned when adding or removing a column.
    /// </summary>
    public Column NextMainPrgNo { get { return this["NextMainPrgNo"]; } }
    public Column NextWorkPartsName { get { return this["NextWorkPartsName"]; } }
    public Column NextWorkPartsNo { get { return this["NextWorkPartsNo"]; } }
    public Column NextProcessName { get { return this["NextProcessName"]; } }
    public Column NextMaterial { get { return this["NextMaterial"]; } }
    public Column NextHeatTreatmentSymbol { get { return this["NextHeatTreatmentSymbol"]; } }
    public Column NextWorkId { get { return this["NextWorkId"]; } }
    public Column NextWorkerName { get { return this["NextWorkerName"]; } }
    public Column NextDataAttributeStr { get { return this["NextDataAttributeStr"]; } }
    public Column NextIsExternal { get { return this["NextIsExternal"]; } }
    public Column NextIsPcPowerOff { get { return this["NextIsPcPowerOff"]; } }
    public Column NextIsMcPowerOff { get { return this["NextIsMcPowerOff"]; } }
    public Column PrevMainPrgNo { get { return this["PrevMainPrgNo"]; } }
    public Column PrevWorkPartsName { get { return this["PrevWorkPartsName"]; } }
    public Column PrevWorkPartsNo { get { return this["PrevWorkPartsNo"]; } }
    public Column PrevProcessName { get { return this["PrevProcessName"]; } }
    public Column PrevMaterial { get { return this["PrevMaterial"]; } }
    public Column PrevHeatTreatmentSymbol { get { return this["PrevHeatTreatmentSymbol"]; } }
    public Column PrevWorkId { get { return this["PrevWorkId"]; } }
    public Column PrevWorkerName { get { return this["PrevWorkerName"]; } }
    public Column PrevDataAttributeStr { get { return this["PrevDataAttributeStr"]; } }
    public Column PrevIsExternal { get { return this["PrevIsExternal"]; } }
    public Column PrevIsPcPowerOff { get { return this["PrevIsPcPowerOff"]; } }
    public Column PrevIsMcPowerOff { get { return this["PrevIsMcPowerOff"]; } }
    public Column SystemNo { get { return this["SystemNo"]; } }
    public Column UpdateDate { get { return this["UpdateDate"]; } }
}

/// <summary>
/// To use AggregateProcessStopTable in generic functions, 
/// some string properties have been provided for common DataBase object tasks
/// eg. SELECT, TRUNCATE, DROP
/// Permanently table name is contained in this class for use in such cases!
/// </summary>
public class AggregateProcessStopTableNames
{
    /// <summary>
    /// As in the table class, each instance builds an AggregateProcessStop. These are instance
    /// properties, not static ones, so even reading one name through a new instance constructs a
    /// model object.
    /// </summary>
    readonly AggregateProcessStop DataModel = new AggregateProcessStop();

    public string Table { get { return "AggregateProcessStop"; } }
    public string ID { get { return "ID"; } }
    public string McId { get { return "McId"; } }
    public string AggMonth { get { return "AggMonth"; } }
    public string StopTimeAve { get { return "StopTimeAve"; } }
    public string StopTimeMedian { get { return "StopTimeMedian"; } }
    public string NextMainPrgNo { get { return "NextMainPrgNo"; } }
    public string NextWorkPartsName { get { return "NextWorkPartsName"; } }
    public string NextWorkPartsNo { get { return "NextWorkPartsNo"; } }
    public string NextProcessName { get { return "NextProcessName"; } }
    public string NextMaterial { get { return "NextMaterial"; } }
    public string NextHeatTreatmentSymbol { get { return "NextHeatTreatmentSymbol"; } }
    public string NextWorkId { get { return "NextWorkId"; } }
    public string NextWorkerName { get { return "NextWorkerName"; } }
    public string NextDataAttributeStr { get { return "NextDataAttributeStr"; } }
    public string NextIsExternal { get { return "NextIsExternal"; } }
    public string NextIsPcPowerOff { get { return "NextIsPcPowerOff"; } }
    public string NextIsMcPowerOff { get { return "NextIsMcPowerOff"; } }
    public string PrevMainPrgNo { get { return "PrevMainPrgNo"; } }
    public string PrevWorkPartsName { get { return "PrevWorkPartsName"; } }
    public string PrevWorkPartsNo { get { return "PrevWorkPartsNo"; } }
    public string PrevProcessName { get { return "PrevProcessName"; } }
    public string PrevMaterial { get { return "PrevMaterial"; } }
    public string PrevHeatTreatmentSymbol { get { return "PrevHeatTreatmentSymbol"; } }
    public string PrevWorkId { get { return "PrevWorkId"; } }
    public string PrevWorkerName { get { return "PrevWorkerName"; } }
    public string PrevDataAttributeStr { get { return "PrevDataAttributeStr"; } }
    public string PrevIsExternal { get { return "PrevIsExternal"; } }
    public string PrevIsPcPowerOff { get { return "PrevIsPcPowerOff"; } }
    public string PrevIsMcPowerOff { get { return "PrevIsMcPowerOff"; } }
    public string SystemNo { get { return "SystemNo"; } }
    /// <summary>
    /// Each string here equals its property name and the key that the matching Column getter passes
    /// to the indexer, from ID down to UpdateDate, so changing a key means changing both lines.
    /// </summary>
    public string UpdateDate { get { return "UpdateDate"; } }

}

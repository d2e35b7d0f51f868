/*
 * Gives two views of the LoggerTool table. LoggerToolTable derives from ConcreteTable and returns
 * a Column for each column by passing its name to the base indexer. LoggerToolTableNames returns
 * the same names as plain strings, for code that needs the text rather than a Column. Both classes
 * list the same names in the same order, and only the literals tie them together, so a column
 * added or renamed in one must be mirrored by hand in the other.
 */
using AlchemySharp;

public class LoggerToolTable : ConcreteTable
{
    /// <summary>
    /// The field initializer builds this for each LoggerToolTable, ahead of the base constructor,
    /// so creating the table also creates one GalleVio.AzureDb.LoggerTool.
    /// </summary>
    private readonly GalleVio.AzureDb.LoggerTool DataModel 
        = new GalleVio.AzureDb.LoggerTool();

    /// <summary>
    /// Uses LoggerTool as the table name; the overload below lets a caller pass another name, such
    /// as an alias, while keeping every accessor.
    /// </summary>
    public LoggerToolTable() : base("LoggerTool") { }
    public LoggerToolTable(string tableName) : base(tableName) { }

    /// <summary>
    /// Each getter asks the base indexer for its key on every read. The key always equals the
    /// property name, including the exact capitalisation of ToolSubCategory and ID.
    /// </summary>
    public Column ToolNo { get { return this["ToolNo"]; } }
    public Column PathNo { get { return this["PathNo"]; } }
    public Column McId { get { return this["McId"]; } }
    public Column PartsNo { get { return this["PartsNo"]; } }
    public Column ProcessName { get { return this["ProcessName"]; } }
    public Column ToolCategory { get { return this["ToolCategory"]; } }
    public Column ToolSubCategory { get { return this["ToolSubCategory"]; } }
    public Column CutterCount { get { return this["CutterCount"]; } }
    public Column Dia { get { return this["Dia"]; } }
    public Column Maker { get { return this["Maker"]; } }
    public Column ModelNo { get { return this["ModelNo"]; } }
    public Column Substrate { get { return this["Substrate"]; } }
    public Column ProcessType { get { return this["ProcessType"]; } }
    public Column NoseR { get { return this["NoseR"]; } }
    public Column HeadType { get { return this["HeadType"]; } }
    public Column AngleHeadEnabled { get { return this["AngleHeadEnabled"]; } }
    public Column LifeTime { get { return this["LifeTime"]; } }
    public Column LifeCount { get { return this["LifeCount"]; } }
    public Column CutterHeadMaker { get { return this["CutterHeadMaker"]; } }
    public Column CutterHeadNum { get { return this["CutterHeadNum"]; } }
    public Column HolderNum { get { return this["HolderNum"]; } }
    public Column ArborNum { get { return this["ArborNum"]; } }
    public Column ConnectionArborDia { get { return this["ConnectionArborDia"]; } }
    public Column ViewerEdited { get { return this["ViewerEdited"]; } }
    public Column UpdateTime { get { return this["UpdateTime"]; } }
    public Column ID { get { return this["ID"]; } }
    public Column ToolName { get { return this["ToolName"]; } }
    public Column ToolLength { get { return this["ToolLength"]; } }
    public Column ProcessTime { get { return this["ProcessTime"]; } }
    public Column ProcessLength { get { return this["ProcessLength"]; } }
    public Column IsUsedTool { get { return this["IsUsedTool"]; } }
    public Column CutForceIntegralValue { get { return this["CutForceIntegralValue"]; } }
    public Column LifeCutForceSum { get { return this["LifeCutForceSum"]; } }
    public Column CutForceDistanceIntegralValue { get { return this["CutForceDistanceIntegralValue"]; } }
    public Column LifeCutForceDistSum { get { return this["LifeCutForceDistSum"]; } }
    /// <summary>
    /// IsHNo has the same casing here and in LoggerToolTableNames; changing the case in either
    /// class breaks the match between them.
    /// </summary>
    public Column IsHNo { get { return this["IsHNo"]; } }
    public Column ToolLifeMacroNo { get { return this["ToolLifeMacroNo"]; } }
    public Column ToolLifeResetMacroNo { get { return this["ToolLifeResetMacroNo"]; } }
}

/// <summary>
/// Holds no state beyond a model object. Its properties are instance members, not constants, so a
/// caller must create a LoggerToolTableNames before reading any name, and each read returns the
/// same literal.
/// </summary>
public class LoggerToolTableNames
{
    /// <summary>
    /// Table returns only the default table name; it does not follow a different name passed to the
    /// LoggerToolTable(string) constructor.
    /// </summary>
    public string Table    { get { return "LoggerTool";  } }
    public string ToolNo       { get { return "ToolNo";       } }
    public string PathNo       { get { return "PathNo";       } }
    public string McId       { get { return "McId";       } }
    public string PartsNo       { get { return "PartsNo";       } }
    public string ProcessName       { get { return "ProcessName";       } }
    public string ToolCategory       { get { return "ToolCategory";       } }
    public string ToolSubCategory       { get { return "ToolSubCategory";       } }
    public string CutterCount       { get { return "CutterCount";       } }
    public string Dia       { get { return "Dia";       } }
    public string Maker       { get { return "Maker";       } }
    public string ModelNo       { get { return "ModelNo";       } }
    public string Substrate       { get { return "Substrate";       } }
    public string ProcessType       { get { return "ProcessType";       } }
    public string NoseR       { get { return "NoseR";       } }
    public string HeadType       { get { return "HeadType";       } }
    public string AngleHeadEnabled       { get { return "AngleHeadEnabled";       } }
    public string LifeTime       { get { return "LifeTime";       } }
    public string LifeCount       { get { return "LifeCount";       } }
    public string CutterHeadMaker       { get { return "CutterHeadMaker";       } }
    public string CutterHeadNum       { get { return "CutterHeadNum";       } }
    public string HolderNum       { get { return "HolderNum";       } }
    public string ArborNum       { get { return "ArborNum";       } }
    public string ConnectionArborDia       { get { return "ConnectionArborDia";       } }
    public string ViewerEdited       { get { return "ViewerEdited";       } }
    public string UpdateTime       { get { return "UpdateTime";       } }
    public string ID       { get { return "ID";       } }
    public string ToolName       { get { return "ToolName";       } }
    public string ToolLength       { get { return "ToolLength";       } }
    public string ProcessTime       { get { return "ProcessTime";       } }
    public string ProcessLength       { get { return "ProcessLength";       } }
    public string IsUsedTool       { get { return "IsUsedTool";       } }
    public string CutForceIntegralValue       { get { return "CutForceIntegralValue";       } }
    public string LifeCutForceSum       { get { return "LifeCutForceSum";       } }
    public string CutForceDistanceIntegralValue       { get { return "CutForceDistanceIntegralValue";       } }
    public string LifeCutForceDistSum       { get { return "LifeCutForceDistSum";       } }
    public string IsHNo       { get { return "IsHNo";       } }
    public string ToolLifeMacroNo       { get { return "ToolLifeMacroNo";       } }
    public string ToolLifeResetMacroNo       { get { return "ToolLifeResetMacroNo";       } }

    /// <summary>
    /// Although it is declared after the properties, this is still initialised when each instance
    /// is constructed, so every new LoggerToolTableNames also allocates one
    /// GalleVio.AzureDb.LoggerTool.
    /// </summary>
    private readonly GalleVio.AzureDb.LoggerTool DataModel = new GalleVio.AzureDb.LoggerTool();
}

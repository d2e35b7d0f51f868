/*
 * Describes the ProductionPlanItem table twice. ProductionPlanItemTable yields AlchemySharp Column
 * objects by passing each column name to the ConcreteTable indexer, and
 * ProductionPlanItemTableNames yields the same names as strings. Both list the same columns in the
 * same order, and they stay aligned only by hand.
 */
using AlchemySharp;

public class ProductionPlanItemTable : ConcreteTable
{
    private readonly GalleVio.AzureDb.ProductionPlanItem DataModel 
        = new GalleVio.AzureDb.ProductionPlanItem();

    /// <summary>
    /// Defaults the table name to ProductionPlanItem; the second constructor substitutes a
    /// caller-chosen name without changing the column keys.
    /// </summary>
    public ProductionPlanItemTable() : base("ProductionPlanItem") { }
    public ProductionPlanItemTable(string tableName) : base(tableName) { }

    /// <summary>
    /// Each accessor looks up its Column on every read by a literal equal to its property name, so
    /// a renamed column must be changed here and in ProductionPlanItemTableNames.
    /// </summary>
    public Column Id { get { return this["Id"]; } }
    public Column McId { get { return this["McId"]; } }
    public Column PlanId { get { return this["PlanId"]; } }
    public Column Date { get { return this["Date"]; } }
    public Column PlanCount { get { return this["PlanCount"]; } }
    public Column FinishCount { get { return this["FinishCount"]; } }
    public Column NgCount { get { return this["NgCount"]; } }
    public Column CorrectCount { get { return this["CorrectCount"]; } }
    public Column PlanMinute { get { return this["PlanMinute"]; } }
    public Column FinishMinute { get { return this["FinishMinute"]; } }
    public Column Comment { get { return this["Comment"]; } }
    public Column VolumeIdsStr { get { return this["VolumeIdsStr"]; } }
}

public class ProductionPlanItemTableNames
{
    /// <summary>
    /// Table reports only the default name, even when a ProductionPlanItemTable was built with
    /// another name.
    /// </summary>
    public string Table    { get { return "ProductionPlanItem";  } }
    public string Id       { get { return "Id";       } }
    public string McId       { get { return "McId";       } }
    public string PlanId       { get { return "PlanId";       } }
    public string Date       { get { return "Date";       } }
    public string PlanCount       { get { return "PlanCount";       } }
    public string FinishCount       { get { return "FinishCount";       } }
    public string NgCount       { get { return "NgCount";       } }
    public string CorrectCount       { get { return "CorrectCount";       } }
    public string PlanMinute       { get { return "PlanMinute";       } }
    public string FinishMinute       { get { return "FinishMinute";       } }
    public string Comment       { get { return "Comment";       } }
    public string VolumeIdsStr       { get { return "VolumeIdsStr";       } }

    private readonly GalleVio.AzureDb.ProductionPlanItem DataModel = new GalleVio.AzureDb.ProductionPlanItem();
}

/*
 * Supplies the ProductionPlan2 table and column names as plain strings, one read-only property per
 * name. It serves code that builds queries or reads rows by column text rather than through a
 * ConcreteTable subclass. Each property returns a fixed literal, and the class keeps no state
 * besides a model object created with every instance.
 */
using AlchemySharp;

public class ProductionPlan2TableNames
{
    /// <summary>
    /// These are instance properties, so callers read the names from an object: new
    /// ProductionPlan2TableNames().PlanCount yields "PlanCount".
    /// </summary>
    public string Table    { get { return "ProductionPlan2";  } }
    public string Id       { get { return "Id";       } }
    public string CreateDate       { get { return "CreateDate";       } }
    public string OrderNo       { get { return "OrderNo";       } }
    public string Client       { get { return "Client";       } }
    public string PartsName       { get { return "PartsName";       } }
    public string PartsNo       { get { return "PartsNo";       } }
    public string ProcessName       { get { return "ProcessName";       } }
    public string Comment       { get { return "Comment";       } }
    public string DeliveryDate       { get { return "DeliveryDate";       } }
    public string ArrivalDate       { get { return "ArrivalDate";       } }
    public string StartDate       { get { return "StartDate";       } }
    public string AutoExpirationDate       { get { return "AutoExpirationDate";       } }
    public string ExpirationDate       { get { return "ExpirationDate";       } }
    public string IntensityMode       { get { return "IntensityMode";       } }
    public string FinishDate       { get { return "FinishDate";       } }
    public string RealProcessMinute       { get { return "RealProcessMinute";       } }
    public string AutoProcessMinute       { get { return "AutoProcessMinute";       } }
    public string StopInPrgMinute       { get { return "StopInPrgMinute";       } }
    public string FirstSetupMinute       { get { return "FirstSetupMinute";       } }
    public string LastSetupMinute       { get { return "LastSetupMinute";       } }
    public string SpareRate       { get { return "SpareRate";       } }
    public string McId       { get { return "McId";       } }
    public string PlanCount       { get { return "PlanCount";       } }
    public string CorrectedFinishCount { get { return "CorrectedFinishCount"; } }
    /// <summary>
    /// The last two names follow the same rule as the rest, each returning exactly its own property
    /// name; their different spacing does not change the strings.
    /// </summary>
    public string NgCount { get { return "NgCount"; } }

    private readonly GalleVio.AzureDb.ProductionPlan DataModel = new GalleVio.AzureDb.ProductionPlan();
}

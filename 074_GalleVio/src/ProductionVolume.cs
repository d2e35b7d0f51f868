/*
 * Maps the ProductionVolume table in two forms. ProductionVolumeTable is a ConcreteTable whose
 * read-only properties each fetch a Column by name through the base indexer.
 * ProductionVolumeTableNames has properties that return the same names as strings. The two classes
 * list identical names in identical order and share no code, so any change to the column set must
 * be repeated in both. Each class also builds a GalleVio.AzureDb.ProductionVolume model when
 * instantiated.
 */
using AlchemySharp;

public class ProductionVolumeTable : ConcreteTable
{
    /// <summary>
    /// This is initialised for each instance before the base constructor runs, so constructing a
    /// table always allocates this model too.
    /// </summary>
    private readonly GalleVio.AzureDb.ProductionVolume DataModel 
        = new GalleVio.AzureDb.ProductionVolume();

    /// <summary>
    /// The parameterless constructor fixes the name to ProductionVolume; passing a name to the
    /// other overload reuses the same accessors under that name.
    /// </summary>
    public ProductionVolumeTable() : base("ProductionVolume") { }
    public ProductionVolumeTable(string tableName) : base(tableName) { }

    /// <summary>
    /// Every getter asks the base indexer for its key on each read and caches nothing. Keys match
    /// property names exactly, so adding a column means one property here with the same literal.
    /// </summary>
    public Column Id { get { return this["Id"]; } }
    public Column StartDate { get { return this["StartDate"]; } }
    public Column EndDate { get { return this["EndDate"]; } }
    public Column ProductionPlanId { get { return this["ProductionPlanId"]; } }
    public Column WorkPartsNo { get { return this["WorkPartsNo"]; } }
    public Column WorkPartsName { get { return this["WorkPartsName"]; } }
    public Column ProcessName { get { return this["ProcessName"]; } }
    public Column FinishCount { get { return this["FinishCount"]; } }
    public Column NgCount { get { return this["NgCount"]; } }
    public Column WorkId { get { return this["WorkId"]; } }
    public Column ProductionAccumulationType { get { return this["ProductionAccumulationType"]; } }
    public Column ProcessEndType { get { return this["ProcessEndType"]; } }
    public Column McId { get { return this["McId"]; } }
    /// <summary>
    /// Country through EquipmentType repeat, in the same order, the location column names used by
    /// CuttingCondition2Table. The keys are separate literals in each class, so changing one does
    /// not change the other.
    /// </summary>
    public Column Country { get { return this["Country"]; } }
    public Column Company { get { return this["Company"]; } }
    public Column Factory { get { return this["Factory"]; } }
    public Column Building { get { return this["Building"]; } }
    public Column LineName { get { return this["LineName"]; } }
    public Column EquipmentName { get { return this["EquipmentName"]; } }
    public Column EquipmentType { get { return this["EquipmentType"]; } }
    public Column PcName { get { return this["PcName"]; } }
    public Column WorkerId { get { return this["WorkerId"]; } }
    public Column Client { get { return this["Client"]; } }
    public Column DataAttributeStr { get { return this["DataAttributeStr"]; } }
}

/// <summary>
/// These are instance-only string properties, so a caller needs an object: new
/// ProductionVolumeTableNames().WorkId returns "WorkId". Table gives only the default table name.
/// </summary>
public class ProductionVolumeTableNames
{
    public string Table    { get { return "ProductionVolume";  } }
    public string Id       { get { return "Id";       } }
    public string StartDate       { get { return "StartDate";       } }
    public string EndDate       { get { return "EndDate";       } }
    public string ProductionPlanId       { get { return "ProductionPlanId";       } }
    public string WorkPartsNo       { get { return "WorkPartsNo";       } }
    public string WorkPartsName       { get { return "WorkPartsName";       } }
    public string ProcessName       { get { return "ProcessName";       } }
    public string FinishCount       { get { return "FinishCount";       } }
    public string NgCount       { get { return "NgCount";       } }
    public string WorkId       { get { return "WorkId";       } }
    public string ProductionAccumulationType       { get { return "ProductionAccumulationType";       } }
    public string ProcessEndType       { get { return "ProcessEndType";       } }
    public string McId       { get { return "McId";       } }
    public string Country       { get { return "Country";       } }
    public string Company       { get { return "Company";       } }
    public string Factory       { get { return "Factory";       } }
    public string Building       { get { return "Building";       } }
    public string LineName       { get { return "LineName";       } }
    public string EquipmentName       { get { return "EquipmentName";       } }
    public string EquipmentType       { get { return "EquipmentType";       } }
    public string PcName       { get { return "PcName";       } }
    public string WorkerId       { get { return "WorkerId";       } }
    public string Client       { get { return "Client";       } }
    public string DataAttributeStr       { get { return "DataAttributeStr";       } }

    private readonly GalleVio.AzureDb.ProductionVolume DataModel = new GalleVio.AzureDb.ProductionVolume();
}

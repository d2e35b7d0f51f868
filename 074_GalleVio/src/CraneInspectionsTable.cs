/*
 * Gives the CraneInspections table two views. CraneInspectionsTable resolves each column as an
 * AlchemySharp Column through the ConcreteTable indexer. CraneInspectionsTableNames returns the
 * same keys and the table name as plain strings. Keeping a column in step means editing both
 * classes with the same literal.
 */
using AlchemySharp;

using GalleVio.AzureDb;


public class CraneInspectionsTable : ConcreteTable
{
    /// <summary>
    /// Created per instance before the base constructor runs, as in the other table classes here.
    /// </summary>
    readonly CraneInspection DataModel = new CraneInspection();

    public CraneInspectionsTable() : base("CraneInspections") { }

    /// <summary>
    /// With a custom name, Id still resolves as this["Id"] on that table, while
    /// CraneInspectionsTableNames.Table stays "CraneInspections".
    /// </summary>
    public CraneInspectionsTable(string tableName) : base(tableName) { }

    public Column Id { get { return this["Id"]; } }
    public Column Country { get { return this["Country"]; } }
    public Column Company { get { return this["Company"]; } }
    public Column Factory { get { return this["Factory"]; } }
    public Column Building { get { return this["Building"]; } }
    public Column LineName { get { return this["LineName"]; } }
    public Column EquipmentName { get { return this["EquipmentName"]; } }
    public Column McId { get { return this["McId"]; } }
    public Column InspectionDate { get { return this["InspectionDate"]; } }
    public Column Inspector { get { return this["Inspector"]; } }
    /// <summary>
    /// OkCount, GrayCount and NgCount are three separate columns read by their own keys; nothing in
    /// this class relates them or checks their sum.
    /// </summary>
    public Column OkCount { get { return this["OkCount"]; } }
    public Column GrayCount { get { return this["GrayCount"]; } }
    public Column NgCount { get { return this["NgCount"]; } }
    public Column IsMailRequired { get { return this["IsMailRequired"]; } }
    public Column CreatedDate { get { return this["CreatedDate"]; } }
    /// <summary>
    /// DetailsByte is exposed only as a Column here; how its contents are stored or read is left to
    /// the caller.
    /// </summary>
    public Column DetailsByte { get { return this["DetailsByte"]; } }
}

/// <summary>
/// To use CraneInspectionsTable in generic functions, 
/// some string properties have been provided for common DataBase object tasks
/// eg. SELECT, TRUNCATE, DROP
/// Permanently table name is contained in this class for use in such cases!
/// </summary>
public class CraneInspectionsTableNames
{
    readonly CraneInspection DataModel = new CraneInspection();

    public string Table { get { return "CraneInspections"; } }
    public string Id { get { return "Id"; } }
    public string Country { get { return "Country"; } }
    public string Company { get { return "Company"; } }
    public string Factory { get { return "Factory"; } }
    public string Building { get { return "Building"; } }
    public string LineName { get { return "LineName"; } }
    public string EquipmentName { get { return "EquipmentName"; } }
    public string McId { get { return "McId"; } }
    public string InspectionDate { get { return "InspectionDate"; } }
    public string Inspector { get { return "Inspector"; } }
    public string OkCount { get { return "OkCount"; } }
    public string GrayCount { get { return "GrayCount"; } }
    public string NgCount { get { return "NgCount"; } }
    public string IsMailRequired { get { return "IsMailRequired"; } }
    public string CreatedDate { get { return "CreatedDate"; } }
    public string DetailsByte { get { return "DetailsByte"; } }
}

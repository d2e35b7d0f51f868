/*
 * Maps the EdgeDeviceInstalledApps table for AlchemySharp queries, exposing each of its six
 * columns as a Column looked up by its literal name through the ConcreteTable indexer; the string
 * constructor reuses these columns under another table name.
 */
using AlchemySharp;

public class EdgeDeviceInstalledAppsTable : ConcreteTable
{
    private readonly GalleVio.SqlServerModel.EdgeDeviceInstalledApp DataModel = new GalleVio.SqlServerModel.EdgeDeviceInstalledApp();

    public EdgeDeviceInstalledAppsTable() : base("EdgeDeviceInstalledApps", null) { }

    public EdgeDeviceInstalledAppsTable(string tableName) : base(tableName, null) { }

    public Column Id { get { return this["Id"]; } }
    public Column RunningPcName { get { return this["RunningPcName"]; } }
    public Column McId { get { return this["McId"]; } }
    public Column UpdateDate { get { return this["UpdateDate"]; } }
    public Column AppInfoByte { get { return this["AppInfoByte"]; } }
    public Column User { get { return this["User"]; } }
}

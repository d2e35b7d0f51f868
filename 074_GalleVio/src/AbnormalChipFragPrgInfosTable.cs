/*
 * Describes the AbnormalChipFragPrgInfos table for AlchemySharp queries in two parallel forms.
 * AbnormalChipFragPrgInfosTable hands out each column as a Column fetched by name through the
 * ConcreteTable indexer. AbnormalChipFragPrgInfosTableNames returns the same table and column
 * names as plain strings. The two classes share no state and neither refers to the other; they
 * agree only because each name is written as the same literal in both, so renaming a column means
 * editing both.
 */
using AlchemySharp;

public class AbnormalChipFragPrgInfosTable : ConcreteTable
{
    private readonly GalleVio.SqlServerModel.AbnormalChipFragPrgInfo DataModel = new GalleVio.SqlServerModel.AbnormalChipFragPrgInfo();

    /// <summary>
    /// Passes the default table name, the same one that AbnormalChipFragPrgInfosTableNames.Table
    /// returns.
    /// </summary>
    public AbnormalChipFragPrgInfosTable() : base("AbnormalChipFragPrgInfos", null) { }

    /// <summary>
    /// Binds the same column set to a caller-supplied table name; the column properties below still
    /// look up the fixed column names, so that table must have columns with exactly these names.
    /// </summary>
    public AbnormalChipFragPrgInfosTable(string tableName) : base(tableName, null) { }

    /// <summary>
    /// Each property calls the indexer with its literal on every read rather than keeping the
    /// result, so this string is the only link to the database column and the compiler does not
    /// catch a mismatched name.
    /// </summary>
    public Column Id { get { return this["Id"]; } }
    public Column Country { get { return this["Country"]; } }
    public Column Company { get { return this["Company"]; } }
    public Column Factory { get { return this["Factory"]; } }
    public Column Building { get { return this["Building"]; } }
    public Column LineName { get { return this["LineName"]; } }
    public Column EquipmentName { get { return this["EquipmentName"]; } }
    public Column McId { get { return this["McId"]; } }
    public Column UpdateTime { get { return this["UpdateTime"]; } }
    public Column SettingName { get { return this["SettingName"]; } }
    public Column WorkPartsNo { get { return this["WorkPartsNo"]; } }
    public Column ProcessName { get { return this["ProcessName"]; } }
    public Column MainPrgNo { get { return this["MainPrgNo"]; } }
    public Column IsEnabled { get { return this["IsEnabled"]; } }
    public Column HighSamplingConfigByte { get { return this["HighSamplingConfigByte"]; } }
    public Column ChipFlagConfigByte { get { return this["ChipFlagConfigByte"]; } }
}

public class AbnormalChipFragPrgInfosTableNames
{
    /// <summary>
    /// Returns the name passed by the parameterless table constructor, not any name given to the
    /// string constructor.
    /// </summary>
    public string Table
    {
        get
        {
            return "AbnormalChipFragPrgInfos";
        }
    }
    public string Id
    {
        get
        {
            return "Id";
        }
    }
    public string Country
    {
        get
        {
            return "Country";
        }
    }
    public string Company
    {
        get
        {
            return "Company";
        }
    }
    public string Factory
    {
        get
        {
            return "Factory";
        }
    }
    public string Building
    {
        get
        {
            return "Building";
        }
    }
    public string LineName
    {
        get
        {
            return "LineName";
        }
    }
    public string EquipmentName
    {
        get
        {
            return "EquipmentName";
        }
    }
    public string McId
    {
        get
        {
            return "McId";
        }
    }
    public string UpdateTime
    {
        get
        {
            return "UpdateTime";
        }
    }
    public string SettingName
    {
        get
        {
            return "SettingName";
        }
    }
    public string WorkPartsNo
    {
        get
        {
            return "WorkPartsNo";
        }
    }
    public string ProcessName
    {
        get
        {
            return "ProcessName";
        }
    }
    public string MainPrgNo
    {
        get
        {
            return "MainPrgNo";
        }
    }
    public string IsEnabled
    {
        get
        {
            return "IsEnabled";
        }
    }
    public string HighSamplingConfigByte
    {
        get
        {
            return "HighSamplingConfigByte";
        }
    }
    public string ChipFlagConfigByte
    {
        get
        {
            return "ChipFlagConfigByte";
        }
    }
    private readonly GalleVio.SqlServerModel.AbnormalChipFragPrgInfo DataModel = new GalleVio.SqlServerModel.AbnormalChipFragPrgInfo();

}

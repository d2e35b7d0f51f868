/*
 * Describes five database tables for AlchemySharp. For four of them, a ConcreteTable subclass
 * hands out Column objects looked up by name through the base indexer, and a paired TableNames
 * class returns the same table and column names as plain strings. ToolSubstrate has only the names
 * class. The halves of each pair are kept in step by hand, so adding or renaming a column means
 * editing the indexer key and the matching string together.
 */
using AlchemySharp;

namespace GalleVio
{
    /// <summary>
    /// Holds the table name and four column names. ToolSubstrate has no ConcreteTable subclass
    /// here, so these strings are its only description in this file.
    /// </summary>
    public class ToolSubstrateTableNames
    {
        /// <summary>
        /// The names are instance properties, not constants, so callers need an instance to read
        /// them, and each read returns the same literal.
        /// </summary>
        public string Table => "ToolSubstrate";
        public string No => "No";
        public string JapaneseStr => "JapaneseStr";
        public string EnglishStr => "EnglishStr";
        public string Tag => "Tag";
        /// <summary>
        /// The field initializer runs on every construction, so each new instance also creates its
        /// own ToolSubstrate model object.
        /// </summary>
        private readonly GalleVio.SqlServerModel.ToolSubstrate DataModel = new GalleVio.SqlServerModel.ToolSubstrate();
    }

    /// <summary>
    /// Exposes the fifteen ToolLife columns as typed properties over the base class's name lookup.
    /// </summary>
    public class ToolLifeTable : ConcreteTable
    {
        private readonly GalleVio.SqlServerModel.ToolLife DataModel = new GalleVio.SqlServerModel.ToolLife();

        /// <summary>
        /// The default name "ToolLife" is the same value that ToolLifeTableNames.Table returns.
        /// </summary>
        public ToolLifeTable() : base("ToolLife") { }

        /// <summary>
        /// Any table name is passed straight to the base, but the column keys below stay fixed, so
        /// the named table must carry these same column names.
        /// </summary>
        public ToolLifeTable(string tableName) : base(tableName) { }

        /// <summary>
        /// Expression-bodied, so each read calls the base indexer again rather than returning a
        /// cached Column.
        /// </summary>
        public Column GuId => this["GuId"];

        public Column LifePercent => this["LifePercent"];

        public Column McId => this["McId"];

        public Column PathNo => this["PathNo"];

        public Column ToolAutoManage => this["ToolAutoManage"];

        public Column ToolDia => this["ToolDia"];

        public Column ToolLifeNotSet => this["ToolLifeNotSet"];

        public Column ToolLifeTypeInt => this["ToolLifeTypeInt"];

        public Column ToolLifeValue => this["ToolLifeValue"];

        public Column ToolName => this["ToolName"];

        public Column ToolNo => this["ToolNo"];

        public Column ToolLifeConfigValue => this["ToolLifeConfigValue"];

        public Column CutForceLifeValue => this["CutForceLifeValue"];

        public Column CutForceLifeConfigValue => this["CutForceLifeConfigValue"];

        public Column ToolIsH => this["ToolIsH"];
    }

    /// <summary>
    /// Mirrors ToolLifeTable's fifteen column properties one for one, with the same names in the
    /// same order.
    /// </summary>
    public class ToolLifeTableNames
    {
        public string Table => "ToolLife";
        public string GuId => "GuId";
        public string LifePercent => "LifePercent";
        public string McId => "McId";
        public string PathNo => "PathNo";
        public string ToolAutoManage => "ToolAutoManage";
        public string ToolDia => "ToolDia";
        public string ToolLifeNotSet => "ToolLifeNotSet";
        public string ToolLifeTypeInt => "ToolLifeTypeInt";
        public string ToolLifeValue => "ToolLifeValue";
        public string ToolName => "ToolName";
        public string ToolNo => "ToolNo";
        public string ToolLifeConfigValue => "ToolLifeConfigValue";
        public string CutForceLifeValue => "CutForceLifeValue";
        public string CutForceLifeConfigValue => "CutForceLifeConfigValue";
        public string ToolIsH => "ToolIsH";
        private readonly GalleVio.SqlServerModel.ToolLife DataModel = new GalleVio.SqlServerModel.ToolLife();
    }

    /// <summary>
    /// Seven columns for ToolLifeResetInfo, built the same way as ToolLifeTable.
    /// </summary>
    public class ToolLifeResetInfoTable : ConcreteTable
    {
        private readonly GalleVio.SqlServerModel.ToolLifeResetInfo DataModel = new GalleVio.SqlServerModel.ToolLifeResetInfo();

        public ToolLifeResetInfoTable() : base("ToolLifeResetInfo") { }

        public ToolLifeResetInfoTable(string tableName) : base(tableName) { }

        public Column GuId => this["GuId"];

        public Column McId => this["McId"];

        public Column PathNo => this["PathNo"];

        public Column ResetTime => this["ResetTime"];

        public Column ToolNo => this["ToolNo"];

        public Column ResetType => this["ResetType"];

        public Column ResetUserName => this["ResetUserName"];
    }

    /// <summary>
    /// String names matching ToolLifeResetInfoTable's seven columns.
    /// </summary>
    public class ToolLifeResetInfoTableNames
    {
        public string Table => "ToolLifeResetInfo";
        public string GuId => "GuId";
        public string McId => "McId";
        public string PathNo => "PathNo";
        public string ResetTime => "ResetTime";
        public string ToolNo => "ToolNo";
        public string ResetType => "ResetType";
        public string ResetUserName => "ResetUserName";
        private readonly GalleVio.SqlServerModel.ToolLifeResetInfo DataModel = new GalleVio.SqlServerModel.ToolLifeResetInfo();
    }

    /// <summary>
    /// Five columns for LoggerConfigInfo. The two constructors follow the same pattern as
    /// ToolLifeTable's.
    /// </summary>
    public class LoggerConfigInfoTable : ConcreteTable
    {
        private readonly GalleVio.SqlServerModel.LoggerConfigInfo DataModel = new GalleVio.SqlServerModel.LoggerConfigInfo();

        public LoggerConfigInfoTable() : base("LoggerConfigInfo") { }

        public LoggerConfigInfoTable(string tableName) : base(tableName) { }

        public Column GuId => this["GuId"];

        public Column ConfigRegistDate => this["ConfigRegistDate"];

        public Column McId => this["McId"];

        public Column DeviceId => this["DeviceId"];

        public Column IsNewConfig => this["IsNewConfig"];
    }

    /// <summary>
    /// String names matching LoggerConfigInfoTable's five columns.
    /// </summary>
    public class LoggerConfigInfoTableNames
    {
        public string Table => "LoggerConfigInfo";
        public string GuId => "GuId";
        public string ConfigRegistDate => "ConfigRegistDate";
        public string McId => "McId";
        public string DeviceId => "DeviceId";
        public string IsNewConfig => "IsNewConfig";
        private readonly GalleVio.SqlServerModel.LoggerConfigInfo DataModel = new GalleVio.SqlServerModel.LoggerConfigInfo();
    }

    /// <summary>
    /// Four columns for PotentialCalculationInfo. Its default table name matches
    /// PotentialCalculationInfoTableNames.Table.
    /// </summary>
    public class PotentialCalculationInfoTable : ConcreteTable
    {
        private readonly GalleVio.SqlServerModel.PotentialCalculationInfo DataModel = new GalleVio.SqlServerModel.PotentialCalculationInfo();

        public PotentialCalculationInfoTable() : base("PotentialCalculationInfo") { }

        public PotentialCalculationInfoTable(string tableName) : base(tableName) { }

        public Column GuId => this["GuId"];

        public Column ToolMajorType => this["ToolMajorType"];

        public Column CalculationFormula => this["CalculationFormula"];

        public Column UpdateDate => this["UpdateDate"];
    }

    /// <summary>
    /// String names matching PotentialCalculationInfoTable's four columns. Like the other names
    /// classes, it builds its own model instance on construction.
    /// </summary>
    public class PotentialCalculationInfoTableNames
    {
        public string Table => "PotentialCalculationInfo";
        public string GuId => "GuId";
        public string ToolMajorType => "ToolMajorType";
        public string CalculationFormula => "CalculationFormula";
        public string UpdateDate => "UpdateDate";
        private readonly GalleVio.SqlServerModel.PotentialCalculationInfo DataModel = new GalleVio.SqlServerModel.PotentialCalculationInfo();
    }
}

/*
 * Describes the ImageAiAlarmResults table for AlchemySharp in two forms: Column getters resolved
 * by name through the ConcreteTable indexer, and a names class returning the same table and column
 * names as strings. Unlike the other tables here it has no Id column; the first column it exposes
 * is ConfigId.
 */
using AlchemySharp;

public class ImageAiAlarmResultsTable : ConcreteTable
{
    private readonly GalleVio.SqlServerModel.ImageAiAlarmResult DataModel = new GalleVio.SqlServerModel.ImageAiAlarmResult();

    /// <summary>
    /// Passes the default name, matching ImageAiAlarmResultsTableNames.Table.
    /// </summary>
    public ImageAiAlarmResultsTable() : base("ImageAiAlarmResults", null) { }

    /// <summary>
    /// Reuses these columns for a table under a caller-chosen name; the column lookups stay fixed.
    /// </summary>
    public ImageAiAlarmResultsTable(string tableName) : base(tableName, null) { }

    /// <summary>
    /// Columns are fetched through the indexer on each read, and these literals must match
    /// ImageAiAlarmResultsTableNames exactly.
    /// </summary>
    public Column ConfigId { get { return this["ConfigId"]; } }
    public Column LearnId { get { return this["LearnId"]; } }
    public Column UpdateDate { get { return this["UpdateDate"]; } }
    public Column LearnPhotoIdsStr { get { return this["LearnPhotoIdsStr"]; } }
    public Column TestPhotoIdsStr { get { return this["TestPhotoIdsStr"]; } }
    public Column ExperimentNo { get { return this["ExperimentNo"]; } }
    public Column ExperimentId { get { return this["ExperimentId"]; } }
    public Column ItemsBytes { get { return this["ItemsBytes"]; } }
    public Column ErrorBytes { get { return this["ErrorBytes"]; } }
    public Column AnomalyMax { get { return this["AnomalyMax"]; } }
}

public class ImageAiAlarmResultsTableNames
{
    public string Table
    {
        get
        {
            return "ImageAiAlarmResults";
        }
    }
    /// <summary>
    /// Mirrors the Column getters one for one; a rename must be made both here and in
    /// ImageAiAlarmResultsTable.
    /// </summary>
    public string ConfigId
    {
        get
        {
            return "ConfigId";
        }
    }
    public string LearnId
    {
        get
        {
            return "LearnId";
        }
    }
    public string UpdateDate
    {
        get
        {
            return "UpdateDate";
        }
    }
    public string LearnPhotoIdsStr
    {
        get
        {
            return "LearnPhotoIdsStr";
        }
    }
    public string TestPhotoIdsStr
    {
        get
        {
            return "TestPhotoIdsStr";
        }
    }
    public string ExperimentNo
    {
        get
        {
            return "ExperimentNo";
        }
    }
    public string ExperimentId
    {
        get
        {
            return "ExperimentId";
        }
    }
    public string ItemsBytes
    {
        get
        {
            return "ItemsBytes";
        }
    }
    public string ErrorBytes
    {
        get
        {
            return "ErrorBytes";
        }
    }
    public string AnomalyMax
    {
        get
        {
            return "AnomalyMax";
        }
    }
    private readonly GalleVio.SqlServerModel.ImageAiAlarmResult DataModel = new GalleVio.SqlServerModel.ImageAiAlarmResult();

}

/*
 * Describes the ImageAiAlarmConfigs table for AlchemySharp queries in two parallel forms.
 * ImageAiAlarmConfigsTable hands out Column objects fetched by name from the ConcreteTable indexer
 * for building queries. ImageAiAlarmConfigsTableNames returns the table and column names as
 * strings. The classes hold no shared state and neither references the other; each column name
 * appears as a separate literal in both, so adding, removing or renaming a column means editing
 * both lists.
 */
using AlchemySharp;

public class ImageAiAlarmConfigsTable : ConcreteTable
{
    private readonly GalleVio.SqlServerModel.ImageAiAlarmConfig DataModel = new GalleVio.SqlServerModel.ImageAiAlarmConfig();

    /// <summary>
    /// Uses the default table name, which ImageAiAlarmConfigsTableNames.Table also returns.
    /// </summary>
    public ImageAiAlarmConfigsTable() : base("ImageAiAlarmConfigs", null) { }

    /// <summary>
    /// Lets the same column properties address a table under another name; the lookups below still
    /// use the fixed column names.
    /// </summary>
    public ImageAiAlarmConfigsTable(string tableName) : base(tableName, null) { }

    /// <summary>
    /// Every getter calls the indexer with its literal on each access, so a mismatched name is not
    /// caught by the compiler and shows up only when the column is used.
    /// </summary>
    public Column Id { get { return this["Id"]; } }
    public Column McId { get { return this["McId"]; } }
    public Column Name { get { return this["Name"]; } }
    public Column UpdateDate { get { return this["UpdateDate"]; } }
    public Column CameraName { get { return this["CameraName"]; } }
    public Column CameraIndex { get { return this["CameraIndex"]; } }
    public Column Timing { get { return this["Timing"]; } }
    public Column FilterStr { get { return this["FilterStr"]; } }
    public Column SearchBeginDate { get { return this["SearchBeginDate"]; } }
    public Column SearchEndDate { get { return this["SearchEndDate"]; } }
    public Column State { get { return this["State"]; } }
    public Column PhotoIdsStr { get { return this["PhotoIdsStr"]; } }
    public Column AreaRectStr { get { return this["AreaRectStr"]; } }
    public Column JudgeEnabled { get { return this["JudgeEnabled"]; } }
    public Column MacroValue { get { return this["MacroValue"]; } }
    public Column OkPhotoIdsStr { get { return this["OkPhotoIdsStr"]; } }
    public Column NgPhotoIdsStr { get { return this["NgPhotoIdsStr"]; } }
    public Column SamplingPer { get { return this["SamplingPer"]; } }
    public Column SizeAttenuation { get { return this["SizeAttenuation"]; } }
    public Column LearningRatio { get { return this["LearningRatio"]; } }
    public Column PixelAnomalyThreshold { get { return this["PixelAnomalyThreshold"]; } }
    public Column AbnormalPixelCountThreshold { get { return this["AbnormalPixelCountThreshold"]; } }
    public Column RemoteMcId { get { return this["RemoteMcId"]; } }
    public Column InferOnEdge { get { return this["InferOnEdge"]; } }
}

public class ImageAiAlarmConfigsTableNames
{
    /// <summary>
    /// Returns the fixed default name; it does not reflect a name given to the string constructor
    /// of ImageAiAlarmConfigsTable.
    /// </summary>
    public string Table
    {
        get
        {
            return "ImageAiAlarmConfigs";
        }
    }
    /// <summary>
    /// Each property returns the literal used by the matching Column getter in
    /// ImageAiAlarmConfigsTable, so code can name columns as strings without creating a table
    /// object.
    /// </summary>
    public string Id
    {
        get
        {
            return "Id";
        }
    }
    public string McId
    {
        get
        {
            return "McId";
        }
    }
    public string Name
    {
        get
        {
            return "Name";
        }
    }
    public string UpdateDate
    {
        get
        {
            return "UpdateDate";
        }
    }
    public string CameraName
    {
        get
        {
            return "CameraName";
        }
    }
    public string CameraIndex
    {
        get
        {
            return "CameraIndex";
        }
    }
    public string Timing
    {
        get
        {
            return "Timing";
        }
    }
    public string FilterStr
    {
        get
        {
            return "FilterStr";
        }
    }
    public string SearchBeginDate
    {
        get
        {
            return "SearchBeginDate";
        }
    }
    public string SearchEndDate
    {
        get
        {
            return "SearchEndDate";
        }
    }
    public string State
    {
        get
        {
            return "State";
        }
    }
    public string PhotoIdsStr
    {
        get
        {
            return "PhotoIdsStr";
        }
    }
    public string AreaRectStr
    {
        get
        {
            return "AreaRectStr";
        }
    }
    public string JudgeEnabled
    {
        get
        {
            return "JudgeEnabled";
        }
    }
    public string MacroValue
    {
        get
        {
            return "MacroValue";
        }
    }
    public string OkPhotoIdsStr
    {
        get
        {
            return "OkPhotoIdsStr";
        }
    }
    public string NgPhotoIdsStr
    {
        get
        {
            return "NgPhotoIdsStr";
        }
    }
    public string SamplingPer
    {
        get
        {
            return "SamplingPer";
        }
    }
    public string SizeAttenuation
    {
        get
        {
            return "SizeAttenuation";
        }
    }
    public string LearningRatio
    {
        get
        {
            return "LearningRatio";
        }
    }
    public string PixelAnomalyThreshold
    {
        get
        {
            return "PixelAnomalyThreshold";
        }
    }
    public string AbnormalPixelCountThreshold
    {
        get
        {
            return "AbnormalPixelCountThreshold";
        }
    }
    public string RemoteMcId
    {
        get
        {
            return "RemoteMcId";
        }
    }
    /// <summary>
    /// Last entry; this list must hold the same set of names as the Column getters so that both
    /// classes describe the same columns.
    /// </summary>
    public string InferOnEdge
    {
        get
        {
            return "InferOnEdge";
        }
    }
    private readonly GalleVio.SqlServerModel.ImageAiAlarmConfig DataModel = new GalleVio.SqlServerModel.ImageAiAlarmConfig();

}

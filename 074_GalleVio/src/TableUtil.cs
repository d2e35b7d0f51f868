/*
 * Describes five database tables (AiAlarm, ProcessStart, WebApiHistory, ViewerUsageHistory and
 * AggregateProcessEnd) as pairs of classes built from their column names. Each ...Table class
 * derives from ConcreteTable, passes a table name to the base constructor, and exposes one
 * property per column that fetches a Column from the base indexer by its literal name. Each
 * matching ...TableNames class returns the same table and column names as plain strings, for
 * callers that need the text rather than a Column object. The two classes of a pair share no
 * state; they agree only because their literals are identical, so any column added or renamed in
 * one must be changed the same way in the other.
 */
using GalleVio.AzureDb;
using AlchemySharp;

/// <summary>
/// Typed view of the AiAlarm table with 47 column properties. Query code can write table.McId
/// instead of repeating the string "McId".
/// </summary>
public class AiAlarmTable : ConcreteTable
{
    /// <summary>
    /// The parameterless constructor fixes the table name to "AiAlarm", the same text that
    /// AiAlarmTableNames.Table returns.
    /// </summary>
    public AiAlarmTable() : base("AiAlarm") { }
    /// <summary>
    /// Passes any caller-given name to the base, so the same 47 column properties can describe
    /// another table with this layout. AiAlarmTableNames.Table still returns "AiAlarm" in that
    /// case, so code mixing the two must not assume the names match.
    /// </summary>
    public AiAlarmTable(string tableName) : base(tableName) { }

    /// <summary>
    /// Every column property calls the base indexer on each access with its exact literal name, and
    /// this class keeps no cached Column. A typo in the string only shows up when the indexer is
    /// given a name the table does not have.
    /// </summary>
    public Column Id { get { return this["Id"]; } }
    public Column StartDate { get { return this["StartDate"]; } }
    public Column EndDate { get { return this["EndDate"]; } }
    public Column WorkPartsNo { get { return this["WorkPartsNo"]; } }
    public Column WorkPartsName { get { return this["WorkPartsName"]; } }
    public Column ProcessName { get { return this["ProcessName"]; } }
    public Column MainPrgNo { get { return this["MainPrgNo"]; } }
    public Column WorkId { get { return this["WorkId"]; } }
    public Column McId { get { return this["McId"]; } }
    public Column Country { get { return this["Country"]; } }
    public Column Company { get { return this["Company"]; } }
    public Column Factory { get { return this["Factory"]; } }
    public Column Building { get { return this["Building"]; } }
    public Column LineName { get { return this["LineName"]; } }
    public Column EquipmentName { get { return this["EquipmentName"]; } }
    public Column EquipmentType { get { return this["EquipmentType"]; } }
    public Column PcName { get { return this["PcName"]; } }
    public Column WorkerId { get { return this["WorkerId"]; } }
    public Column RowDisplayName { get { return this["RowDisplayName"]; } }
    public Column LearningResultName { get { return this["LearningResultName"]; } }
    public Column LearningResultNo { get { return this["LearningResultNo"]; } }
    public Column LearningResultId { get { return this["LearningResultId"]; } }
    public Column ToolNo { get { return this["ToolNo"]; } }
    public Column AbnormalThreshold { get { return this["AbnormalThreshold"]; } }
    public Column MaxAbnormalValue { get { return this["MaxAbnormalValue"]; } }
    public Column AvgAbnormalValue { get { return this["AvgAbnormalValue"]; } }
    public Column MachineType { get { return this["MachineType"]; } }
    public Column IpAddress { get { return this["IpAddress"]; } }
    public Column WirelessIpAddress { get { return this["WirelessIpAddress"]; } }
    public Column LoggerVersion { get { return this["LoggerVersion"]; } }
    public Column TorquePresence { get { return this["TorquePresence"]; } }
    public Column ProcessEndType { get { return this["ProcessEndType"]; } }
    public Column ToolPresence { get { return this["ToolPresence"]; } }
    public Column DataAttributeStr { get { return this["DataAttributeStr"]; } }
    public Column ProcessBeginDate { get { return this["ProcessBeginDate"]; } }
    public Column ResultType { get { return this["ResultType"]; } }
    public Column SrcDataType { get { return this["SrcDataType"]; } }
    public Column IsMachineDiagnosis { get { return this["IsMachineDiagnosis"]; } }
    /// <summary>
    /// The six Trend columns pair a Reference and a Comparison value for both Avg and Sd, each with
    /// a ChangeRate, followed by TrendEffectSize. Only the column names are declared here, and
    /// neither their types nor how they are computed appear in this class.
    /// </summary>
    public Column TrendReferenceAvg { get { return this["TrendReferenceAvg"]; } }
    public Column TrendComparisonAvg { get { return this["TrendComparisonAvg"]; } }
    public Column TrendAvgChangeRate { get { return this["TrendAvgChangeRate"]; } }
    public Column TrendReferenceSd { get { return this["TrendReferenceSd"]; } }
    public Column TrendComparisonSd { get { return this["TrendComparisonSd"]; } }
    public Column TrendSdChangeRate { get { return this["TrendSdChangeRate"]; } }
    public Column TrendEffectSize { get { return this["TrendEffectSize"]; } }
    public Column MaxWaveMatch { get { return this["MaxWaveMatch"]; } }
    public Column ZeroCorrectionValue { get { return this["ZeroCorrectionValue"]; } }

    private readonly AiAlarm DataModel = new AiAlarm();
}

/// <summary>
/// String-only twin of AiAlarmTable that lists the same 47 column names in the same order. The
/// properties are instance members, so a caller creates an instance to read them.
/// </summary>
public class AiAlarmTableNames
{
    /// <summary>
    /// Always returns the fixed default name, even when an AiAlarmTable was built with the overload
    /// that takes another table name.
    /// </summary>
    public string Table { get { return "AiAlarm"; } }
    /// <summary>
    /// Each property returns a literal identical to the one used by the AiAlarmTable property of
    /// the same name. Keep both in step when a column changes.
    /// </summary>
    public string Id { get { return "Id"; } }
    public string StartDate { get { return "StartDate"; } }
    public string EndDate { get { return "EndDate"; } }
    public string WorkPartsNo { get { return "WorkPartsNo"; } }
    public string WorkPartsName { get { return "WorkPartsName"; } }
    public string ProcessName { get { return "ProcessName"; } }
    public string MainPrgNo { get { return "MainPrgNo"; } }
    public string WorkId { get { return "WorkId"; } }
    public string McId { get { return "McId"; } }
    public string Country { get { return "Country"; } }
    public string Company { get { return "Company"; } }
    public string Factory { get { return "Factory"; } }
    public string Building { get { return "Building"; } }
    public string LineName { get { return "LineName"; } }
    public string EquipmentName { get { return "EquipmentName"; } }
    public string EquipmentType { get { return "EquipmentType"; } }
    public string PcName { get { return "PcName"; } }
    public string WorkerId { get { return "WorkerId"; } }
    public string RowDisplayName { get { return "RowDisplayName"; } }
    public string LearningResultName { get { return "LearningResultName"; } }
    public string LearningResultNo { get { return "LearningResultNo"; } }
    public string LearningResultId { get { return "LearningResultId"; } }
    public string ToolNo { get { return "ToolNo"; } }
    public string AbnormalThreshold { get { return "AbnormalThreshold"; } }
    public string MaxAbnormalValue { get { return "MaxAbnormalValue"; } }
    public string AvgAbnormalValue { get { return "AvgAbnormalValue"; } }
    public string MachineType { get { return "MachineType"; } }
    public string IpAddress { get { return "IpAddress"; } }
    public string WirelessIpAddress { get { return "WirelessIpAddress"; } }
    public string LoggerVersion { get { return "LoggerVersion"; } }
    public string TorquePresence { get { return "TorquePresence"; } }
    public string ProcessEndType { get { return "ProcessEndType"; } }
    public string ToolPresence { get { return "ToolPresence"; } }
    public string DataAttributeStr { get { return "DataAttributeStr"; } }
    public string ProcessBeginDate { get { return "ProcessBeginDate"; } }
    public string ResultType { get { return "ResultType"; } }
    public string SrcDataType { get { return "SrcDataType"; } }
    public string IsMachineDiagnosis { get { return "IsMachineDiagnosis"; } }
    public string TrendReferenceAvg { get { return "TrendReferenceAvg"; } }
    public string TrendComparisonAvg { get { return "TrendComparisonAvg"; } }
    public string TrendAvgChangeRate { get { return "TrendAvgChangeRate"; } }
    public string TrendReferenceSd { get { return "TrendReferenceSd"; } }
    public string TrendComparisonSd { get { return "TrendComparisonSd"; } }
    public string TrendSdChangeRate { get { return "TrendSdChangeRate"; } }
    public string TrendEffectSize { get { return "TrendEffectSize"; } }
    public string MaxWaveMatch { get { return "MaxWaveMatch"; } }
    public string ZeroCorrectionValue { get { return "ZeroCorrectionValue"; } }

    private readonly AiAlarm DataModel = new AiAlarm();
}

/// <summary>
/// Typed view of the ProcessStart table with 34 column properties. It has no Id column, so
/// StartDate and McId are the first two properties listed.
/// </summary>
public class ProcessStartTable : ConcreteTable
{
    /// <summary>
    /// Default table name "ProcessStart", matching ProcessStartTableNames.Table.
    /// </summary>
    public ProcessStartTable() : base("ProcessStart") { }
    /// <summary>
    /// Lets a caller use the same column layout under another table name. The paired Names class
    /// still reports "ProcessStart".
    /// </summary>
    public ProcessStartTable(string tableName) : base(tableName) { }

    public Column StartDate { get { return this["StartDate"]; } }
    public Column McId { get { return this["McId"]; } }
    public Column Country { get { return this["Country"]; } }
    public Column Company { get { return this["Company"]; } }
    public Column Factory { get { return this["Factory"]; } }
    public Column Building { get { return this["Building"]; } }
    public Column LineName { get { return this["LineName"]; } }
    public Column EquipmentName { get { return this["EquipmentName"]; } }
    public Column EquipmentType { get { return this["EquipmentType"]; } }
    public Column MachineType { get { return this["MachineType"]; } }
    public Column IpAddress { get { return this["IpAddress"]; } }
    public Column WirelessIpAddress { get { return this["WirelessIpAddress"]; } }
    public Column LoggerVersion { get { return this["LoggerVersion"]; } }
    public Column PcName { get { return this["PcName"]; } }
    public Column TorquePresence { get { return this["TorquePresence"]; } }
    public Column ProcessEndType { get { return this["ProcessEndType"]; } }
    public Column ToolPresence { get { return this["ToolPresence"]; } }
    /// <summary>
    /// OperatorName, LinkExcelName, the four ...Comment columns, CommentCount and SystemNo appear
    /// in ProcessStart but not among the AiAlarm columns. Code that copies values between the two
    /// tables has to handle these columns separately.
    /// </summary>
    public Column OperatorName { get { return this["OperatorName"]; } }
    public Column WorkerId { get { return this["WorkerId"]; } }
    public Column LinkExcelName { get { return this["LinkExcelName"]; } }
    public Column ProcessName { get { return this["ProcessName"]; } }
    public Column PartNumComment { get { return this["PartNumComment"]; } }
    public Column PartNameComment { get { return this["PartNameComment"]; } }
    public Column ProcessComment { get { return this["ProcessComment"]; } }
    public Column MaterialComment { get { return this["MaterialComment"]; } }
    public Column WorkPartsNo { get { return this["WorkPartsNo"]; } }
    public Column WorkPartsName { get { return this["WorkPartsName"]; } }
    public Column CommentCount { get { return this["CommentCount"]; } }
    public Column Material { get { return this["Material"]; } }
    public Column HeatTreatmentSymbol { get { return this["HeatTreatmentSymbol"]; } }
    public Column WorkId { get { return this["WorkId"]; } }
    public Column MainPrgNo { get { return this["MainPrgNo"]; } }
    public Column DataAttributeStr { get { return this["DataAttributeStr"]; } }
    public Column SystemNo { get { return this["SystemNo"]; } }

    private readonly ProcessStart DataModel = new ProcessStart();
}

/// <summary>
/// Plain-string counterpart of ProcessStartTable with the same 34 column names. Table always
/// returns the default name.
/// </summary>
public class ProcessStartTableNames
{
    public string Table { get { return "ProcessStart"; } }
    /// <summary>
    /// Each literal must match the ProcessStartTable property of the same name character for
    /// character.
    /// </summary>
    public string StartDate { get { return "StartDate"; } }
    public string McId { get { return "McId"; } }
    public string Country { get { return "Country"; } }
    public string Company { get { return "Company"; } }
    public string Factory { get { return "Factory"; } }
    public string Building { get { return "Building"; } }
    public string LineName { get { return "LineName"; } }
    public string EquipmentName { get { return "EquipmentName"; } }
    public string EquipmentType { get { return "EquipmentType"; } }
    public string MachineType { get { return "MachineType"; } }
    public string IpAddress { get { return "IpAddress"; } }
    public string WirelessIpAddress { get { return "WirelessIpAddress"; } }
    public string LoggerVersion { get { return "LoggerVersion"; } }
    public string PcName { get { return "PcName"; } }
    public string TorquePresence { get { return "TorquePresence"; } }
    public string ProcessEndType { get { return "ProcessEndType"; } }
    public string ToolPresence { get { return "ToolPresence"; } }
    public string OperatorName { get { return "OperatorName"; } }
    public string WorkerId { get { return "WorkerId"; } }
    public string LinkExcelName { get { return "LinkExcelName"; } }
    public string ProcessName { get { return "ProcessName"; } }
    public string PartNumComment { get { return "PartNumComment"; } }
    public string PartNameComment { get { return "PartNameComment"; } }
    public string ProcessComment { get { return "ProcessComment"; } }
    public string MaterialComment { get { return "MaterialComment"; } }
    public string WorkPartsNo { get { return "WorkPartsNo"; } }
    public string WorkPartsName { get { return "WorkPartsName"; } }
    public string CommentCount { get { return "CommentCount"; } }
    public string Material { get { return "Material"; } }
    public string HeatTreatmentSymbol { get { return "HeatTreatmentSymbol"; } }
    public string WorkId { get { return "WorkId"; } }
    public string MainPrgNo { get { return "MainPrgNo"; } }
    public string DataAttributeStr { get { return "DataAttributeStr"; } }
    public string SystemNo { get { return "SystemNo"; } }

    private readonly ProcessStart DataModel = new ProcessStart();
}

/// <summary>
/// Typed view of the WebApiHistory table with 21 column properties. Like ProcessStart it declares
/// no Id column, and BeginDate and EndDate are its two date-named columns.
/// </summary>
public class WebApiHistoryTable : ConcreteTable
{
    /// <summary>
    /// The default table name is "WebApiHistory". The string overload swaps in another name while
    /// keeping these column properties.
    /// </summary>
    public WebApiHistoryTable() : base("WebApiHistory") { }
    public WebApiHistoryTable(string tableName) : base(tableName) { }

    public Column BeginDate { get { return this["BeginDate"]; } }
    public Column EndDate { get { return this["EndDate"]; } }
    public Column DisplayName { get { return this["DisplayName"]; } }
    public Column MethodName { get { return this["MethodName"]; } }
    public Column McIdsStr { get { return this["McIdsStr"]; } }
    public Column PersonalName { get { return this["PersonalName"]; } }
    public Column UserCompanyName { get { return this["UserCompanyName"]; } }
    public Column Place { get { return this["Place"]; } }
    public Column Department { get { return this["Department"]; } }
    /// <summary>
    /// The column is named "Group" and is looked up through the indexer by that literal like every
    /// other column here.
    /// </summary>
    public Column Group { get { return this["Group"]; } }
    public Column Division { get { return this["Division"]; } }
    public Column UserMailAddress { get { return this["UserMailAddress"]; } }
    public Column PcName { get { return this["PcName"]; } }
    public Column PcUser { get { return this["PcUser"]; } }
    public Column ClientIpAddress { get { return this["ClientIpAddress"]; } }
    public Column TalvoLinLoginUser { get { return this["TalvoLinLoginUser"]; } }
    /// <summary>
    /// The property declaration has an extra space before the brace, but the looked-up name is
    /// still the literal "ActiveFormName".
    /// </summary>
    public Column ActiveFormName  { get { return this["ActiveFormName"]; } }
    public Column Parameter { get { return this["Parameter"]; } }
    public Column IsSuccess { get { return this["IsSuccess"]; } }
    public Column PcAuthenticationKey { get { return this["PcAuthenticationKey"]; } }
    public Column AppName { get { return this["AppName"]; } }

    private readonly WebApiHistoryItem DataModel = new WebApiHistoryItem();
}

/// <summary>
/// Returns the 21 WebApiHistory column names as strings in the same order as WebApiHistoryTable.
/// Table always gives "WebApiHistory".
/// </summary>
public class WebApiHistoryTableNames
{
    public string Table { get { return "WebApiHistory"; } }
    public string BeginDate { get { return "BeginDate"; } }
    public string EndDate { get { return "EndDate"; } }
    public string DisplayName { get { return "DisplayName"; } }
    public string MethodName { get { return "MethodName"; } }
    public string McIdsStr { get { return "McIdsStr"; } }
    public string PersonalName { get { return "PersonalName"; } }
    public string UserCompanyName { get { return "UserCompanyName"; } }
    public string Place { get { return "Place"; } }
    public string Department { get { return "Department"; } }
    public string Group { get { return "Group"; } }
    public string Division { get { return "Division"; } }
    public string UserMailAddress { get { return "UserMailAddress"; } }
    public string PcName { get { return "PcName"; } }
    public string PcUser { get { return "PcUser"; } }
    public string ClientIpAddress { get { return "ClientIpAddress"; } }
    public string TalvoLinLoginUser { get { return "TalvoLinLoginUser"; } }
    /// <summary>
    /// Same literal as WebApiHistoryTable.ActiveFormName, so the two classes still agree despite
    /// the extra space in the declaration.
    /// </summary>
    public string ActiveFormName  { get { return "ActiveFormName"; } }
    public string Parameter { get { return "Parameter"; } }
    public string IsSuccess { get { return "IsSuccess"; } }
    public string PcAuthenticationKey { get { return "PcAuthenticationKey"; } }
    public string AppName { get { return "AppName"; } }

    private readonly WebApiHistoryItem DataModel = new WebApiHistoryItem();
}

/// <summary>
/// Typed view of the ViewerUsageHistory table with 17 column properties. Many of its user and PC
/// columns reuse the names found in WebApiHistory (PersonalName through PcAuthenticationKey), but
/// Minutes, FormName and Language appear only here.
/// </summary>
public class ViewerUsageHistoryTable : ConcreteTable
{
    /// <summary>
    /// The default table name is "ViewerUsageHistory". The second constructor forwards a
    /// caller-given name instead.
    /// </summary>
    public ViewerUsageHistoryTable() : base("ViewerUsageHistory") { }
    public ViewerUsageHistoryTable(string tableName) : base(tableName) { }

    public Column BeginDate { get { return this["BeginDate"]; } }
    public Column EndDate { get { return this["EndDate"]; } }
    /// <summary>
    /// Minutes is declared as a column of its own next to BeginDate and EndDate. Nothing in this
    /// class derives it from the two dates.
    /// </summary>
    public Column Minutes { get { return this["Minutes"]; } }
    public Column FormName { get { return this["FormName"]; } }
    public Column PersonalName { get { return this["PersonalName"]; } }
    public Column UserCompanyName { get { return this["UserCompanyName"]; } }
    public Column Place { get { return this["Place"]; } }
    public Column Department { get { return this["Department"]; } }
    public Column Group { get { return this["Group"]; } }
    public Column Division { get { return this["Division"]; } }
    public Column UserMailAddress { get { return this["UserMailAddress"]; } }
    public Column PcName { get { return this["PcName"]; } }
    public Column PcUser { get { return this["PcUser"]; } }
    public Column ClientIpAddress { get { return this["ClientIpAddress"]; } }
    public Column TalvoLinLoginUser { get { return this["TalvoLinLoginUser"]; } }
    public Column Language { get { return this["Language"]; } }
    public Column PcAuthenticationKey { get { return this["PcAuthenticationKey"]; } }

    private readonly ViewerUsageHistoryItem DataModel = new ViewerUsageHistoryItem();
}


/// <summary>
/// String counterpart of ViewerUsageHistoryTable with the same 17 column names. Table always
/// returns the default name.
/// </summary>
public class ViewerUsageHistoryTableNames
{
    public string Table { get { return "ViewerUsageHistory"; } }
    /// <summary>
    /// Each literal matches the ViewerUsageHistoryTable property of the same name.
    /// </summary>
    public string BeginDate { get { return "BeginDate"; } }
    public string EndDate { get { return "EndDate"; } }
    public string Minutes { get { return "Minutes"; } }
    public string FormName { get { return "FormName"; } }
    public string PersonalName { get { return "PersonalName"; } }
    public string UserCompanyName { get { return "UserCompanyName"; } }
    public string Place { get { return "Place"; } }
    public string Department { get { return "Department"; } }
    public string Group { get { return "Group"; } }
    public string Division { get { return "Division"; } }
    public string UserMailAddress { get { return "UserMailAddress"; } }
    public string PcName { get { return "PcName"; } }
    public string PcUser { get { return "PcUser"; } }
    public string ClientIpAddress { get { return "ClientIpAddress"; } }
    public string TalvoLinLoginUser { get { return "TalvoLinLoginUser"; } }
    public string Language { get { return "Language"; } }
    public string PcAuthenticationKey { get { return "PcAuthenticationKey"; } }

    private readonly ViewerUsageHistoryItem DataModel = new ViewerUsageHistoryItem();
}

/// <summary>
/// Typed view of the AggregateProcessEnd table with 17 column properties. Its key column is spelled
/// "ID" in capitals, unlike the "Id" of AiAlarmTable, so code shared between tables must use each
/// literal exactly as written here.
/// </summary>
public class AggregateProcessEndTable : ConcreteTable
{
    /// <summary>
    /// The default table name is "AggregateProcessEnd". The string overload reuses these columns
    /// under another table name.
    /// </summary>
    public AggregateProcessEndTable() : base("AggregateProcessEnd") { }
    public AggregateProcessEndTable(string tableName) : base(tableName) { }

    public Column ID { get { return this["ID"]; } }
    public Column McId { get { return this["McId"]; } }
    /// <summary>
    /// AggMonth and UpdateDate are the only date-like column names in this table. There is no
    /// StartDate or EndDate as in the other tables.
    /// </summary>
    public Column AggMonth { get { return this["AggMonth"]; } }
    public Column WorkPartsNo { get { return this["WorkPartsNo"]; } }
    public Column WorkPartsName { get { return this["WorkPartsName"]; } }
    public Column ProcessName { get { return this["ProcessName"]; } }
    /// <summary>
    /// TotalVolume, CycleTimeAvg and CycleTimeSum are declared as stored columns. This class
    /// computes none of them from the others.
    /// </summary>
    public Column TotalVolume { get { return this["TotalVolume"]; } }
    public Column CycleTimeAvg { get { return this["CycleTimeAvg"]; } }
    public Column CycleTimeSum { get { return this["CycleTimeSum"]; } }
    public Column Material { get { return this["Material"]; } }
    public Column HeatTreatmentSymbol { get { return this["HeatTreatmentSymbol"]; } }
    public Column WorkId { get { return this["WorkId"]; } }
    public Column MainPrgNo { get { return this["MainPrgNo"]; } }
    public Column UnregisteredTools { get { return this["UnregisteredTools"]; } }
    public Column UsedTools { get { return this["UsedTools"]; } }
    public Column DataAttributeStr { get { return this["DataAttributeStr"]; } }
    public Column UpdateDate { get { return this["UpdateDate"]; } }

    private readonly AggregateProcessEnd DataModel = new AggregateProcessEnd();
}

/// <summary>
/// String counterpart of AggregateProcessEndTable with the same 17 column names, including the
/// capitalised "ID".
/// </summary>
public class AggregateProcessEndTableNames
{
    public string Table { get { return "AggregateProcessEnd"; } }
    /// <summary>
    /// Must stay "ID" to match AggregateProcessEndTable.ID. Writing "Id" here would give a
    /// different string from the one the table class looks up.
    /// </summary>
    public string ID { get { return "ID"; } }
    public string McId { get { return "McId"; } }
    public string AggMonth { get { return "AggMonth"; } }
    public string WorkPartsNo { get { return "WorkPartsNo"; } }
    public string WorkPartsName { get { return "WorkPartsName"; } }
    public string ProcessName { get { return "ProcessName"; } }
    public string TotalVolume { get { return "TotalVolume"; } }
    public string CycleTimeAvg { get { return "CycleTimeAvg"; } }
    public string CycleTimeSum { get { return "CycleTimeSum"; } }
    public string Material { get { return "Material"; } }
    public string HeatTreatmentSymbol { get { return "HeatTreatmentSymbol"; } }
    public string WorkId { get { return "WorkId"; } }
    public string MainPrgNo { get { return "MainPrgNo"; } }
    public string UnregisteredTools { get { return "UnregisteredTools"; } }
    public string UsedTools { get { return "UsedTools"; } }
    public string DataAttributeStr { get { return "DataAttributeStr"; } }
    public string UpdateDate { get { return "UpdateDate"; } }

    private readonly AggregateProcessEnd DataModel = new AggregateProcessEnd();
}

/*
 * Maps eleven SQL Server tables onto AlchemySharp by pairing each ConcreteTable subclass with a
 * plain Names class. Each table class exposes its columns as properties that look up a Column from
 * the base indexer by a fixed string key. Each Names class returns those same keys, plus the
 * default table name, as ordinary strings. A table object built with no argument binds to its
 * default name, while the string overload binds the same column keys to a name the caller passes.
 * No state is shared between classes, and each pair is kept in step only by matching literals.
 */
using AlchemySharp;


// C#-Versin AlchemySharp: Sql-ServerTable(Klasse McIndicatorInfosTable) .
public class McIndicatorInfosTable: ConcreteTable
{
	private readonly GalleVio.SqlServerModel.McIndicatorInfo DataModel = new GalleVio.SqlServerModel.McIndicatorInfo();

	/// <summary>
	/// Passes the fixed table name and null to ConcreteTable. Every table class in this file passes
	/// null as that second argument, so a new table class modelled on these should keep that shape
	/// unless the base's use of the argument is checked first.
	/// </summary>
	public McIndicatorInfosTable()
		:base("McIndicatorInfos", null)  {}

	/// <summary>
	/// Binds the same column keys to a table name chosen by the caller. The properties below do not
	/// change with it, so the named table must have every column spelled exactly as listed. For
	/// example, new McIndicatorInfosTable("OtherName").McId still asks the base for "McId".
	/// </summary>
	public McIndicatorInfosTable(string tableName)
		:base(tableName, null) {}


	/// <summary>
	/// Each column property calls the base indexer on every read, and nothing is cached here.
	/// Reading Id twice makes two lookups, and what comes back, including for an unknown key, is
	/// decided only by ConcreteTable.
	/// </summary>
	public Column Id { get { return this["Id"]; } }
	public Column McId { get { return this["McId"]; } }
	public Column Country { get { return this["Country"]; } }
	public Column Company { get { return this["Company"]; } }
	public Column Factory { get { return this["Factory"]; } }
	public Column Building { get { return this["Building"]; } }
	public Column LineName { get { return this["LineName"]; } }
	public Column MachineryName { get { return this["MachineryName"]; } }
	public Column IndicatorName { get { return this["IndicatorName"]; } }
	public Column UpdateDate { get { return this["UpdateDate"]; } }
	public Column TargetType { get { return this["TargetType"]; } }
	public Column TargetValue { get { return this["TargetValue"]; } }
	public Column AggregateType { get { return this["AggregateType"]; } }
	public Column PartsNum { get { return this["PartsNum"]; } }
	public Column PartsName { get { return this["PartsName"]; } }
	public Column ProcessName { get { return this["ProcessName"]; } }
	/// <summary>
	/// Spelled MainPrgName here, while McToolWearRate uses MainProgramName and SensingToolSettings
	/// uses MainPrgNo. Code shared across these tables therefore cannot reuse one key for that
	/// column.
	/// </summary>
	public Column MainPrgName { get { return this["MainPrgName"]; } }
	public Column ConfigBinary { get { return this["ConfigBinary"]; } }
}


/// <summary>
/// Mirrors McIndicatorInfosTable as plain strings with no code link to it. Adding, renaming or
/// dropping a column means editing both classes in the same way, or Column-based queries and
/// string-built ones will name different columns.
/// </summary>
public class McIndicatorInfosTableNames
{
	private readonly GalleVio.SqlServerModel.McIndicatorInfo DataModel = new GalleVio.SqlServerModel.McIndicatorInfo();

	/// <summary>
	/// Always returns the default name. If a McIndicatorInfosTable was built with the string
	/// overload, this value no longer matches the table that object is bound to.
	/// </summary>
	public string Table { get { return "McIndicatorInfos"; } }
	public string Id { get { return "Id"; } }
	public string McId { get { return "McId"; } }
	public string Country { get { return "Country"; } }
	public string Company { get { return "Company"; } }
	public string Factory { get { return "Factory"; } }
	public string Building { get { return "Building"; } }
	public string LineName { get { return "LineName"; } }
	public string MachineryName { get { return "MachineryName"; } }
	public string IndicatorName { get { return "IndicatorName"; } }
	public string UpdateDate { get { return "UpdateDate"; } }
	public string TargetType { get { return "TargetType"; } }
	public string TargetValue { get { return "TargetValue"; } }
	public string AggregateType { get { return "AggregateType"; } }
	public string PartsNum { get { return "PartsNum"; } }
	public string PartsName { get { return "PartsName"; } }
	public string ProcessName { get { return "ProcessName"; } }
	public string MainPrgName { get { return "MainPrgName"; } }
	public string ConfigBinary { get { return "ConfigBinary"; } }
}

// C#-Versin AlchemySharp: Sql-ServerTable(Klasse VibrationAnalysisDataTable) .
public class VibrationAnalysisDataTable: ConcreteTable
{
	private readonly GalleVio.SqlServerModel.VibrationAnalysisData DataModel = new GalleVio.SqlServerModel.VibrationAnalysisData();

	/// <summary>
	/// Binds to "VibrationAnalysisData", which is also the value
	/// VibrationAnalysisDataTableNames.Table returns; the two literals must change together.
	/// </summary>
	public VibrationAnalysisDataTable()
		:base("VibrationAnalysisData", null)  {}

	public VibrationAnalysisDataTable(string tableName)
		:base(tableName, null) {}


	public Column Id { get { return this["Id"]; } }
	public Column McId { get { return this["McId"]; } }
	public Column ToolNo { get { return this["ToolNo"]; } }
	public Column ToolName { get { return this["ToolName"]; } }
	public Column ToolCategory { get { return this["ToolCategory"]; } }
	public Column ToolSubCategory { get { return this["ToolSubCategory"]; } }
	/// <summary>
	/// This table's timestamp key is UpdateTime, not the UpdateDate used by most tables here, so a
	/// filter copied from another table needs this key changed.
	/// </summary>
	public Column UpdateTime { get { return this["UpdateTime"]; } }
	public Column MeasData { get { return this["MeasData"]; } }
}


/// <summary>
/// Gives the eight VibrationAnalysisData keys as strings in the same order as the table class; the
/// order itself carries no meaning in this code, only the spelling must match.
/// </summary>
public class VibrationAnalysisDataTableNames
{
	private readonly GalleVio.SqlServerModel.VibrationAnalysisData DataModel = new GalleVio.SqlServerModel.VibrationAnalysisData();

	public string Table { get { return "VibrationAnalysisData"; } }
	public string Id { get { return "Id"; } }
	public string McId { get { return "McId"; } }
	public string ToolNo { get { return "ToolNo"; } }
	public string ToolName { get { return "ToolName"; } }
	public string ToolCategory { get { return "ToolCategory"; } }
	public string ToolSubCategory { get { return "ToolSubCategory"; } }
	public string UpdateTime { get { return "UpdateTime"; } }
	public string MeasData { get { return "MeasData"; } }
}

// C#-Versin AlchemySharp: Sql-ServerTable(Klasse MachineryScheduleTable) .
public class MachineryScheduleTable: ConcreteTable
{
	private readonly GalleVio.SqlServerModel.MachinerySchedule DataModel = new GalleVio.SqlServerModel.MachinerySchedule();

	/// <summary>
	/// Binds to "MachinerySchedule"; the overload below reuses the same nine column keys under
	/// another name.
	/// </summary>
	public MachineryScheduleTable()
		:base("MachinerySchedule", null)  {}

	public MachineryScheduleTable(string tableName)
		:base(tableName, null) {}


	public Column Id { get { return this["Id"]; } }
	public Column McId { get { return this["McId"]; } }
	/// <summary>
	/// "Order" is a reserved word in T-SQL, so any SQL text written by hand with this key has to
	/// bracket it as [Order] to parse.
	/// </summary>
	public Column Order { get { return this["Order"]; } }
	public Column StartDate { get { return this["StartDate"]; } }
	public Column EndDate { get { return this["EndDate"]; } }
	public Column ProcessName { get { return this["ProcessName"]; } }
	public Column PartsNum { get { return this["PartsNum"]; } }
	public Column UpdateDate { get { return this["UpdateDate"]; } }
	public Column UploadUserName { get { return this["UploadUserName"]; } }
}


public class MachineryScheduleTableNames
{
	private readonly GalleVio.SqlServerModel.MachinerySchedule DataModel = new GalleVio.SqlServerModel.MachinerySchedule();

	public string Table { get { return "MachinerySchedule"; } }
	public string Id { get { return "Id"; } }
	public string McId { get { return "McId"; } }
	/// <summary>
	/// Same reserved-word key as MachineryScheduleTable.Order. A caller concatenating this string
	/// into a statement must add the brackets itself, because the property returns the bare word.
	/// </summary>
	public string Order { get { return "Order"; } }
	public string StartDate { get { return "StartDate"; } }
	public string EndDate { get { return "EndDate"; } }
	public string ProcessName { get { return "ProcessName"; } }
	public string PartsNum { get { return "PartsNum"; } }
	public string UpdateDate { get { return "UpdateDate"; } }
	public string UploadUserName { get { return "UploadUserName"; } }
}

// C#-Versin AlchemySharp: Sql-ServerTable(Klasse McToolWearRateTable) .
public class McToolWearRateTable: ConcreteTable
{
	private readonly GalleVio.SqlServerModel.McToolWearRate DataModel = new GalleVio.SqlServerModel.McToolWearRate();

	/// <summary>
	/// Binds to "McToolWearRate"; the table name is singular here even though many other tables in
	/// this file use plural names, so the literal cannot be derived from a rule.
	/// </summary>
	public McToolWearRateTable()
		:base("McToolWearRate", null)  {}

	public McToolWearRateTable(string tableName)
		:base(tableName, null) {}


	public Column Id { get { return this["Id"]; } }
	public Column McId { get { return this["McId"]; } }
	public Column ProcessName { get { return this["ProcessName"]; } }
	public Column PartsNum { get { return this["PartsNum"]; } }
	/// <summary>
	/// Uses the long spelling MainProgramName, unlike MainPrgName in McIndicatorInfos and MainPrgNo
	/// in SensingToolSettings.
	/// </summary>
	public Column MainProgramName { get { return this["MainProgramName"]; } }
	public Column UpdateDate { get { return this["UpdateDate"]; } }
	public Column ToolNo { get { return this["ToolNo"]; } }
	public Column ToolLifeUsageRateData { get { return this["ToolLifeUsageRateData"]; } }
	public Column PathNo { get { return this["PathNo"]; } }
	public Column ToolIsH { get { return this["ToolIsH"]; } }
}


/// <summary>
/// Returns the ten McToolWearRate keys as strings; PathNo and ToolIsH appear only in this pair
/// within this file.
/// </summary>
public class McToolWearRateTableNames
{
	private readonly GalleVio.SqlServerModel.McToolWearRate DataModel = new GalleVio.SqlServerModel.McToolWearRate();

	public string Table { get { return "McToolWearRate"; } }
	public string Id { get { return "Id"; } }
	public string McId { get { return "McId"; } }
	public string ProcessName { get { return "ProcessName"; } }
	public string PartsNum { get { return "PartsNum"; } }
	public string MainProgramName { get { return "MainProgramName"; } }
	public string UpdateDate { get { return "UpdateDate"; } }
	public string ToolNo { get { return "ToolNo"; } }
	public string ToolLifeUsageRateData { get { return "ToolLifeUsageRateData"; } }
	public string PathNo { get { return "PathNo"; } }
	public string ToolIsH { get { return "ToolIsH"; } }
}

// C#-Versin AlchemySharp: Sql-ServerTable(Klasse TransferLinkInfosTable) .
public class TransferLinkInfosTable: ConcreteTable
{
	private readonly GalleVio.SqlServerModel.TransferLinkInfo DataModel = new GalleVio.SqlServerModel.TransferLinkInfo();

	/// <summary>
	/// Binds to "TransferLinkInfos". The column set has no McId key, so code that filters other
	/// tables by McId cannot be pointed at this one unchanged.
	/// </summary>
	public TransferLinkInfosTable()
		:base("TransferLinkInfos", null)  {}

	public TransferLinkInfosTable(string tableName)
		:base(tableName, null) {}


	public Column Id { get { return this["Id"]; } }
	public Column InfoName { get { return this["InfoName"]; } }
	public Column TransferRobotId { get { return this["TransferRobotId"]; } }
	/// <summary>
	/// The Mc-related keys in this table are TargetMcIdsStr and TransferRobotId rather than a
	/// single McId column.
	/// </summary>
	public Column TargetMcIdsStr { get { return this["TargetMcIdsStr"]; } }
	public Column UpdateDate { get { return this["UpdateDate"]; } }
	public Column EditedUser { get { return this["EditedUser"]; } }
	public Column IsEnabled { get { return this["IsEnabled"]; } }
	public Column IsMcLinkActEnabled { get { return this["IsMcLinkActEnabled"]; } }
	public Column ConfigByte { get { return this["ConfigByte"]; } }
}


/// <summary>
/// Must stay equal to TransferLinkInfosTable key for key; both list the same nine names.
/// </summary>
public class TransferLinkInfosTableNames
{
	private readonly GalleVio.SqlServerModel.TransferLinkInfo DataModel = new GalleVio.SqlServerModel.TransferLinkInfo();

	public string Table { get { return "TransferLinkInfos"; } }
	public string Id { get { return "Id"; } }
	public string InfoName { get { return "InfoName"; } }
	public string TransferRobotId { get { return "TransferRobotId"; } }
	public string TargetMcIdsStr { get { return "TargetMcIdsStr"; } }
	public string UpdateDate { get { return "UpdateDate"; } }
	public string EditedUser { get { return "EditedUser"; } }
	public string IsEnabled { get { return "IsEnabled"; } }
	public string IsMcLinkActEnabled { get { return "IsMcLinkActEnabled"; } }
	public string ConfigByte { get { return "ConfigByte"; } }
}

// C#-Versin AlchemySharp: Sql-ServerTable(Klasse TransferRobotArmStateInfosTable) .
public class TransferRobotArmStateInfosTable: ConcreteTable
{
	private readonly GalleVio.SqlServerModel.TransferRobotArmStateInfo DataModel = new GalleVio.SqlServerModel.TransferRobotArmStateInfo();

	/// <summary>
	/// Binds to "TransferRobotArmStateInfos", the smallest table here with five columns.
	/// </summary>
	public TransferRobotArmStateInfosTable()
		:base("TransferRobotArmStateInfos", null)  {}

	public TransferRobotArmStateInfosTable(string tableName)
		:base(tableName, null) {}


	public Column Id { get { return this["Id"]; } }
	public Column McId { get { return this["McId"]; } }
	public Column UpdateDate { get { return this["UpdateDate"]; } }
	/// <summary>
	/// The key keeps its full name, TransferRobotOperationTypeInt, and lookups must use it as
	/// written.
	/// </summary>
	public Column TransferRobotOperationTypeInt { get { return this["TransferRobotOperationTypeInt"]; } }
	public Column StatusDetail { get { return this["StatusDetail"]; } }
}


/// <summary>
/// String twin of TransferRobotArmStateInfosTable; Table returns the default name even when the
/// table object was bound elsewhere.
/// </summary>
public class TransferRobotArmStateInfosTableNames
{
	private readonly GalleVio.SqlServerModel.TransferRobotArmStateInfo DataModel = new GalleVio.SqlServerModel.TransferRobotArmStateInfo();

	public string Table { get { return "TransferRobotArmStateInfos"; } }
	public string Id { get { return "Id"; } }
	public string McId { get { return "McId"; } }
	public string UpdateDate { get { return "UpdateDate"; } }
	public string TransferRobotOperationTypeInt { get { return "TransferRobotOperationTypeInt"; } }
	public string StatusDetail { get { return "StatusDetail"; } }
}

// C#-Versin AlchemySharp: Sql-ServerTable(Klasse SensingToolSettingsTable) .
public class SensingToolSettingsTable: ConcreteTable
{
	private readonly GalleVio.SqlServerModel.SensingToolSetting DataModel = new GalleVio.SqlServerModel.SensingToolSetting();

	/// <summary>
	/// Binds to "SensingToolSettings"; the sixteen keys below include the Country, Company,
	/// Factory, Building and LineName keys that McIndicatorInfos also has.
	/// </summary>
	public SensingToolSettingsTable()
		:base("SensingToolSettings", null)  {}

	public SensingToolSettingsTable(string tableName)
		:base(tableName, null) {}


	public Column Id { get { return this["Id"]; } }
	public Column Country { get { return this["Country"]; } }
	public Column Company { get { return this["Company"]; } }
	public Column Factory { get { return this["Factory"]; } }
	public Column Building { get { return this["Building"]; } }
	public Column LineName { get { return this["LineName"]; } }
	/// <summary>
	/// This table names its equipment column EquipmentName, where McIndicatorInfos uses
	/// MachineryName, so location-style filters shared between the two need the key swapped.
	/// </summary>
	public Column EquipmentName { get { return this["EquipmentName"]; } }
	public Column McId { get { return this["McId"]; } }
	public Column UpdateTime { get { return this["UpdateTime"]; } }
	public Column SettingName { get { return this["SettingName"]; } }
	/// <summary>
	/// Uses WorkPartsNo where McIndicatorInfos, MachinerySchedule and McToolWearRate use PartsNum.
	/// </summary>
	public Column WorkPartsNo { get { return this["WorkPartsNo"]; } }
	public Column ProcessName { get { return this["ProcessName"]; } }
	public Column MainPrgNo { get { return this["MainPrgNo"]; } }
	public Column ToolNo { get { return this["ToolNo"]; } }
	public Column IsEnabled { get { return this["IsEnabled"]; } }
	public Column DetailsByte { get { return this["DetailsByte"]; } }
}


/// <summary>
/// String keys for SensingToolSettings in the same order as the table class. Because nothing ties
/// them to it, compare both lists after any change.
/// </summary>
public class SensingToolSettingsTableNames
{
	private readonly GalleVio.SqlServerModel.SensingToolSetting DataModel = new GalleVio.SqlServerModel.SensingToolSetting();

	public string Table { get { return "SensingToolSettings"; } }
	public string Id { get { return "Id"; } }
	public string Country { get { return "Country"; } }
	public string Company { get { return "Company"; } }
	public string Factory { get { return "Factory"; } }
	public string Building { get { return "Building"; } }
	public string LineName { get { return "LineName"; } }
	public string EquipmentName { get { return "EquipmentName"; } }
	public string McId { get { return "McId"; } }
	public string UpdateTime { get { return "UpdateTime"; } }
	public string SettingName { get { return "SettingName"; } }
	public string WorkPartsNo { get { return "WorkPartsNo"; } }
	public string ProcessName { get { return "ProcessName"; } }
	public string MainPrgNo { get { return "MainPrgNo"; } }
	public string ToolNo { get { return "ToolNo"; } }
	public string IsEnabled { get { return "IsEnabled"; } }
	public string DetailsByte { get { return "DetailsByte"; } }
}

// C#-Versin AlchemySharp: Sql-ServerTable(Klasse MailGroupInfosTable) .
public class MailGroupInfosTable: ConcreteTable
{
	private readonly GalleVio.SqlServerModel.MailGroupInfo DataModel = new GalleVio.SqlServerModel.MailGroupInfo();

	/// <summary>
	/// Binds to "MailGroupInfos". This table has no McId; its keys are Id, UserId and the group
	/// fields.
	/// </summary>
	public MailGroupInfosTable()
		:base("MailGroupInfos", null)  {}

	public MailGroupInfosTable(string tableName)
		:base(tableName, null) {}


	public Column Id { get { return this["Id"]; } }
	public Column UserId { get { return this["UserId"]; } }
	public Column GroupName { get { return this["GroupName"]; } }
	public Column CreatorMailAddress { get { return this["CreatorMailAddress"]; } }
	/// <summary>
	/// RegisteredMailAddresses is one column key; this class gives no structure for its contents.
	/// </summary>
	public Column RegisteredMailAddresses { get { return this["RegisteredMailAddresses"]; } }
}


/// <summary>
/// Mirrors the five MailGroupInfos keys as plain strings.
/// </summary>
public class MailGroupInfosTableNames
{
	private readonly GalleVio.SqlServerModel.MailGroupInfo DataModel = new GalleVio.SqlServerModel.MailGroupInfo();

	public string Table { get { return "MailGroupInfos"; } }
	public string Id { get { return "Id"; } }
	public string UserId { get { return "UserId"; } }
	public string GroupName { get { return "GroupName"; } }
	public string CreatorMailAddress { get { return "CreatorMailAddress"; } }
	public string RegisteredMailAddresses { get { return "RegisteredMailAddresses"; } }
}

// C#-Versin AlchemySharp: Sql-ServerTable(Klasse MailGroupEditRequestsTable) .
public class MailGroupEditRequestsTable: ConcreteTable
{
	private readonly GalleVio.SqlServerModel.MailGroupEditRequest DataModel = new GalleVio.SqlServerModel.MailGroupEditRequest();

	/// <summary>
	/// Binds to "MailGroupEditRequests". Its GroupName and CreatorMailAddress keys are spelled as
	/// in MailGroupInfos, so a rename in one table needs checking in the other.
	/// </summary>
	public MailGroupEditRequestsTable()
		:base("MailGroupEditRequests", null)  {}

	public MailGroupEditRequestsTable(string tableName)
		:base(tableName, null) {}


	public Column Id { get { return this["Id"]; } }
	public Column UserId { get { return this["UserId"]; } }
	/// <summary>
	/// GroupId is a separate key from Id; Id is this table's own key column.
	/// </summary>
	public Column GroupId { get { return this["GroupId"]; } }
	public Column GroupName { get { return this["GroupName"]; } }
	public Column CreatorMailAddress { get { return this["CreatorMailAddress"]; } }
	public Column ApplicantName { get { return this["ApplicantName"]; } }
	public Column ApplicantMailAddress { get { return this["ApplicantMailAddress"]; } }
	public Column ApplicationDate { get { return this["ApplicationDate"]; } }
	public Column ApprovalDate { get { return this["ApprovalDate"]; } }
	public Column EditType { get { return this["EditType"]; } }
	public Column SrcGroupInfoBinary { get { return this["SrcGroupInfoBinary"]; } }
	public Column EditedGroupInfoBinary { get { return this["EditedGroupInfoBinary"]; } }
}


/// <summary>
/// Returns the twelve MailGroupEditRequests keys. ApplicationDate and ApprovalDate are distinct
/// keys and are not aliases of UpdateDate.
/// </summary>
public class MailGroupEditRequestsTableNames
{
	private readonly GalleVio.SqlServerModel.MailGroupEditRequest DataModel = new GalleVio.SqlServerModel.MailGroupEditRequest();

	public string Table { get { return "MailGroupEditRequests"; } }
	public string Id { get { return "Id"; } }
	public string UserId { get { return "UserId"; } }
	public string GroupId { get { return "GroupId"; } }
	public string GroupName { get { return "GroupName"; } }
	public string CreatorMailAddress { get { return "CreatorMailAddress"; } }
	public string ApplicantName { get { return "ApplicantName"; } }
	public string ApplicantMailAddress { get { return "ApplicantMailAddress"; } }
	public string ApplicationDate { get { return "ApplicationDate"; } }
	public string ApprovalDate { get { return "ApprovalDate"; } }
	public string EditType { get { return "EditType"; } }
	public string SrcGroupInfoBinary { get { return "SrcGroupInfoBinary"; } }
	public string EditedGroupInfoBinary { get { return "EditedGroupInfoBinary"; } }
}

// C#-Versin AlchemySharp: Sql-ServerTable(Klasse ToolWearConfigsTable) .
public class ToolWearConfigsTable: ConcreteTable
{
	private readonly GalleVio.SqlServerModel.ToolWearConfig DataModel = new GalleVio.SqlServerModel.ToolWearConfig();

	/// <summary>
	/// Binds to "ToolWearConfigs". Many of its keys match ChipDetectionConfigs exactly: McId, Name,
	/// UpdateDate, CameraName, CameraIndex, Timing, SearchBeginDate, SearchEndDate, JudgeEnabled,
	/// MacroValue and RemoteMcId.
	/// </summary>
	public ToolWearConfigsTable()
		:base("ToolWearConfigs", null)  {}

	public ToolWearConfigsTable(string tableName)
		:base(tableName, null) {}


	public Column Id { get { return this["Id"]; } }
	public Column McId { get { return this["McId"]; } }
	public Column Name { get { return this["Name"]; } }
	public Column UpdateDate { get { return this["UpdateDate"]; } }
	public Column ToolNo { get { return this["ToolNo"]; } }
	public Column ToolName { get { return this["ToolName"]; } }
	public Column CameraName { get { return this["CameraName"]; } }
	public Column CameraIndex { get { return this["CameraIndex"]; } }
	public Column Timing { get { return this["Timing"]; } }
	public Column SearchBeginDate { get { return this["SearchBeginDate"]; } }
	public Column SearchEndDate { get { return this["SearchEndDate"]; } }
	/// <summary>
	/// This table has a single PhotoId key, while ChipDetectionConfigs splits it into BasePhotoId
	/// and TestPhotoId, so shared code cannot use one photo key for both.
	/// </summary>
	public Column PhotoId { get { return this["PhotoId"]; } }
	public Column BinarizationThreshold { get { return this["BinarizationThreshold"]; } }
	public Column PixelThreshold { get { return this["PixelThreshold"]; } }
	public Column JudgeEnabled { get { return this["JudgeEnabled"]; } }
	public Column MacroValue { get { return this["MacroValue"]; } }
	public Column AreaPtsStr { get { return this["AreaPtsStr"]; } }
	public Column RemoteMcId { get { return this["RemoteMcId"]; } }
}


/// <summary>
/// String twin of ToolWearConfigsTable with the same eighteen keys in the same order.
/// </summary>
public class ToolWearConfigsTableNames
{
	private readonly GalleVio.SqlServerModel.ToolWearConfig DataModel = new GalleVio.SqlServerModel.ToolWearConfig();

	public string Table { get { return "ToolWearConfigs"; } }
	public string Id { get { return "Id"; } }
	public string McId { get { return "McId"; } }
	public string Name { get { return "Name"; } }
	public string UpdateDate { get { return "UpdateDate"; } }
	public string ToolNo { get { return "ToolNo"; } }
	public string ToolName { get { return "ToolName"; } }
	public string CameraName { get { return "CameraName"; } }
	public string CameraIndex { get { return "CameraIndex"; } }
	public string Timing { get { return "Timing"; } }
	public string SearchBeginDate { get { return "SearchBeginDate"; } }
	public string SearchEndDate { get { return "SearchEndDate"; } }
	public string PhotoId { get { return "PhotoId"; } }
	public string BinarizationThreshold { get { return "BinarizationThreshold"; } }
	public string PixelThreshold { get { return "PixelThreshold"; } }
	public string JudgeEnabled { get { return "JudgeEnabled"; } }
	public string MacroValue { get { return "MacroValue"; } }
	public string AreaPtsStr { get { return "AreaPtsStr"; } }
	public string RemoteMcId { get { return "RemoteMcId"; } }
}

// C#-Versin AlchemySharp: Sql-ServerTable(Klasse ChipDetectionConfigsTable) .
public class ChipDetectionConfigsTable: ConcreteTable
{
	private readonly GalleVio.SqlServerModel.ChipDetectionConfig DataModel = new GalleVio.SqlServerModel.ChipDetectionConfig();

	/// <summary>
	/// Binds to "ChipDetectionConfigs", the widest table in this file with twenty-two columns.
	/// </summary>
	public ChipDetectionConfigsTable()
		:base("ChipDetectionConfigs", null)  {}

	public ChipDetectionConfigsTable(string tableName)
		:base(tableName, null) {}


	public Column Id { get { return this["Id"]; } }
	public Column McId { get { return this["McId"]; } }
	public Column Name { get { return this["Name"]; } }
	public Column UpdateDate { get { return this["UpdateDate"]; } }
	public Column CameraName { get { return this["CameraName"]; } }
	public Column CameraIndex { get { return this["CameraIndex"]; } }
	public Column Timing { get { return this["Timing"]; } }
	public Column SearchBeginDate { get { return this["SearchBeginDate"]; } }
	public Column SearchEndDate { get { return this["SearchEndDate"]; } }
	public Column BasePhotoId { get { return this["BasePhotoId"]; } }
	public Column TestPhotoId { get { return this["TestPhotoId"]; } }
	public Column AreaRectStr { get { return this["AreaRectStr"]; } }
	/// <summary>
	/// EdgeThreshold1 and EdgeThreshold2 are two separate keys, and each must be looked up by its
	/// numbered name.
	/// </summary>
	public Column EdgeThreshold1 { get { return this["EdgeThreshold1"]; } }
	public Column EdgeThreshold2 { get { return this["EdgeThreshold2"]; } }
	public Column Division { get { return this["Division"]; } }
	public Column ChipThresholdPer { get { return this["ChipThresholdPer"]; } }
	public Column MeshThresholdPer { get { return this["MeshThresholdPer"]; } }
	public Column JudgeEnabled { get { return this["JudgeEnabled"]; } }
	public Column MacroValue { get { return this["MacroValue"]; } }
	public Column BaseEdgeCountsStr { get { return this["BaseEdgeCountsStr"]; } }
	public Column RemoteMcId { get { return this["RemoteMcId"]; } }
	public Column FilterStr { get { return this["FilterStr"]; } }
}


/// <summary>
/// Mirrors ChipDetectionConfigsTable; Table returns "ChipDetectionConfigs" whatever name a table
/// object was given.
/// </summary>
public class ChipDetectionConfigsTableNames
{
	private readonly GalleVio.SqlServerModel.ChipDetectionConfig DataModel = new GalleVio.SqlServerModel.ChipDetectionConfig();

	public string Table { get { return "ChipDetectionConfigs"; } }
	public string Id { get { return "Id"; } }
	public string McId { get { return "McId"; } }
	public string Name { get { return "Name"; } }
	public string UpdateDate { get { return "UpdateDate"; } }
	public string CameraName { get { return "CameraName"; } }
	public string CameraIndex { get { return "CameraIndex"; } }
	public string Timing { get { return "Timing"; } }
	public string SearchBeginDate { get { return "SearchBeginDate"; } }
	public string SearchEndDate { get { return "SearchEndDate"; } }
	public string BasePhotoId { get { return "BasePhotoId"; } }
	public string TestPhotoId { get { return "TestPhotoId"; } }
	public string AreaRectStr { get { return "AreaRectStr"; } }
	public string EdgeThreshold1 { get { return "EdgeThreshold1"; } }
	public string EdgeThreshold2 { get { return "EdgeThreshold2"; } }
	public string Division { get { return "Division"; } }
	public string ChipThresholdPer { get { return "ChipThresholdPer"; } }
	public string MeshThresholdPer { get { return "MeshThresholdPer"; } }
	public string JudgeEnabled { get { return "JudgeEnabled"; } }
	public string MacroValue { get { return "MacroValue"; } }
	public string BaseEdgeCountsStr { get { return "BaseEdgeCountsStr"; } }
	public string RemoteMcId { get { return "RemoteMcId"; } }
	/// <summary>
	/// FilterStr is the last key of this table, and the table class lists it too; the two lists
	/// must end the same.
	/// </summary>
	public string FilterStr { get { return "FilterStr"; } }
}

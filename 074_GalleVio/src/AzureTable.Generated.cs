/*
 * Gives code two ways to refer to each of eight stored tables and their columns. The first is a
 * ConcreteTable subclass whose properties fetch Column values by name through the base class
 * indexer. The second is a plain Names class whose properties return the same names as string
 * literals. A caller builds a table object, either with its default name or with one it supplies,
 * and reads column properties to get Column values. Neither class keeps state except one model
 * object per instance, which a field initializer creates and this code never reads. Each column
 * name is written twice, once in each class, so both copies must be changed together.
 */
using System;
using System.Runtime.CompilerServices;
using InfLib;
using AlchemySharp;

/// <summary>
/// Passes a table name up to ConcreteTable and adds one property per column of the LoginErrors
/// model. Nothing here caches results, so what each column read returns is decided by the base
/// class indexer.
/// </summary>
public class LoginErrorsTable : ConcreteTable
{
    /// <summary>
    /// The parameterless form uses "LoginErrors", the same text that LoginErrorsTableNames.Table
    /// returns, so by default both classes name one table.
    /// </summary>
    public LoginErrorsTable() : base("LoginErrors") { }
    /// <summary>
    /// Any name can be passed here, for example "LoginErrors2". The column properties still look up
    /// the same keys, and LoginErrorsTableNames.Table still returns "LoginErrors". Code that mixes
    /// the two classes must therefore carry the custom name itself.
    /// </summary>
    public LoginErrorsTable(string tableName) : base(tableName) { }

    /// <summary>
    /// Each getter calls the base indexer with a literal key on every read, so reading Id twice
    /// makes two lookups. Whether both reads give back the same Column object depends on
    /// ConcreteTable.
    /// </summary>
    public Column Id { get { return this["Id"]; } }
    public Column AppName { get { return this["AppName"]; } }
    public Column Version { get { return this["Version"]; } }
    public Column Message { get { return this["Message"]; } }
    public Column LocalDate { get { return this["LocalDate"]; } }
    public Column PcName { get { return this["PcName"]; } }
    /// <summary>
    /// The lookup key is exactly the text shown. Renaming the property alone leaves the column it
    /// reaches unchanged. Renaming the key alone breaks its agreement with the matching string in
    /// LoginErrorsTableNames.
    /// </summary>
    public Column TalvoLinLoginUser { get { return this["TalvoLinLoginUser"]; } }
    public Column ClientIpAddress { get { return this["ClientIpAddress"]; } }
    public Column IsInternalConnection { get { return this["IsInternalConnection"]; } }
    public Column Country { get { return this["Country"]; } }
    public Column UserCompanyName { get { return this["UserCompanyName"]; } }
    public Column Place { get { return this["Place"]; } }
    public Column Department { get { return this["Department"]; } }
    public Column Group { get { return this["Group"]; } }
    public Column Division { get { return this["Division"]; } }
    public Column PersonalName { get { return this["PersonalName"]; } }
    public Column UserMailAddress { get { return this["UserMailAddress"]; } }
    public Column PcUser { get { return this["PcUser"]; } }
    public Column IpAddress { get { return this["IpAddress"]; } }
    public Column WirelessIpAddress { get { return this["WirelessIpAddress"]; } }
    public Column PcKey { get { return this["PcKey"]; } }

    /// <summary>
    /// DataModel is private and never read in this class; it only ties this table to
    /// GalleVio.AzureDb.LoginError, so building a LoginErrorsTable also builds one LoginError
    /// instance.
    /// </summary>
    private readonly GalleVio.AzureDb.LoginError DataModel = new GalleVio.AzureDb.LoginError();
}

/// <summary>
/// Holds the LoginErrors names as instance properties, so a caller has to create an object before
/// reading any of them. Every getter returns a literal and never refers to a LoginErrorsTable, so a
/// table built with a custom name is not reflected in Table.
/// </summary>
public class LoginErrorsTableNames 
{
    /// <summary>
    /// This must equal the default passed by LoginErrorsTable's parameterless constructor, and if
    /// one changes the other has to follow.
    /// </summary>
    public string Table { get { return "LoginErrors"; } }
    /// <summary>
    /// The properties below mirror LoginErrorsTable's column keys one for one, 21 in each class and
    /// in the same order.
    /// </summary>
    public string Id { get { return "Id"; } }
    public string AppName { get { return "AppName"; } }
    public string Version { get { return "Version"; } }
    public string Message { get { return "Message"; } }
    public string LocalDate { get { return "LocalDate"; } }
    public string PcName { get { return "PcName"; } }
    public string TalvoLinLoginUser { get { return "TalvoLinLoginUser"; } }
    public string ClientIpAddress { get { return "ClientIpAddress"; } }
    public string IsInternalConnection { get { return "IsInternalConnection"; } }
    public string Country { get { return "Country"; } }
    public string UserCompanyName { get { return "UserCompanyName"; } }
    public string Place { get { return "Place"; } }
    public string Department { get { return "Department"; } }
    public string Group { get { return "Group"; } }
    public string Division { get { return "Division"; } }
    public string PersonalName { get { return "PersonalName"; } }
    public string UserMailAddress { get { return "UserMailAddress"; } }
    public string PcUser { get { return "PcUser"; } }
    public string IpAddress { get { return "IpAddress"; } }
    public string WirelessIpAddress { get { return "WirelessIpAddress"; } }
    public string PcKey { get { return "PcKey"; } }

    /// <summary>
    /// Built whenever a LoginErrorsTableNames is constructed and never read in this class. If the
    /// LoginError constructor threw, no Names object could be created.
    /// </summary>
    private readonly GalleVio.AzureDb.LoginError DataModel = new GalleVio.AzureDb.LoginError();
}

/// <summary>
/// Exposes 26 column keys for the NcProgramChangeInfos model, and a name given to the second
/// constructor overrides only the table name.
/// </summary>
public class NcProgramChangeInfosTable : ConcreteTable
{
    /// <summary>
    /// The default name matches NcProgramChangeInfosTableNames.Table, and the two literals must
    /// stay equal.
    /// </summary>
    public NcProgramChangeInfosTable() : base("NcProgramChangeInfos") { }
    public NcProgramChangeInfosTable(string tableName) : base(tableName) { }

    public Column Id { get { return this["Id"]; } }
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
    public Column ToolPresence { get { return this["ToolPresence"]; } }
    public Column ProcessEndType { get { return this["ProcessEndType"]; } }
    /// <summary>
    /// ProcessStartDate and ProcessEndDate are separate keys, and nothing here relates them or
    /// checks their order.
    /// </summary>
    public Column ProcessStartDate { get { return this["ProcessStartDate"]; } }
    public Column ProcessEndDate { get { return this["ProcessEndDate"]; } }
    public Column MainPrgName { get { return this["MainPrgName"]; } }
    public Column PartsNo { get { return this["PartsNo"]; } }
    public Column PartsName { get { return this["PartsName"]; } }
    public Column ProcessName { get { return this["ProcessName"]; } }
    /// <summary>
    /// ChangePrgListStr and DataAttributeStr are plain keys like the rest, and this class sets no
    /// type or format for the values they hold.
    /// </summary>
    public Column ChangePrgListStr { get { return this["ChangePrgListStr"]; } }
    public Column PathNo { get { return this["PathNo"]; } }
    public Column DataAttributeStr { get { return this["DataAttributeStr"]; } }

    /// <summary>
    /// Field initializers run before the base constructor call, so this NcProgramChangeInfo exists
    /// before ConcreteTable receives the table name. A constructor that throws here stops the table
    /// object from being built.
    /// </summary>
    private readonly GalleVio.AzureDb.NcProgramChangeInfo DataModel = new GalleVio.AzureDb.NcProgramChangeInfo();
}

/// <summary>
/// Returns the same 26 column names as literals plus the default table name, and it keeps no link
/// to any table instance.
/// </summary>
public class NcProgramChangeInfosTableNames 
{
    /// <summary>
    /// Stays "NcProgramChangeInfos" even when a table object was built with another name.
    /// </summary>
    public string Table { get { return "NcProgramChangeInfos"; } }
    public string Id { get { return "Id"; } }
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
    public string ToolPresence { get { return "ToolPresence"; } }
    public string ProcessEndType { get { return "ProcessEndType"; } }
    public string ProcessStartDate { get { return "ProcessStartDate"; } }
    public string ProcessEndDate { get { return "ProcessEndDate"; } }
    public string MainPrgName { get { return "MainPrgName"; } }
    public string PartsNo { get { return "PartsNo"; } }
    public string PartsName { get { return "PartsName"; } }
    public string ProcessName { get { return "ProcessName"; } }
    public string ChangePrgListStr { get { return "ChangePrgListStr"; } }
    public string PathNo { get { return "PathNo"; } }
    public string DataAttributeStr { get { return "DataAttributeStr"; } }

    /// <summary>
    /// Created for each Names instance and never read in this class.
    /// </summary>
    private readonly GalleVio.AzureDb.NcProgramChangeInfo DataModel = new GalleVio.AzureDb.NcProgramChangeInfo();
}

/// <summary>
/// Exposes 11 column keys for the DataSharingOperationInfos model through the same base indexer.
/// </summary>
public class DataSharingOperationInfosTable : ConcreteTable
{
    public DataSharingOperationInfosTable() : base("DataSharingOperationInfos") { }
    public DataSharingOperationInfosTable(string tableName) : base(tableName) { }

    public Column Id { get { return this["Id"]; } }
    public Column Date { get { return this["Date"]; } }
    public Column InfoType { get { return this["InfoType"]; } }
    public Column OperationType { get { return this["OperationType"]; } }
    /// <summary>
    /// The source and destination columns come in matching sets of account, company and mail
    /// address. Each key is an independent string, and nothing here pairs a source with a
    /// destination.
    /// </summary>
    public Column ShareSrcAccount { get { return this["ShareSrcAccount"]; } }
    public Column ShareSrcCompany { get { return this["ShareSrcCompany"]; } }
    public Column ShareSrcMailAddress { get { return this["ShareSrcMailAddress"]; } }
    public Column ShareDestAccount { get { return this["ShareDestAccount"]; } }
    public Column ShareDestCompany { get { return this["ShareDestCompany"]; } }
    public Column ShareDestMailAddress { get { return this["ShareDestMailAddress"]; } }
    public Column ShareInfoStr { get { return this["ShareInfoStr"]; } }

    /// <summary>
    /// Made before the base constructor runs and never read in this class.
    /// </summary>
    private readonly GalleVio.AzureDb.DataSharingOperationInfo DataModel = new GalleVio.AzureDb.DataSharingOperationInfo();
}

/// <summary>
/// Repeats the 11 keys of DataSharingOperationInfosTable as plain strings, so both lists must be
/// edited together.
/// </summary>
public class DataSharingOperationInfosTableNames 
{
    /// <summary>
    /// Matches the default passed by DataSharingOperationInfosTable's parameterless constructor.
    /// </summary>
    public string Table { get { return "DataSharingOperationInfos"; } }
    public string Id { get { return "Id"; } }
    public string Date { get { return "Date"; } }
    public string InfoType { get { return "InfoType"; } }
    public string OperationType { get { return "OperationType"; } }
    public string ShareSrcAccount { get { return "ShareSrcAccount"; } }
    public string ShareSrcCompany { get { return "ShareSrcCompany"; } }
    public string ShareSrcMailAddress { get { return "ShareSrcMailAddress"; } }
    public string ShareDestAccount { get { return "ShareDestAccount"; } }
    public string ShareDestCompany { get { return "ShareDestCompany"; } }
    public string ShareDestMailAddress { get { return "ShareDestMailAddress"; } }
    public string ShareInfoStr { get { return "ShareInfoStr"; } }

    private readonly GalleVio.AzureDb.DataSharingOperationInfo DataModel = new GalleVio.AzureDb.DataSharingOperationInfo();
}

/// <summary>
/// Exposes 12 column keys for the McInspections model, with the default table name "McInspections".
/// </summary>
public class McInspectionsTable : ConcreteTable
{
    public McInspectionsTable() : base("McInspections") { }
    public McInspectionsTable(string tableName) : base(tableName) { }

    public Column Id { get { return this["Id"]; } }
    public Column McId { get { return this["McId"]; } }
    /// <summary>
    /// McId and MaintenanceId are ordinary column keys, and this class defines no link from them to
    /// another table.
    /// </summary>
    public Column MaintenanceId { get { return this["MaintenanceId"]; } }
    public Column Type { get { return this["Type"]; } }
    public Column ScheduledDate { get { return this["ScheduledDate"]; } }
    public Column State { get { return this["State"]; } }
    public Column Result { get { return this["Result"]; } }
    public Column StartDate { get { return this["StartDate"]; } }
    public Column EndDate { get { return this["EndDate"]; } }
    public Column ActualManHours { get { return this["ActualManHours"]; } }
    /// <summary>
    /// ConfirmItemResultStrsJoined is a single column key, and nothing here splits or joins its
    /// values.
    /// </summary>
    public Column ConfirmItemResultStrsJoined { get { return this["ConfirmItemResultStrsJoined"]; } }
    public Column Remarks { get { return this["Remarks"]; } }

    /// <summary>
    /// Made before the base constructor runs and never read in this class.
    /// </summary>
    private readonly GalleVio.AzureDb.McInspection DataModel = new GalleVio.AzureDb.McInspection();
}

/// <summary>
/// Returns the 12 McInspections column names and the table name as fixed strings.
/// </summary>
public class McInspectionsTableNames 
{
    /// <summary>
    /// Must equal the default passed by McInspectionsTable's parameterless constructor.
    /// </summary>
    public string Table { get { return "McInspections"; } }
    public string Id { get { return "Id"; } }
    public string McId { get { return "McId"; } }
    public string MaintenanceId { get { return "MaintenanceId"; } }
    public string Type { get { return "Type"; } }
    public string ScheduledDate { get { return "ScheduledDate"; } }
    public string State { get { return "State"; } }
    public string Result { get { return "Result"; } }
    public string StartDate { get { return "StartDate"; } }
    public string EndDate { get { return "EndDate"; } }
    public string ActualManHours { get { return "ActualManHours"; } }
    public string ConfirmItemResultStrsJoined { get { return "ConfirmItemResultStrsJoined"; } }
    public string Remarks { get { return "Remarks"; } }

    private readonly GalleVio.AzureDb.McInspection DataModel = new GalleVio.AzureDb.McInspection();
}

/// <summary>
/// Exposes 10 column keys. These are the same nine keys that McAccidentDocumentInfosTable has, plus
/// InspectionId.
/// </summary>
public class McInspectionReportInfosTable : ConcreteTable
{
    public McInspectionReportInfosTable() : base("McInspectionReportInfos") { }
    public McInspectionReportInfosTable(string tableName) : base(tableName) { }

    public Column Id { get { return this["Id"]; } }
    public Column McId { get { return this["McId"]; } }
    public Column MaintenanceId { get { return this["MaintenanceId"]; } }
    /// <summary>
    /// InspectionId is the only key this table has that McAccidentDocumentInfosTable lacks.
    /// </summary>
    public Column InspectionId { get { return this["InspectionId"]; } }
    public Column Type { get { return this["Type"]; } }
    public Column Title { get { return this["Title"]; } }
    /// <summary>
    /// CreaterId and CreaterName keep this exact spelling, which must match the stored column names
    /// and McInspectionReportInfosTableNames.
    /// </summary>
    public Column CreaterId { get { return this["CreaterId"]; } }
    public Column CreatedDate { get { return this["CreatedDate"]; } }
    public Column CreaterName { get { return this["CreaterName"]; } }
    public Column FileSize { get { return this["FileSize"]; } }

    private readonly GalleVio.AzureDb.McInspectionReportInfo DataModel = new GalleVio.AzureDb.McInspectionReportInfo();
}

public class McInspectionReportInfosTableNames 
{
    public string Table { get { return "McInspectionReportInfos"; } }
    public string Id { get { return "Id"; } }
    public string McId { get { return "McId"; } }
    public string MaintenanceId { get { return "MaintenanceId"; } }
    public string InspectionId { get { return "InspectionId"; } }
    public string Type { get { return "Type"; } }
    public string Title { get { return "Title"; } }
    public string CreaterId { get { return "CreaterId"; } }
    public string CreatedDate { get { return "CreatedDate"; } }
    public string CreaterName { get { return "CreaterName"; } }
    public string FileSize { get { return "FileSize"; } }

    /// <summary>
    /// Created for each Names instance and never read in this class.
    /// </summary>
    private readonly GalleVio.AzureDb.McInspectionReportInfo DataModel = new GalleVio.AzureDb.McInspectionReportInfo();
}

/// <summary>
/// Exposes 27 column keys for the McAccidents model, the largest set in this file.
/// </summary>
public class McAccidentsTable : ConcreteTable
{
    public McAccidentsTable() : base("McAccidents") { }
    public McAccidentsTable(string tableName) : base(tableName) { }

    public Column Id { get { return this["Id"]; } }
    public Column McId { get { return this["McId"]; } }
    public Column McPartsName { get { return this["McPartsName"]; } }
    public Column McPartsMaker { get { return this["McPartsMaker"]; } }
    public Column McPartsNo { get { return this["McPartsNo"]; } }
    public Column MaintenanceName { get { return this["MaintenanceName"]; } }
    public Column Content { get { return this["Content"]; } }
    /// <summary>
    /// OccuredDate keeps this exact spelling as its key, and the Names class repeats it.
    /// </summary>
    public Column OccuredDate { get { return this["OccuredDate"]; } }
    public Column ImpactLevel { get { return this["ImpactLevel"]; } }
    public Column State { get { return this["State"]; } }
    public Column StartDate { get { return this["StartDate"]; } }
    public Column EndDate { get { return this["EndDate"]; } }
    public Column MaintenanceStaffMailAddress { get { return this["MaintenanceStaffMailAddress"]; } }
    /// <summary>
    /// PlannedManHours and ActualManHours are separate keys, and nothing here computes a difference
    /// between them.
    /// </summary>
    public Column PlannedManHours { get { return this["PlannedManHours"]; } }
    public Column ActualManHours { get { return this["ActualManHours"]; } }
    /// <summary>
    /// Money and CurrencySymbol are stored under separate keys, and this class never combines them.
    /// </summary>
    public Column Money { get { return this["Money"]; } }
    public Column CurrencySymbol { get { return this["CurrencySymbol"]; } }
    public Column Remarks { get { return this["Remarks"]; } }
    public Column JudgmentCriteria { get { return this["JudgmentCriteria"]; } }
    public Column Causes { get { return this["Causes"]; } }
    public Column TreatmentDetails { get { return this["TreatmentDetails"]; } }
    public Column RecurrencePreventions { get { return this["RecurrencePreventions"]; } }
    public Column InspectionItemsAndResults { get { return this["InspectionItemsAndResults"]; } }
    public Column NumericalData { get { return this["NumericalData"]; } }
    public Column WorkClassification { get { return this["WorkClassification"]; } }
    public Column McMaintenanceClassification { get { return this["McMaintenanceClassification"]; } }
    public Column CauseClassification { get { return this["CauseClassification"]; } }

    /// <summary>
    /// Made before the base constructor runs and never read in this class.
    /// </summary>
    private readonly GalleVio.AzureDb.McAccident DataModel = new GalleVio.AzureDb.McAccident();
}

/// <summary>
/// Repeats the 27 McAccidents keys as literals, in the same order as McAccidentsTable.
/// </summary>
public class McAccidentsTableNames 
{
    public string Table { get { return "McAccidents"; } }
    public string Id { get { return "Id"; } }
    public string McId { get { return "McId"; } }
    public string McPartsName { get { return "McPartsName"; } }
    public string McPartsMaker { get { return "McPartsMaker"; } }
    public string McPartsNo { get { return "McPartsNo"; } }
    public string MaintenanceName { get { return "MaintenanceName"; } }
    public string Content { get { return "Content"; } }
    public string OccuredDate { get { return "OccuredDate"; } }
    public string ImpactLevel { get { return "ImpactLevel"; } }
    public string State { get { return "State"; } }
    public string StartDate { get { return "StartDate"; } }
    public string EndDate { get { return "EndDate"; } }
    public string MaintenanceStaffMailAddress { get { return "MaintenanceStaffMailAddress"; } }
    public string PlannedManHours { get { return "PlannedManHours"; } }
    public string ActualManHours { get { return "ActualManHours"; } }
    public string Money { get { return "Money"; } }
    public string CurrencySymbol { get { return "CurrencySymbol"; } }
    public string Remarks { get { return "Remarks"; } }
    public string JudgmentCriteria { get { return "JudgmentCriteria"; } }
    public string Causes { get { return "Causes"; } }
    public string TreatmentDetails { get { return "TreatmentDetails"; } }
    public string RecurrencePreventions { get { return "RecurrencePreventions"; } }
    public string InspectionItemsAndResults { get { return "InspectionItemsAndResults"; } }
    public string NumericalData { get { return "NumericalData"; } }
    public string WorkClassification { get { return "WorkClassification"; } }
    public string McMaintenanceClassification { get { return "McMaintenanceClassification"; } }
    public string CauseClassification { get { return "CauseClassification"; } }

    private readonly GalleVio.AzureDb.McAccident DataModel = new GalleVio.AzureDb.McAccident();
}

/// <summary>
/// Exposes nine column keys, the same set as McInspectionReportInfosTable without InspectionId.
/// </summary>
public class McAccidentDocumentInfosTable : ConcreteTable
{
    /// <summary>
    /// The default name is "McAccidentDocumentInfos", the same text
    /// McAccidentDocumentInfosTableNames.Table returns.
    /// </summary>
    public McAccidentDocumentInfosTable() : base("McAccidentDocumentInfos") { }
    public McAccidentDocumentInfosTable(string tableName) : base(tableName) { }

    public Column Id { get { return this["Id"]; } }
    public Column McId { get { return this["McId"]; } }
    public Column MaintenanceId { get { return this["MaintenanceId"]; } }
    public Column Type { get { return this["Type"]; } }
    public Column Title { get { return this["Title"]; } }
    public Column CreaterId { get { return this["CreaterId"]; } }
    public Column CreatedDate { get { return this["CreatedDate"]; } }
    public Column CreaterName { get { return this["CreaterName"]; } }
    public Column FileSize { get { return this["FileSize"]; } }

    /// <summary>
    /// Created before the base constructor runs and never read in this class.
    /// </summary>
    private readonly GalleVio.AzureDb.McAccidentDocumentInfo DataModel = new GalleVio.AzureDb.McAccidentDocumentInfo();
}

/// <summary>
/// Returns the nine McAccidentDocumentInfos names as fixed strings for code that needs the bare
/// text.
/// </summary>
public class McAccidentDocumentInfosTableNames 
{
    public string Table { get { return "McAccidentDocumentInfos"; } }
    public string Id { get { return "Id"; } }
    public string McId { get { return "McId"; } }
    public string MaintenanceId { get { return "MaintenanceId"; } }
    public string Type { get { return "Type"; } }
    public string Title { get { return "Title"; } }
    public string CreaterId { get { return "CreaterId"; } }
    public string CreatedDate { get { return "CreatedDate"; } }
    public string CreaterName { get { return "CreaterName"; } }
    public string FileSize { get { return "FileSize"; } }

    private readonly GalleVio.AzureDb.McAccidentDocumentInfo DataModel = new GalleVio.AzureDb.McAccidentDocumentInfo();
}

/// <summary>
/// Exposes 23 column keys for the ExpendablePartsInfos model.
/// </summary>
public class ExpendablePartsInfosTable : ConcreteTable
{
    public ExpendablePartsInfosTable() : base("ExpendablePartsInfos") { }
    public ExpendablePartsInfosTable(string tableName) : base(tableName) { }

    public Column Id { get { return this["Id"]; } }
    public Column UserId { get { return this["UserId"]; } }
    public Column PartsName { get { return this["PartsName"]; } }
    public Column PartsMaker { get { return this["PartsMaker"]; } }
    public Column PartsNo { get { return this["PartsNo"]; } }
    public Column Cost { get { return this["Cost"]; } }
    public Column CurrencySymbol { get { return this["CurrencySymbol"]; } }
    /// <summary>
    /// Stock and StockShortageThreshold are two independent keys, and this class makes no
    /// comparison between them.
    /// </summary>
    public Column Stock { get { return this["Stock"]; } }
    public Column StockShortageThreshold { get { return this["StockShortageThreshold"]; } }
    public Column Country { get { return this["Country"]; } }
    public Column Company { get { return this["Company"]; } }
    public Column Factory { get { return this["Factory"]; } }
    public Column WarehouseName { get { return this["WarehouseName"]; } }
    public Column WarehouseCode { get { return this["WarehouseCode"]; } }
    public Column WarehouseManagerMailAddress { get { return this["WarehouseManagerMailAddress"]; } }
    /// <summary>
    /// TargetMcIdsStr and ComplementaryMcIdsStr are single column keys, and nothing here parses
    /// their contents.
    /// </summary>
    public Column TargetMcIdsStr { get { return this["TargetMcIdsStr"]; } }
    public Column SpecPdfFileId { get { return this["SpecPdfFileId"]; } }
    public Column SpecPdfFileName { get { return this["SpecPdfFileName"]; } }
    public Column SupplierName { get { return this["SupplierName"]; } }
    /// <summary>
    /// SupplierTell is the exact key text, and it must match the stored column and
    /// ExpendablePartsInfosTableNames.
    /// </summary>
    public Column SupplierTell { get { return this["SupplierTell"]; } }
    public Column SupplierMailAddress { get { return this["SupplierMailAddress"]; } }
    public Column LastEditedDate { get { return this["LastEditedDate"]; } }
    public Column ComplementaryMcIdsStr { get { return this["ComplementaryMcIdsStr"]; } }

    /// <summary>
    /// Built with each table object before the base constructor runs, and never read in this class.
    /// </summary>
    private readonly GalleVio.AzureDb.ExpendablePartsInfo DataModel = new GalleVio.AzureDb.ExpendablePartsInfo();
}

/// <summary>
/// Repeats the 23 ExpendablePartsInfos keys plus the table name as literals.
/// </summary>
public class ExpendablePartsInfosTableNames 
{
    /// <summary>
    /// Must equal the default passed by ExpendablePartsInfosTable's parameterless constructor.
    /// </summary>
    public string Table { get { return "ExpendablePartsInfos"; } }
    public string Id { get { return "Id"; } }
    public string UserId { get { return "UserId"; } }
    public string PartsName { get { return "PartsName"; } }
    public string PartsMaker { get { return "PartsMaker"; } }
    public string PartsNo { get { return "PartsNo"; } }
    public string Cost { get { return "Cost"; } }
    public string CurrencySymbol { get { return "CurrencySymbol"; } }
    public string Stock { get { return "Stock"; } }
    public string StockShortageThreshold { get { return "StockShortageThreshold"; } }
    public string Country { get { return "Country"; } }
    public string Company { get { return "Company"; } }
    public string Factory { get { return "Factory"; } }
    public string WarehouseName { get { return "WarehouseName"; } }
    public string WarehouseCode { get { return "WarehouseCode"; } }
    public string WarehouseManagerMailAddress { get { return "WarehouseManagerMailAddress"; } }
    public string TargetMcIdsStr { get { return "TargetMcIdsStr"; } }
    public string SpecPdfFileId { get { return "SpecPdfFileId"; } }
    public string SpecPdfFileName { get { return "SpecPdfFileName"; } }
    public string SupplierName { get { return "SupplierName"; } }
    public string SupplierTell { get { return "SupplierTell"; } }
    public string SupplierMailAddress { get { return "SupplierMailAddress"; } }
    public string LastEditedDate { get { return "LastEditedDate"; } }
    public string ComplementaryMcIdsStr { get { return "ComplementaryMcIdsStr"; } }

    /// <summary>
    /// Created with each Names object and not read anywhere in this class.
    /// </summary>
    private readonly GalleVio.AzureDb.ExpendablePartsInfo DataModel = new GalleVio.AzureDb.ExpendablePartsInfo();
}

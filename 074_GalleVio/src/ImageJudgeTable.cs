/*
 * Describes the ImageJudge table, the widest of the three tables here, in the same two forms as
 * its neighbours. ImageJudgeTable hands its table name to ConcreteTable and returns each column
 * through the base indexer with a literal key, calling the indexer on every property read.
 * ImageJudgeTableNames returns those same keys and the fixed table name as strings. Location
 * columns that also appear in CraneInspections sit beside prefixed runs (Tool, Photo, Camera,
 * When, ChipDetection, AiAlarm). Every key is duplicated across both classes, so edits must be
 * made twice.
 */
using AlchemySharp;

using GalleVio.AzureDb;


public class ImageJudgeTable : ConcreteTable
{
    /// <summary>
    /// Like the other tables, each instance builds its own ImageJudge during field initialization,
    /// before the base constructor runs.
    /// </summary>
    readonly ImageJudge DataModel = new ImageJudge();

    public ImageJudgeTable() : base("ImageJudge") { }

    /// <summary>
    /// Lets the same column keys address a table of another name. For example, new
    /// ImageJudgeTable("ImageJudgeCopy").Id calls this["Id"] on an instance whose base was given
    /// "ImageJudgeCopy", but ImageJudgeTableNames.Table still returns "ImageJudge".
    /// </summary>
    public ImageJudgeTable(string tableName) : base(tableName) { }

    /// <summary>
    /// Id and PhotoId are separate columns with separate keys; this class gives no link between
    /// them.
    /// </summary>
    public Column Id { get { return this["Id"]; } }
    public Column PhotoId { get { return this["PhotoId"]; } }
    public Column Date { get { return this["Date"]; } }
    public Column JudgeOk { get { return this["JudgeOk"]; } }
    /// <summary>
    /// ConfigName and ConfigId are independent columns; filtering on one does not constrain the
    /// other through anything in this class.
    /// </summary>
    public Column ConfigName { get { return this["ConfigName"]; } }
    public Column ConfigId { get { return this["ConfigId"]; } }
    public Column JudgeType { get { return this["JudgeType"]; } }
    public Column OperationType { get { return this["OperationType"]; } }
    /// <summary>
    /// Material through MainPrgNo, with WorkId, use the unprefixed forms of keys that
    /// AggregateProcessStopTable carries with Next and Prev prefixes. The strings differ, so code
    /// that moves values between the two tables must translate the names.
    /// </summary>
    public Column Material { get { return this["Material"]; } }
    public Column HeatTreatmentSymbol { get { return this["HeatTreatmentSymbol"]; } }
    public Column WorkPartsName { get { return this["WorkPartsName"]; } }
    public Column WorkPartsNo { get { return this["WorkPartsNo"]; } }
    public Column WorkId { get { return this["WorkId"]; } }
    public Column ProcessName { get { return this["ProcessName"]; } }
    public Column MainPrgNo { get { return this["MainPrgNo"]; } }
    public Column PrgNo { get { return this["PrgNo"]; } }
    /// <summary>
    /// The Tool run from ToolNo to ToolCutDist, with CutterCount between, is read key by key;
    /// ToolPresence further down is a separate key outside this run.
    /// </summary>
    public Column ToolNo { get { return this["ToolNo"]; } }
    public Column ToolName { get { return this["ToolName"]; } }
    public Column ToolType { get { return this["ToolType"]; } }
    public Column ToolCategory { get { return this["ToolCategory"]; } }
    public Column ToolSubCategory { get { return this["ToolSubCategory"]; } }
    public Column ToolDiameter { get { return this["ToolDiameter"]; } }
    public Column CutterCount { get { return this["CutterCount"]; } }
    public Column ToolLength { get { return this["ToolLength"]; } }
    public Column ToolCutDist { get { return this["ToolCutDist"]; } }
    public Column SumProcessTime { get { return this["SumProcessTime"]; } }
    public Column WorkNum { get { return this["WorkNum"]; } }
    public Column CutForceIntegralValue { get { return this["CutForceIntegralValue"]; } }
    public Column CuttingChipsChangeDate { get { return this["CuttingChipsChangeDate"]; } }
    public Column PauseFactor { get { return this["PauseFactor"]; } }
    /// <summary>
    /// McId is a key in all three tables of this document, and Country through EquipmentName repeat
    /// the six location keys of CraneInspectionsTable. These strings must stay identical across
    /// files wherever code compares them.
    /// </summary>
    public Column McId { get { return this["McId"]; } }
    public Column Country { get { return this["Country"]; } }
    public Column Company { get { return this["Company"]; } }
    public Column Factory { get { return this["Factory"]; } }
    public Column Building { get { return this["Building"]; } }
    public Column LineName { get { return this["LineName"]; } }
    public Column EquipmentName { get { return this["EquipmentName"]; } }
    /// <summary>
    /// SystemNo also appears in AggregateProcessStopTable under the same key.
    /// </summary>
    public Column SystemNo { get { return this["SystemNo"]; } }
    public Column EquipmentType { get { return this["EquipmentType"]; } }
    public Column MachineType { get { return this["MachineType"]; } }
    /// <summary>
    /// IpAddress, WirelessIpAddress, LoggerVersion and PcName have Photo-prefixed twins below; each
    /// is its own column, so reading one never yields the other.
    /// </summary>
    public Column IpAddress { get { return this["IpAddress"]; } }
    public Column WirelessIpAddress { get { return this["WirelessIpAddress"]; } }
    public Column LoggerVersion { get { return this["LoggerVersion"]; } }
    public Column PcName { get { return this["PcName"]; } }
    public Column TorquePresence { get { return this["TorquePresence"]; } }
    public Column ProcessEndType { get { return this["ProcessEndType"]; } }
    public Column ToolPresence { get { return this["ToolPresence"]; } }
    /// <summary>
    /// These four Photo keys mirror the unprefixed group above in the same order; keep both runs
    /// aligned when adding a field to either.
    /// </summary>
    public Column PhotoIpAddress { get { return this["PhotoIpAddress"]; } }
    public Column PhotoWirelessIpAddress { get { return this["PhotoWirelessIpAddress"]; } }
    public Column PhotoLoggerVersion { get { return this["PhotoLoggerVersion"]; } }
    public Column PhotoPcName { get { return this["PhotoPcName"]; } }
    /// <summary>
    /// CameraName, CameraDeviceName, CameraIpAddress and CameraIndex further down are the
    /// Camera-prefixed keys. CameraIndex sits apart only in declaration order, which has no effect
    /// on lookup because each getter uses its own literal.
    /// </summary>
    public Column CameraName { get { return this["CameraName"]; } }
    public Column CameraDeviceName { get { return this["CameraDeviceName"]; } }
    public Column CameraIpAddress { get { return this["CameraIpAddress"]; } }
    /// <summary>
    /// WhenMacroChanged, WhenProcessEnd, WhenPause, WhenAlarm, WhenAiAlarm and WhenDataChanged
    /// share a prefix, with MacroNo placed after WhenMacroChanged as an ordinary key.
    /// </summary>
    public Column WhenMacroChanged { get { return this["WhenMacroChanged"]; } }
    public Column MacroNo { get { return this["MacroNo"]; } }
    public Column WhenProcessEnd { get { return this["WhenProcessEnd"]; } }
    public Column WhenPause { get { return this["WhenPause"]; } }
    public Column WhenAlarm { get { return this["WhenAlarm"]; } }
    public Column WhenAiAlarm { get { return this["WhenAiAlarm"]; } }
    public Column WhenDataChanged { get { return this["WhenDataChanged"]; } }
    public Column IsToolNoLinkage { get { return this["IsToolNoLinkage"]; } }
    /// <summary>
    /// IsMovie pairs with MovieSec and IsDriveRecorder with DriveRecorderSec by name only; the
    /// class does not tie a seconds column to its flag.
    /// </summary>
    public Column IsMovie { get { return this["IsMovie"]; } }
    public Column MovieSec { get { return this["MovieSec"]; } }
    public Column Gain { get { return this["Gain"]; } }
    public Column Exposure { get { return this["Exposure"]; } }
    public Column Resolution { get { return this["Resolution"]; } }
    public Column IsDriveRecorder { get { return this["IsDriveRecorder"]; } }
    public Column DriveRecorderSec { get { return this["DriveRecorderSec"]; } }
    /// <summary>
    /// DataAttributeStr, JudgeFileNamesStr and AiAlarmSizeAttenuationStr each end in Str and are
    /// exposed as a single Column; any parsing of their content happens outside this class.
    /// </summary>
    public Column DataAttributeStr { get { return this["DataAttributeStr"]; } }
    /// <summary>
    /// RemoteMcId is a separate key from McId; the two are never combined here.
    /// </summary>
    public Column RemoteMcId { get { return this["RemoteMcId"]; } }
    public Column CameraIndex { get { return this["CameraIndex"]; } }
    public Column PrgRow { get { return this["PrgRow"]; } }
    public Column AlarmContent { get { return this["AlarmContent"]; } }
    public Column AlarmNo { get { return this["AlarmNo"]; } }
    public Column JudgeFileNamesStr { get { return this["JudgeFileNamesStr"]; } }
    /// <summary>
    /// The ToolWear, ChipDetection and AiAlarm keys form three prefixed runs that continue to the
    /// end of the class.
    /// </summary>
    public Column ToolWearDetectPixel { get { return this["ToolWearDetectPixel"]; } }
    public Column ToolWearPixelThreshold { get { return this["ToolWearPixelThreshold"]; } }
    public Column ToolWearBinarizationThreshold { get { return this["ToolWearBinarizationThreshold"]; } }
    public Column ChipDetectionEdgeCount { get { return this["ChipDetectionEdgeCount"]; } }
    /// <summary>
    /// ChipDetectionEdgeThreshold1 and ChipDetectionEdgeThreshold2 are distinct columns told apart
    /// only by their trailing digit, so a mistyped digit reads the other column.
    /// </summary>
    public Column ChipDetectionEdgeThreshold1 { get { return this["ChipDetectionEdgeThreshold1"]; } }
    public Column ChipDetectionEdgeThreshold2 { get { return this["ChipDetectionEdgeThreshold2"]; } }
    public Column ChipDetectionDivision { get { return this["ChipDetectionDivision"]; } }
    public Column ChipDetectionChipThresholdPer { get { return this["ChipDetectionChipThresholdPer"]; } }
    public Column ChipDetectionMeshThresholdPer { get { return this["ChipDetectionMeshThresholdPer"]; } }
    public Column ChipDetectionNgMeshPer { get { return this["ChipDetectionNgMeshPer"]; } }
    /// <summary>
    /// The AiAlarm keys close both this class and ImageJudgeTableNames in the same order. The keys
    /// ending in Threshold, Per and Str are still plain Column lookups with no range checks here.
    /// </summary>
    public Column AiAlarmPatchcoreAnomaly { get { return this["AiAlarmPatchcoreAnomaly"]; } }
    public Column AiAlarmMaxAnomaly { get { return this["AiAlarmMaxAnomaly"]; } }
    public Column AiAlarmAverageAnomaly { get { return this["AiAlarmAverageAnomaly"]; } }
    public Column AiAlarmAnomalyPixelCount { get { return this["AiAlarmAnomalyPixelCount"]; } }
    public Column AiAlarmPixelAnomalyThreshold { get { return this["AiAlarmPixelAnomalyThreshold"]; } }
    public Column AiAlarmAbnormalPixelCountThreshold { get { return this["AiAlarmAbnormalPixelCountThreshold"]; } }
    public Column AiAlarmSamplingPer { get { return this["AiAlarmSamplingPer"]; } }
    public Column AiAlarmSizeAttenuationStr { get { return this["AiAlarmSizeAttenuationStr"]; } }
}

/// <summary>
/// To use ImageJudgeTable in generic functions, 
/// some string properties have been provided for common DataBase object tasks
/// eg. SELECT, TRUNCATE, DROP
/// Permanently table name is contained in this class for use in such cases!
/// </summary>
public class ImageJudgeTableNames
{
    /// <summary>
    /// Constructed with every ImageJudgeTableNames instance, even when only a single name string is
    /// read.
    /// </summary>
    readonly ImageJudge DataModel = new ImageJudge();

    /// <summary>
    /// Fixed at "ImageJudge"; it does not follow a name passed to ImageJudgeTable(string).
    /// </summary>
    public string Table { get { return "ImageJudge"; } }
    /// <summary>
    /// Each string from here on equals its property name and the literal that the same-named
    /// ImageJudgeTable getter passes to the indexer, so changing a key means changing both lines.
    /// </summary>
    public string Id { get { return "Id"; } }
    public string PhotoId { get { return "PhotoId"; } }
    public string Date { get { return "Date"; } }
    public string JudgeOk { get { return "JudgeOk"; } }
    public string ConfigName { get { return "ConfigName"; } }
    public string ConfigId { get { return "ConfigId"; } }
    public string JudgeType { get { return "JudgeType"; } }
    public string OperationType { get { return "OperationType"; } }
    public string Material { get { return "Material"; } }
    public string HeatTreatmentSymbol { get { return "HeatTreatmentSymbol"; } }
    public string WorkPartsName { get { return "WorkPartsName"; } }
    public string WorkPartsNo { get { return "WorkPartsNo"; } }
    public string WorkId { get { return "WorkId"; } }
    public string ProcessName { get { return "ProcessName"; } }
    public string MainPrgNo { get { return "MainPrgNo"; } }
    public string PrgNo { get { return "PrgNo"; } }
    public string ToolNo { get { return "ToolNo"; } }
    public string ToolName { get { return "ToolName"; } }
    public string ToolType { get { return "ToolType"; } }
    public string ToolCategory { get { return "ToolCategory"; } }
    public string ToolSubCategory { get { return "ToolSubCategory"; } }
    public string ToolDiameter { get { return "ToolDiameter"; } }
    public string CutterCount { get { return "CutterCount"; } }
    public string ToolLength { get { return "ToolLength"; } }
    public string ToolCutDist { get { return "ToolCutDist"; } }
    public string SumProcessTime { get { return "SumProcessTime"; } }
    public string WorkNum { get { return "WorkNum"; } }
    public string CutForceIntegralValue { get { return "CutForceIntegralValue"; } }
    public string CuttingChipsChangeDate { get { return "CuttingChipsChangeDate"; } }
    public string PauseFactor { get { return "PauseFactor"; } }
    /// <summary>
    /// McId appears in all three Names classes as the same string. The six location names that
    /// follow also appear in CraneInspectionsTableNames, and SystemNo also appears in
    /// AggregateProcessStopTableNames.
    /// </summary>
    public string McId { get { return "McId"; } }
    public string Country { get { return "Country"; } }
    public string Company { get { return "Company"; } }
    public string Factory { get { return "Factory"; } }
    public string Building { get { return "Building"; } }
    public string LineName { get { return "LineName"; } }
    public string EquipmentName { get { return "EquipmentName"; } }
    public string SystemNo { get { return "SystemNo"; } }
    public string EquipmentType { get { return "EquipmentType"; } }
    public string MachineType { get { return "MachineType"; } }
    public string IpAddress { get { return "IpAddress"; } }
    public string WirelessIpAddress { get { return "WirelessIpAddress"; } }
    public string LoggerVersion { get { return "LoggerVersion"; } }
    public string PcName { get { return "PcName"; } }
    public string TorquePresence { get { return "TorquePresence"; } }
    public string ProcessEndType { get { return "ProcessEndType"; } }
    public string ToolPresence { get { return "ToolPresence"; } }
    /// <summary>
    /// These Photo names mirror IpAddress through PcName above, as in ImageJudgeTable.
    /// </summary>
    public string PhotoIpAddress { get { return "PhotoIpAddress"; } }
    public string PhotoWirelessIpAddress { get { return "PhotoWirelessIpAddress"; } }
    public string PhotoLoggerVersion { get { return "PhotoLoggerVersion"; } }
    public string PhotoPcName { get { return "PhotoPcName"; } }
    public string CameraName { get { return "CameraName"; } }
    public string CameraDeviceName { get { return "CameraDeviceName"; } }
    public string CameraIpAddress { get { return "CameraIpAddress"; } }
    public string WhenMacroChanged { get { return "WhenMacroChanged"; } }
    public string MacroNo { get { return "MacroNo"; } }
    public string WhenProcessEnd { get { return "WhenProcessEnd"; } }
    public string WhenPause { get { return "WhenPause"; } }
    public string WhenAlarm { get { return "WhenAlarm"; } }
    public string WhenAiAlarm { get { return "WhenAiAlarm"; } }
    public string WhenDataChanged { get { return "WhenDataChanged"; } }
    public string IsToolNoLinkage { get { return "IsToolNoLinkage"; } }
    public string IsMovie { get { return "IsMovie"; } }
    public string MovieSec { get { return "MovieSec"; } }
    public string Gain { get { return "Gain"; } }
    public string Exposure { get { return "Exposure"; } }
    public string Resolution { get { return "Resolution"; } }
    public string IsDriveRecorder { get { return "IsDriveRecorder"; } }
    public string DriveRecorderSec { get { return "DriveRecorderSec"; } }
    public string DataAttributeStr { get { return "DataAttributeStr"; } }
    public string RemoteMcId { get { return "RemoteMcId"; } }
    public string CameraIndex { get { return "CameraIndex"; } }
    public string PrgRow { get { return "PrgRow"; } }
    public string AlarmContent { get { return "AlarmContent"; } }
    public string AlarmNo { get { return "AlarmNo"; } }
    public string JudgeFileNamesStr { get { return "JudgeFileNamesStr"; } }
    public string ToolWearDetectPixel { get { return "ToolWearDetectPixel"; } }
    public string ToolWearPixelThreshold { get { return "ToolWearPixelThreshold"; } }
    public string ToolWearBinarizationThreshold { get { return "ToolWearBinarizationThreshold"; } }
    public string ChipDetectionEdgeCount { get { return "ChipDetectionEdgeCount"; } }
    public string ChipDetectionEdgeThreshold1 { get { return "ChipDetectionEdgeThreshold1"; } }
    public string ChipDetectionEdgeThreshold2 { get { return "ChipDetectionEdgeThreshold2"; } }
    public string ChipDetectionDivision { get { return "ChipDetectionDivision"; } }
    public string ChipDetectionChipThresholdPer { get { return "ChipDetectionChipThresholdPer"; } }
    public string ChipDetectionMeshThresholdPer { get { return "ChipDetectionMeshThresholdPer"; } }
    public string ChipDetectionNgMeshPer { get { return "ChipDetectionNgMeshPer"; } }
    public string AiAlarmPatchcoreAnomaly { get { return "AiAlarmPatchcoreAnomaly"; } }
    public string AiAlarmMaxAnomaly { get { return "AiAlarmMaxAnomaly"; } }
    public string AiAlarmAverageAnomaly { get { return "AiAlarmAverageAnomaly"; } }
    public string AiAlarmAnomalyPixelCount { get { return "AiAlarmAnomalyPixelCount"; } }
    public string AiAlarmPixelAnomalyThreshold { get { return "AiAlarmPixelAnomalyThreshold"; } }
    public string AiAlarmAbnormalPixelCountThreshold { get { return "AiAlarmAbnormalPixelCountThreshold"; } }
    public string AiAlarmSamplingPer { get { return "AiAlarmSamplingPer"; } }
    /// <summary>
    /// This is the last name, matching the final getter of ImageJudgeTable.
    /// </summary>
    public string AiAlarmSizeAttenuationStr { get { return "AiAlarmSizeAttenuationStr"; } }
}

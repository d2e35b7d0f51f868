/*
 * Gives code two ways to name the columns of four stored tables: KaizenConsiderResults,
 * PotentialAggregates, Photo and McIndicatorDatas. Each table has a ConcreteTable subclass from
 * AlchemySharp whose properties return a Column by passing a fixed name string to the base
 * indexer. A companion "Names" class returns the same strings as plain text, for code that needs
 * the raw table or column name rather than a Column object. The two classes in each pair share no
 * state and neither calls the other. Their string lists match only because both were written out
 * by hand, so a column added, renamed or removed in one must be changed in the other too.
 */
using System.Data.Linq.Mapping;
using AlchemySharp;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Column accessors for the KaizenConsiderResults table. Every property reads the base indexer
    /// with a literal name, so a new instance needs no setup before use and holds no columns of its
    /// own beyond what the base class keeps.
    /// </summary>
    public class KaizenConsiderResultsTable : ConcreteTable
    {

    		readonly KaizenConsiderResult DataModel = new KaizenConsiderResult ();

        /// <summary>
        /// The parameterless constructor passes the default table name, the same text that
        /// KaizenConsiderResultsTableNames.Table returns. Callers that use this form can treat the
        /// two classes as describing one table.
        /// </summary>
        public KaizenConsiderResultsTable() : base("KaizenConsiderResults") { }
        /// <summary>
        /// Lets the caller choose the table name given to the base class while keeping every column
        /// name unchanged. For example, new KaizenConsiderResultsTable("K2").Remarks still looks up
        /// "Remarks". KaizenConsiderResultsTableNames.Table does not follow this argument and still
        /// returns "KaizenConsiderResults".
        /// </summary>
        public KaizenConsiderResultsTable(string tableName) : base(tableName) { }
        
        #region "Columns"
        /// <summary>
        /// Each getter calls this["..."] afresh on every read rather than caching the result.
        /// Whatever the base indexer does for a name, including any lookup cost, happens once per
        /// property access.
        /// </summary>
        public Column Id { get { return this["Id"]; } }
        public Column McId { get { return this["McId"]; } }
        /// <summary>
        /// Country, Company, Factory, Building and LineName recur in the same order in the Photo
        /// and McIndicatorDatas tables. A bare name string therefore does not say which table it
        /// belongs to; only the table instance that produced the Column does.
        /// </summary>
        public Column Country { get { return this["Country"]; } }
        public Column Company { get { return this["Company"]; } }
        public Column Factory { get { return this["Factory"]; } }
        public Column Building { get { return this["Building"]; } }
        public Column LineName { get { return this["LineName"]; } }
        /// <summary>
        /// This table uses MachineryName where Photo and McIndicatorDatas use EquipmentName. Code
        /// that works across tables cannot assume one shared spelling for this column.
        /// </summary>
        public Column MachineryName { get { return this["MachineryName"]; } }
        /// <summary>
        /// ConsideredDate is this table's only column whose name marks it as a date.
        /// PotentialAggregates names its period column AggregatedMonth instead.
        /// </summary>
        public Column ConsideredDate { get { return this["ConsideredDate"]; } }
        public Column PartsNum { get { return this["PartsNum"]; } }
        public Column PartsName { get { return this["PartsName"]; } }
        public Column ProcessName { get { return this["ProcessName"]; } }
        public Column MainPrgName { get { return this["MainPrgName"]; } }
        public Column ToolNo { get { return this["ToolNo"]; } }
        /// <summary>
        /// PotentialItemType and ImpPotential also appear in PotentialAggregatesTable under the
        /// same names, as do PartsNum, PartsName, ProcessName, MainPrgName and ToolNo.
        /// </summary>
        public Column PotentialItemType { get { return this["PotentialItemType"]; } }
        public Column ImpPotential { get { return this["ImpPotential"]; } }
        public Column ConsiderResultType { get { return this["ConsiderResultType"]; } }
        public Column ImpPerformance { get { return this["ImpPerformance"]; } }
        public Column Remarks { get { return this["Remarks"]; } }
        #endregion

    }

    /// <summary>
    /// Plain string names for KaizenConsiderResults. The class has no base type and no static
    /// members, so callers must create an instance to read a name. Its properties must list the
    /// same spellings as KaizenConsiderResultsTable's indexer keys.
    /// </summary>
    public class KaizenConsiderResultsTableNames
    {

    /// <summary>
    /// Fixed to the default table name. It does not reflect a custom name passed to
    /// KaizenConsiderResultsTable's second constructor.
    /// </summary>
    public string Table { get { return "KaizenConsiderResults"; } }
    /// <summary>
    /// From here on, each property returns exactly the string that the matching
    /// KaizenConsiderResultsTable property passes to its indexer. For example, Id returns "Id" and
    /// the table's Id reads this["Id"].
    /// </summary>
    public string Id { get { return "Id"; } }
    public string McId { get { return "McId"; } }
    public string Country { get { return "Country"; } }
    public string Company { get { return "Company"; } }
    public string Factory { get { return "Factory"; } }
    public string Building { get { return "Building"; } }
    public string LineName { get { return "LineName"; } }
    public string MachineryName { get { return "MachineryName"; } }
    public string ConsideredDate { get { return "ConsideredDate"; } }
    public string PartsNum { get { return "PartsNum"; } }
    public string PartsName { get { return "PartsName"; } }
    public string ProcessName { get { return "ProcessName"; } }
    public string MainPrgName { get { return "MainPrgName"; } }
    public string ToolNo { get { return "ToolNo"; } }
    public string PotentialItemType { get { return "PotentialItemType"; } }
    public string ImpPotential { get { return "ImpPotential"; } }
    public string ConsiderResultType { get { return "ConsiderResultType"; } }
    public string ImpPerformance { get { return "ImpPerformance"; } }
    public string Remarks { get { return "Remarks"; } }
    		readonly KaizenConsiderResult DataModel = new KaizenConsiderResult ();
    } 

    /// <summary>
    /// Column accessors for the PotentialAggregates table. It has ten columns, every one of which
    /// also exists in KaizenConsiderResultsTable except AggregatedMonth.
    /// </summary>
    public class PotentialAggregatesTable : ConcreteTable
    {

    		readonly PotentialAggregate DataModel = new PotentialAggregate ();

        /// <summary>
        /// Uses "PotentialAggregates" as the default table name, the same text that
        /// PotentialAggregatesTableNames.Table returns.
        /// </summary>
        public PotentialAggregatesTable() : base("PotentialAggregates") { }
        /// <summary>
        /// Overrides only the table name given to the base class. All ten column names stay as
        /// written below.
        /// </summary>
        public PotentialAggregatesTable(string tableName) : base(tableName) { }
        
        #region "Columns"
        /// <summary>
        /// As in the other tables, each getter looks the column up by literal name through the base
        /// indexer on every read.
        /// </summary>
        public Column Id { get { return this["Id"]; } }
        public Column McId { get { return this["McId"]; } }
        /// <summary>
        /// AggregatedMonth takes the place that Country through ConsideredDate hold in the
        /// KaizenConsiderResults table. The column order from PartsNum onward is the same in both
        /// tables.
        /// </summary>
        public Column AggregatedMonth { get { return this["AggregatedMonth"]; } }
        public Column PartsNum { get { return this["PartsNum"]; } }
        public Column PartsName { get { return this["PartsName"]; } }
        public Column ProcessName { get { return this["ProcessName"]; } }
        public Column MainPrgName { get { return this["MainPrgName"]; } }
        public Column ToolNo { get { return this["ToolNo"]; } }
        public Column PotentialItemType { get { return this["PotentialItemType"]; } }
        /// <summary>
        /// ImpPotential is this table's last column. The KaizenConsiderResults table continues past
        /// it with ConsiderResultType, ImpPerformance and Remarks.
        /// </summary>
        public Column ImpPotential { get { return this["ImpPotential"]; } }
        #endregion

    }

    /// <summary>
    /// String names for PotentialAggregates. An instance is needed to read them, and they must be
    /// kept in step with PotentialAggregatesTable by hand.
    /// </summary>
    public class PotentialAggregatesTableNames
    {

    /// <summary>
    /// Always the default name, whatever name a PotentialAggregatesTable instance was built with.
    /// </summary>
    public string Table { get { return "PotentialAggregates"; } }
    /// <summary>
    /// The remaining properties repeat PotentialAggregatesTable's indexer keys one for one, in the
    /// same order.
    /// </summary>
    public string Id { get { return "Id"; } }
    public string McId { get { return "McId"; } }
    public string AggregatedMonth { get { return "AggregatedMonth"; } }
    public string PartsNum { get { return "PartsNum"; } }
    public string PartsName { get { return "PartsName"; } }
    public string ProcessName { get { return "ProcessName"; } }
    public string MainPrgName { get { return "MainPrgName"; } }
    public string ToolNo { get { return "ToolNo"; } }
    public string PotentialItemType { get { return "PotentialItemType"; } }
    public string ImpPotential { get { return "ImpPotential"; } }
    		readonly PotentialAggregate DataModel = new PotentialAggregate ();
    } 

    /// <summary>
    /// Column accessors for the Photo table, by far the widest of the four. It reads every column
    /// through the base indexer by literal name, as the smaller tables do.
    /// </summary>
    public class PhotoTable : ConcreteTable
    {

    		readonly Photo DataModel = new Photo ();

        /// <summary>
        /// Default table name "Photo", matching PhotoTableNames.Table.
        /// </summary>
        public PhotoTable() : base("Photo") { }
        /// <summary>
        /// Only the table name changes with this overload. All column names below stay the same.
        /// </summary>
        public PhotoTable(string tableName) : base(tableName) { }
        
        #region "Columns"
        /// <summary>
        /// Id is this table's first column. It comes before Date, while the other three tables also
        /// put Id first.
        /// </summary>
        public Column Id { get { return this["Id"]; } }
        public Column Date { get { return this["Date"]; } }
        public Column OperationType { get { return this["OperationType"]; } }
        public Column Material { get { return this["Material"]; } }
        public Column HeatTreatmentSymbol { get { return this["HeatTreatmentSymbol"]; } }
        public Column WorkPartsName { get { return this["WorkPartsName"]; } }
        public Column WorkPartsNo { get { return this["WorkPartsNo"]; } }
        public Column WorkId { get { return this["WorkId"]; } }
        public Column ProcessName { get { return this["ProcessName"]; } }
        /// <summary>
        /// Photo names its program columns MainPrgNo and PrgNo, while the other three tables use
        /// MainPrgName. A query written for one of those tables will not find MainPrgName here.
        /// </summary>
        public Column MainPrgNo { get { return this["MainPrgNo"]; } }
        public Column PrgNo { get { return this["PrgNo"]; } }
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
        /// McId and the location columns start here, after the work and tool columns. In the other
        /// tables McId comes right after Id.
        /// </summary>
        public Column McId { get { return this["McId"]; } }
        public Column Country { get { return this["Country"]; } }
        public Column Company { get { return this["Company"]; } }
        public Column Factory { get { return this["Factory"]; } }
        public Column Building { get { return this["Building"]; } }
        public Column LineName { get { return this["LineName"]; } }
        public Column EquipmentName { get { return this["EquipmentName"]; } }
        public Column SystemNo { get { return this["SystemNo"]; } }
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
        /// The Photo-prefixed address, version and PC name columns sit beside unprefixed columns of
        /// the same kind (IpAddress, WirelessIpAddress, LoggerVersion, PcName). Each pair is two
        /// separate columns, not two names for one column.
        /// </summary>
        public Column PhotoIpAddress { get { return this["PhotoIpAddress"]; } }
        public Column PhotoWirelessIpAddress { get { return this["PhotoWirelessIpAddress"]; } }
        public Column PhotoLoggerVersion { get { return this["PhotoLoggerVersion"]; } }
        public Column PhotoPcName { get { return this["PhotoPcName"]; } }
        public Column CameraName { get { return this["CameraName"]; } }
        public Column CameraDeviceName { get { return this["CameraDeviceName"]; } }
        public Column CameraIpAddress { get { return this["CameraIpAddress"]; } }
        /// <summary>
        /// Five When-prefixed columns follow, interleaved with MacroNo after WhenMacroChanged. Each
        /// is looked up by its own literal name.
        /// </summary>
        public Column WhenMacroChanged { get { return this["WhenMacroChanged"]; } }
        public Column MacroNo { get { return this["MacroNo"]; } }
        public Column WhenProcessEnd { get { return this["WhenProcessEnd"]; } }
        public Column WhenPause { get { return this["WhenPause"]; } }
        public Column WhenAlarm { get { return this["WhenAlarm"]; } }
        public Column WhenAiAlarm { get { return this["WhenAiAlarm"]; } }
        public Column WhenDataChanged { get { return this["WhenDataChanged"]; } }
        public Column IsToolNoLinkage { get { return this["IsToolNoLinkage"]; } }
        public Column IsMovie { get { return this["IsMovie"]; } }
        public Column MovieSec { get { return this["MovieSec"]; } }
        public Column Gain { get { return this["Gain"]; } }
        public Column Exposure { get { return this["Exposure"]; } }
        public Column Resolution { get { return this["Resolution"]; } }
        public Column IsDriveRecorder { get { return this["IsDriveRecorder"]; } }
        public Column DriveRecorderSec { get { return this["DriveRecorderSec"]; } }
        /// <summary>
        /// DataAttributeStr also exists in McIndicatorDatasTable with the same spelling.
        /// </summary>
        public Column DataAttributeStr { get { return this["DataAttributeStr"]; } }
        public Column RemoteMcId { get { return this["RemoteMcId"]; } }
        public Column FileName { get { return this["FileName"]; } }
        public Column DriveRecorderFileName { get { return this["DriveRecorderFileName"]; } }
        /// <summary>
        /// CameraIndex and PrgRow sit between the file name columns and the alarm columns.
        /// </summary>
        public Column CameraIndex { get { return this["CameraIndex"]; } }
        public Column PrgRow { get { return this["PrgRow"]; } }
        public Column AlarmContent { get { return this["AlarmContent"]; } }
        public Column AlarmNo { get { return this["AlarmNo"]; } }
        /// <summary>
        /// The three check groups that follow each begin with a JudgeOk column and end with a
        /// ConfigName column: ToolWear, ChipDetection and AiAlarm. A column added to a group should
        /// keep that prefix, so both classes stay easy to compare.
        /// </summary>
        public Column JudgeFileNamesStr { get { return this["JudgeFileNamesStr"]; } }
        public Column ToolWearJudgeOk { get { return this["ToolWearJudgeOk"]; } }
        public Column ToolWearDetectPixel { get { return this["ToolWearDetectPixel"]; } }
        public Column ToolWearPixelThreshold { get { return this["ToolWearPixelThreshold"]; } }
        public Column ToolWearBinarizationThreshold { get { return this["ToolWearBinarizationThreshold"]; } }
        public Column ToolWearConfigName { get { return this["ToolWearConfigName"]; } }
        /// <summary>
        /// ChipDetectionEdgeThreshold1 and ChipDetectionEdgeThreshold2 are two distinct columns.
        /// Their names differ only in the trailing digit.
        /// </summary>
        public Column ChipDetectionJudgeOk { get { return this["ChipDetectionJudgeOk"]; } }
        public Column ChipDetectionEdgeCount { get { return this["ChipDetectionEdgeCount"]; } }
        public Column ChipDetectionEdgeThreshold1 { get { return this["ChipDetectionEdgeThreshold1"]; } }
        public Column ChipDetectionEdgeThreshold2 { get { return this["ChipDetectionEdgeThreshold2"]; } }
        public Column ChipDetectionDivision { get { return this["ChipDetectionDivision"]; } }
        public Column ChipDetectionChipThresholdPer { get { return this["ChipDetectionChipThresholdPer"]; } }
        public Column ChipDetectionMeshThresholdPer { get { return this["ChipDetectionMeshThresholdPer"]; } }
        public Column ChipDetectionNgMeshPer { get { return this["ChipDetectionNgMeshPer"]; } }
        public Column ChipDetectionConfigName { get { return this["ChipDetectionConfigName"]; } }
        /// <summary>
        /// The AiAlarm group is the last block of the table. AiAlarmConfigName is its final column,
        /// matching the last property of PhotoTableNames.
        /// </summary>
        public Column AiAlarmJudgeOk { get { return this["AiAlarmJudgeOk"]; } }
        public Column AiAlarmPatchcoreAnomaly { get { return this["AiAlarmPatchcoreAnomaly"]; } }
        public Column AiAlarmMaxAnomaly { get { return this["AiAlarmMaxAnomaly"]; } }
        public Column AiAlarmAverageAnomaly { get { return this["AiAlarmAverageAnomaly"]; } }
        public Column AiAlarmAnomalyPixelCount { get { return this["AiAlarmAnomalyPixelCount"]; } }
        public Column AiAlarmPixelAnomalyThreshold { get { return this["AiAlarmPixelAnomalyThreshold"]; } }
        public Column AiAlarmAbnormalPixelCountThreshold { get { return this["AiAlarmAbnormalPixelCountThreshold"]; } }
        public Column AiAlarmSamplingPer { get { return this["AiAlarmSamplingPer"]; } }
        public Column AiAlarmSizeAttenuationStr { get { return this["AiAlarmSizeAttenuationStr"]; } }
        public Column AiAlarmConfigName { get { return this["AiAlarmConfigName"]; } }
        #endregion

    }

    /// <summary>
    /// String names for the Photo table. The properties must stay in step with PhotoTable by hand,
    /// and the list is long enough that a mismatch is easy to miss.
    /// </summary>
    public class PhotoTableNames
    {

    /// <summary>
    /// Returns "Photo" even when a PhotoTable was built with another table name.
    /// </summary>
    public string Table { get { return "Photo"; } }
    /// <summary>
    /// Every following property returns the same literal that the matching PhotoTable property
    /// passes to this["..."], in the same order.
    /// </summary>
    public string Id { get { return "Id"; } }
    public string Date { get { return "Date"; } }
    public string OperationType { get { return "OperationType"; } }
    public string Material { get { return "Material"; } }
    public string HeatTreatmentSymbol { get { return "HeatTreatmentSymbol"; } }
    public string WorkPartsName { get { return "WorkPartsName"; } }
    public string WorkPartsNo { get { return "WorkPartsNo"; } }
    public string WorkId { get { return "WorkId"; } }
    public string ProcessName { get { return "ProcessName"; } }
    /// <summary>
    /// The same MainPrgNo and PrgNo spellings are used as in PhotoTable, not the MainPrgName used
    /// by the other names classes.
    /// </summary>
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
    /// McId keeps its spelling across all four names classes, so a name string alone does not tell
    /// which table it came from.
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
    public string FileName { get { return "FileName"; } }
    public string DriveRecorderFileName { get { return "DriveRecorderFileName"; } }
    public string CameraIndex { get { return "CameraIndex"; } }
    public string PrgRow { get { return "PrgRow"; } }
    public string AlarmContent { get { return "AlarmContent"; } }
    public string AlarmNo { get { return "AlarmNo"; } }
    public string JudgeFileNamesStr { get { return "JudgeFileNamesStr"; } }
    public string ToolWearJudgeOk { get { return "ToolWearJudgeOk"; } }
    public string ToolWearDetectPixel { get { return "ToolWearDetectPixel"; } }
    public string ToolWearPixelThreshold { get { return "ToolWearPixelThreshold"; } }
    public string ToolWearBinarizationThreshold { get { return "ToolWearBinarizationThreshold"; } }
    public string ToolWearConfigName { get { return "ToolWearConfigName"; } }
    public string ChipDetectionJudgeOk { get { return "ChipDetectionJudgeOk"; } }
    public string ChipDetectionEdgeCount { get { return "ChipDetectionEdgeCount"; } }
    /// <summary>
    /// These two names differ only in their last digit; a typo here would silently point at the
    /// other column.
    /// </summary>
    public string ChipDetectionEdgeThreshold1 { get { return "ChipDetectionEdgeThreshold1"; } }
    public string ChipDetectionEdgeThreshold2 { get { return "ChipDetectionEdgeThreshold2"; } }
    public string ChipDetectionDivision { get { return "ChipDetectionDivision"; } }
    public string ChipDetectionChipThresholdPer { get { return "ChipDetectionChipThresholdPer"; } }
    public string ChipDetectionMeshThresholdPer { get { return "ChipDetectionMeshThresholdPer"; } }
    public string ChipDetectionNgMeshPer { get { return "ChipDetectionNgMeshPer"; } }
    public string ChipDetectionConfigName { get { return "ChipDetectionConfigName"; } }
    /// <summary>
    /// The AiAlarm names end the class. They must match the AiAlarm accessors in PhotoTable in both
    /// spelling and order.
    /// </summary>
    public string AiAlarmJudgeOk { get { return "AiAlarmJudgeOk"; } }
    public string AiAlarmPatchcoreAnomaly { get { return "AiAlarmPatchcoreAnomaly"; } }
    public string AiAlarmMaxAnomaly { get { return "AiAlarmMaxAnomaly"; } }
    public string AiAlarmAverageAnomaly { get { return "AiAlarmAverageAnomaly"; } }
    public string AiAlarmAnomalyPixelCount { get { return "AiAlarmAnomalyPixelCount"; } }
    public string AiAlarmPixelAnomalyThreshold { get { return "AiAlarmPixelAnomalyThreshold"; } }
    public string AiAlarmAbnormalPixelCountThreshold { get { return "AiAlarmAbnormalPixelCountThreshold"; } }
    public string AiAlarmSamplingPer { get { return "AiAlarmSamplingPer"; } }
    public string AiAlarmSizeAttenuationStr { get { return "AiAlarmSizeAttenuationStr"; } }
    public string AiAlarmConfigName { get { return "AiAlarmConfigName"; } }
    		readonly Photo DataModel = new Photo ();
    } 

    /// <summary>
    /// Column accessors for the McIndicatorDatas table. It pairs StartDate and EndDate with
    /// indicator and trend columns, and shares McId, the location columns and the parts and program
    /// columns with the other tables.
    /// </summary>
    public class McIndicatorDatasTable : ConcreteTable
    {

    		readonly McIndicatorData DataModel = new McIndicatorData ();

        /// <summary>
        /// Default table name "McIndicatorDatas", identical to McIndicatorDatasTableNames.Table.
        /// </summary>
        public McIndicatorDatasTable() : base("McIndicatorDatas") { }
        /// <summary>
        /// Changes only the base table name. Column lookups still use the literals below.
        /// </summary>
        public McIndicatorDatasTable(string tableName) : base(tableName) { }
        
        #region "Columns"
        public Column Id { get { return this["Id"]; } }
        /// <summary>
        /// StartDate and EndDate are two separate columns, unlike PotentialAggregates, which has
        /// the single AggregatedMonth column.
        /// </summary>
        public Column StartDate { get { return this["StartDate"]; } }
        public Column EndDate { get { return this["EndDate"]; } }
        /// <summary>
        /// IndicatorId and IndicatorName come before TargetType, TrendType, TrendName and
        /// IndicatorValue, each looked up by its own literal.
        /// </summary>
        public Column IndicatorId { get { return this["IndicatorId"]; } }
        public Column IndicatorName { get { return this["IndicatorName"]; } }
        public Column TargetType { get { return this["TargetType"]; } }
        public Column TrendType { get { return this["TrendType"]; } }
        public Column TrendName { get { return this["TrendName"]; } }
        public Column IndicatorValue { get { return this["IndicatorValue"]; } }
        public Column McId { get { return this["McId"]; } }
        public Column Country { get { return this["Country"]; } }
        public Column Company { get { return this["Company"]; } }
        public Column Factory { get { return this["Factory"]; } }
        public Column Building { get { return this["Building"]; } }
        public Column LineName { get { return this["LineName"]; } }
        /// <summary>
        /// EquipmentName matches the Photo table's spelling, not the MachineryName used by
        /// KaizenConsiderResults.
        /// </summary>
        public Column EquipmentName { get { return this["EquipmentName"]; } }
        /// <summary>
        /// AggregateType sits between the location columns and the parts and program columns that
        /// follow it.
        /// </summary>
        public Column AggregateType { get { return this["AggregateType"]; } }
        public Column PartsNum { get { return this["PartsNum"]; } }
        public Column PartsName { get { return this["PartsName"]; } }
        public Column ProcessName { get { return this["ProcessName"]; } }
        public Column MainPrgName { get { return this["MainPrgName"]; } }
        /// <summary>
        /// DataAttributeStr uses the same spelling as the Photo column of that name.
        /// </summary>
        public Column DataAttributeStr { get { return this["DataAttributeStr"]; } }
        public Column UseTrendInfo { get { return this["UseTrendInfo"]; } }
        #endregion

    }

    /// <summary>
    /// String names for McIndicatorDatas. An instance must be created to read them, and the list
    /// must mirror McIndicatorDatasTable.
    /// </summary>
    public class McIndicatorDatasTableNames
    {

    /// <summary>
    /// Fixed to "McIndicatorDatas", whatever name a McIndicatorDatasTable instance was given.
    /// </summary>
    public string Table { get { return "McIndicatorDatas"; } }
    /// <summary>
    /// The following properties repeat McIndicatorDatasTable's indexer keys in the same order, from
    /// Id through UseTrendInfo.
    /// </summary>
    public string Id { get { return "Id"; } }
    public string StartDate { get { return "StartDate"; } }
    public string EndDate { get { return "EndDate"; } }
    public string IndicatorId { get { return "IndicatorId"; } }
    public string IndicatorName { get { return "IndicatorName"; } }
    public string TargetType { get { return "TargetType"; } }
    public string TrendType { get { return "TrendType"; } }
    public string TrendName { get { return "TrendName"; } }
    public string IndicatorValue { get { return "IndicatorValue"; } }
    public string McId { get { return "McId"; } }
    public string Country { get { return "Country"; } }
    public string Company { get { return "Company"; } }
    public string Factory { get { return "Factory"; } }
    public string Building { get { return "Building"; } }
    public string LineName { get { return "LineName"; } }
    public string EquipmentName { get { return "EquipmentName"; } }
    public string AggregateType { get { return "AggregateType"; } }
    public string PartsNum { get { return "PartsNum"; } }
    public string PartsName { get { return "PartsName"; } }
    public string ProcessName { get { return "ProcessName"; } }
    public string MainPrgName { get { return "MainPrgName"; } }
    public string DataAttributeStr { get { return "DataAttributeStr"; } }
    /// <summary>
    /// UseTrendInfo is the last column in both McIndicatorDatas classes, so a new column added
    /// after it must be added to both.
    /// </summary>
    public string UseTrendInfo { get { return "UseTrendInfo"; } }
    		readonly McIndicatorData DataModel = new McIndicatorData ();
    } 

}

/*
 * Maps four named tables (cycle time analysis history, app restarts, unusual PC offs and welder
 * abnormal detection data) onto typed accessors, with a pair of classes for each table. The first
 * class of each pair derives from ConcreteTable, passes a table name to the base constructor and
 * exposes one Column property per column, each fetched through the base indexer by its literal
 * name. The second class of each pair holds get-only string properties that return the same
 * literal names plus the default table name. The two classes of a pair share no state, so they
 * stay consistent only while their string literals are edited together.
 */
using System;

using Newtonsoft.Json;

using AlchemySharp;
using System.Resources;
using AlchemySharp.Common;
using InfLib;
using InfLib.Pipe;
using InfLib.CSharp;
using InfLib.CSharp.Collection;



using System.Data.Entity;
using System.Xml.XPath;
using System.Management;
using GalleVio.Helper;
using GalleVio.AzureDb;
using System.Web;

namespace GalleVio
{
    /// <summary>
    /// Typed view of the CycleTimeAnalysisHistoryData table with 51 column properties. Every name
    /// here must match the literal of the same name in CycleTimeAnalysisHistoryDataTableNames. If
    /// one side is renamed alone, code using the names class and code using these properties will
    /// address different columns.
    /// </summary>
    public class CycleTimeAnalysisHistoryDataTable : ConcreteTable
    {
        /// <summary>
        /// One instance is created per table object. Field initializers run before the base
        /// constructor call, so this object already exists when ConcreteTable receives the table
        /// name.
        /// </summary>
        private readonly CycleTimeAnalysisHistoryData DataModel = new CycleTimeAnalysisHistoryData();
        
        /// <summary>
        /// Binds to "CycleTimeAnalysisHistoryData", the same literal that
        /// CycleTimeAnalysisHistoryDataTableNames.Table returns.
        /// </summary>
        public CycleTimeAnalysisHistoryDataTable()
            : base("CycleTimeAnalysisHistoryData")
        {
        }
 
        /// <summary>
        /// Passes any caller-chosen name unchanged to the base, so the same column set can be bound
        /// to another table. The names class still reports the default name from Table, so a caller
        /// using a custom name cannot take the table name from there.
        /// </summary>
        public CycleTimeAnalysisHistoryDataTable(string tableName)
            : base(tableName)
        {
        }       

        /// <summary>
        /// Each getter runs the base indexer with its literal on every call, and nothing is cached
        /// here. A caller that reads a column inside a loop repeats the lookup each time.
        /// </summary>
        public Column Id { get { return this["Id"]; } }
        public Column McId { get { return this["McId"]; } }
        public Column PathNo { get { return this["PathNo"]; } }
        public Column Country { get { return this["Country"]; } }
        public Column Company { get { return this["Company"]; } }   
        public Column Factory { get { return this["Factory"]; } }
        public Column Building { get { return this["Building"]; } }
        public Column LineName { get { return this["LineName"]; } }
        public Column MachineryName { get { return this["MachineryName"]; } }
        public Column MainPrgName { get { return this["MainPrgName"]; } }
        public Column PartsNum { get { return this["PartsNum"]; } }
        public Column PartsName { get { return this["PartsName"]; } }
        public Column ProcessName { get { return this["ProcessName"]; } }
        public Column WorkMaterial { get { return this["WorkMaterial"]; } }
        /// <summary>
        /// The columns in this group end in Mid, while later ones end in Median or Ave. The suffix
        /// is part of each exact name, so a lookup built by appending one common suffix would miss
        /// some columns (for example ProcessTimeMid next to CycleTimeMedian).
        /// </summary>
        public Column ProcessTimeMid { get { return this["ProcessTimeMid"]; } }
        public Column FastFeedTimeMid { get { return this["FastFeedTimeMid"]; } }
        public Column AtcApcTimeMid { get { return this["AtcApcTimeMid"]; } }
        public Column PauseTimeAve { get { return this["PauseTimeAve"]; } }
        public Column AutomaticTimeScaleFactor { get { return this["AutomaticTimeScaleFactor"];} }       
        public Column WriteDate { get { return this["WriteDate"]; } }
        public Column DataAttributeStr { get { return this["DataAttributeStr"]; } }
        /// <summary>
        /// From here on, most measures come in pairs over a shared stem: a Sum plus a Mid or
        /// Median. Examples are ToolPotentialSum with ToolPotentialMedian and PotentialSearch40Sum
        /// with PotentialSearch40Mid.
        /// </summary>
        public Column AggregateMonth { get { return this["AggregateMonth"]; } }
        public Column VolumeCountSum { get { return this["VolumeCountSum"]; } }
        public Column CycleTimeMedian { get { return this["CycleTimeMedian"]; } }
        public Column ProductionLoad { get { return this["ProductionLoad"]; } }
        public Column ToolPotentialSum { get { return this["ToolPotentialSum"]; } }
        public Column ToolPotentialMedian { get { return this["ToolPotentialMedian"]; } }
        public Column LoadEqualizeCount { get { return this["LoadEqualizeCount"]; } }
        public Column LoadEqualizePotentialSum { get { return this["LoadEqualizePotentialSum"]; } }
        public Column LoadEqualizePotentialMedian { get { return this["LoadEqualizePotentialMedian"]; } }
        public Column TapFastExtractionEnabled { get { return this["TapFastExtractionEnabled"]; } }
        public Column TapFastExtractionValueSum { get { return this["TapFastExtractionValueSum"]; } }
        public Column TapFastExtractionValueMedian { get { return this["TapFastExtractionValueMedian"]; } }
        public Column AirCutPotentialSum { get { return this["AirCutPotentialSum"]; } }
        public Column AirCutPotentialMedian { get { return this["AirCutPotentialMedian"]; } }
        public Column PauseTimeSum { get { return this["PauseTimeSum"]; } }
        public Column PauseTimeMedian { get { return this["PauseTimeMedian"]; } }
        public Column ChipRemovePauseTimeSum { get { return this["ChipRemovePauseTimeSum"]; } }
        public Column ChipRemovePauseTimeMedian { get { return this["ChipRemovePauseTimeMedian"]; } }
        public Column PotentialPositionerParallelSum { get { return this["PotentialPositionerParallelSum"]; } }
        public Column PotentialPositionerParallelMid { get { return this["PotentialPositionerParallelMid"]; } }
        public Column PotentialSearch40Sum { get { return this["PotentialSearch40Sum"]; } }
        public Column PotentialSearch40Mid { get { return this["PotentialSearch40Mid"]; } }
        /// <summary>
        /// These three columns have a Sum with no matching Mid or Median column, unlike the pairs
        /// around them.
        /// </summary>
        public Column ToolPotentialResultSum { get { return this["ToolPotentialResultSum"]; } }
        public Column EqPotentialResultSum { get { return this["EqPotentialResultSum"]; } }
        public Column TapPotentialResultSum { get { return this["TapPotentialResultSum"]; } }
        /// <summary>
        /// ChipFragPrgCount uses the short stem ChipFrag, while the pair below spells out
        /// ChipFragment. Both are exact column names and must be kept as written.
        /// </summary>
        public Column ChipFragPrgCount { get { return this["ChipFragPrgCount"]; } }
        public Column ChatterVibrationPotentialSum { get { return this["ChatterVibrationPotentialSum"]; } }
        public Column ChatterVibrationPotentialMid { get { return this["ChatterVibrationPotentialMid"]; } }
        public Column ChipFragmentPotentialSum { get { return this["ChipFragmentPotentialSum"]; } }
        public Column ChipFragmentPotentialMid { get { return this["ChipFragmentPotentialMid"]; } }
    }

    /// <summary>
    /// Holds the CycleTimeAnalysisHistoryData column names as plain strings and has no base class,
    /// so it can be used where no ConcreteTable object is at hand. Its properties are instance
    /// members, so it must be instantiated, and every instance returns identical values. Its 51
    /// column names are in the same order as the table class.
    /// </summary>
    public class CycleTimeAnalysisHistoryDataTableNames
    {
        /// <summary>
        /// Returns only the default table name, matching the parameterless table constructor, and
        /// never a name given to the other constructor.
        /// </summary>
        public string Table { get { return "CycleTimeAnalysisHistoryData"; } }
        public string Id { get { return "Id"; } }
        public string McId { get { return "McId"; } }
        public string PathNo { get { return "PathNo"; } }
        public string Country { get { return "Country"; } }
        public string Company { get { return "Company"; } }
        public string Factory { get { return "Factory"; } }
        public string Building { get { return "Building"; } }
        public string LineName { get { return "LineName"; } }
        public string MachineryName { get { return "MachineryName"; } }
        public string MainPrgName { get { return "MainPrgName"; } }
        public string PartsNum { get { return "PartsNum"; } }
        public string PartsName { get { return "PartsName"; } }
        public string ProcessName { get { return "ProcessName"; } }
        public string WorkMaterial { get { return "WorkMaterial"; } }
        public string ProcessTimeMid { get { return "ProcessTimeMid"; } }
        public string FastFeedTimeMid { get { return "FastFeedTimeMid"; } }
        public string AtcApcTimeMid { get { return "AtcApcTimeMid"; } }
        public string PauseTimeAve { get { return "PauseTimeAve"; } }
        public string AutomaticTimeScaleFactor { get { return "AutomaticTimeScaleFactor"; } }
        public string WriteDate { get { return "WriteDate"; } }
        public string DataAttributeStr { get { return "DataAttributeStr"; } }
        public string AggregateMonth { get { return "AggregateMonth"; } }
        public string VolumeCountSum { get { return "VolumeCountSum"; } }
        public string CycleTimeMedian { get { return "CycleTimeMedian"; } }
        public string ProductionLoad { get { return "ProductionLoad"; } }
        public string ToolPotentialSum { get { return "ToolPotentialSum"; } }
        public string ToolPotentialMedian { get { return "ToolPotentialMedian"; } }
        public string LoadEqualizeCount { get { return "LoadEqualizeCount"; } }
        public string LoadEqualizePotentialSum { get { return "LoadEqualizePotentialSum"; } }
        public string LoadEqualizePotentialMedian { get { return "LoadEqualizePotentialMedian"; } }
        public string TapFastExtractionEnabled { get { return "TapFastExtractionEnabled"; } }
        public string TapFastExtractionValueSum { get { return "TapFastExtractionValueSum"; } }
        public string TapFastExtractionValueMedian { get { return "TapFastExtractionValueMedian"; } }
        public string AirCutPotentialSum { get { return "AirCutPotentialSum"; } }
        public string AirCutPotentialMedian { get { return "AirCutPotentialMedian"; } }
        public string PauseTimeSum { get { return "PauseTimeSum"; } }
        public string PauseTimeMedian { get { return "PauseTimeMedian"; } }
        public string ChipRemovePauseTimeSum { get { return "ChipRemovePauseTimeSum"; } }
        public string ChipRemovePauseTimeMedian { get { return "ChipRemovePauseTimeMedian"; } }
        public string PotentialPositionerParallelSum { get { return "PotentialPositionerParallelSum"; } }
        public string PotentialPositionerParallelMid { get { return "PotentialPositionerParallelMid"; } }
        public string PotentialSearch40Sum { get { return "PotentialSearch40Sum"; } }
        public string PotentialSearch40Mid { get { return "PotentialSearch40Mid"; } }
        public string ToolPotentialResultSum { get { return "ToolPotentialResultSum"; } }
        public string EqPotentialResultSum { get { return "EqPotentialResultSum"; } }
        public string TapPotentialResultSum { get { return "TapPotentialResultSum"; } }
        public string ChipFragPrgCount { get { return "ChipFragPrgCount"; } }
        public string ChatterVibrationPotentialSum { get { return "ChatterVibrationPotentialSum"; } }
        public string ChatterVibrationPotentialMid { get { return "ChatterVibrationPotentialMid"; } }
        public string ChipFragmentPotentialSum { get { return "ChipFragmentPotentialSum"; } }
        public string ChipFragmentPotentialMid { get { return "ChipFragmentPotentialMid"; } }
        /// <summary>
        /// One instance is created each time the names class is constructed. The string properties
        /// above return literals and do not depend on this object.
        /// </summary>
        private readonly CycleTimeAnalysisHistoryData DataModel = new CycleTimeAnalysisHistoryData();
    }

    /// <summary>
    /// Typed view of the AppRestart table with 27 column properties, parallel to
    /// AppRestartTableNames. Apart from Reason and Date, its column names are the same as those of
    /// UnusualPcOffsTable. A rename meant for both tables therefore has to be made in four classes.
    /// </summary>
    public class AppRestartTable : ConcreteTable
    {
        /// <summary>
        /// As in the cycle time table, one instance is created per table object, before the base
        /// constructor runs.
        /// </summary>
        private readonly AppRestart DataModel = new AppRestart();
        
        /// <summary>
        /// Binds to "AppRestart", the literal that AppRestartTableNames.Table returns.
        /// </summary>
        public AppRestartTable()
            : base("AppRestart")
        {
        }
 
        /// <summary>
        /// The given name goes unchanged to the base. AppRestartTableNames.Table still reports
        /// "AppRestart", so callers must track a custom name themselves.
        /// </summary>
        public AppRestartTable(string tableName)
            : base(tableName)
        {
        }       

        /// <summary>
        /// Id is set apart by a blank line. The remaining columns follow in the same order as in
        /// AppRestartTableNames, and also match UnusualPcOffsTable position for position.
        /// </summary>
        public Column Id { get { return this["Id"]; } }
        
        public Column AppName { get { return this["AppName"]; } }
        public Column Version { get { return this["Version"]; } }
        /// <summary>
        /// Reason and Date are the only two columns where this table differs from
        /// UnusualPcOffsTable, which has EventType and LocalDate in these positions.
        /// </summary>
        public Column Reason { get { return this["Reason"]; } }
        public Column Date { get { return this["Date"]; } }
        public Column PcName { get { return this["PcName"]; } }
        /// <summary>
        /// McId through LineName use the same literals in all four tables in this file. The same
        /// string therefore addresses the matching column in each table.
        /// </summary>
        public Column McId { get { return this["McId"]; } }
        public Column Country { get { return this["Country"]; } }
        public Column Company { get { return this["Company"]; } }
        public Column Factory { get { return this["Factory"]; } }
        public Column Building { get { return this["Building"]; } }
        public Column LineName { get { return this["LineName"]; } }
        /// <summary>
        /// This table, UnusualPcOffsTable and WelderAbnormalDetDataTable name this column
        /// EquipmentName, while the cycle time table uses MachineryName. Code shared across tables
        /// cannot use one literal for it.
        /// </summary>
        public Column EquipmentName { get { return this["EquipmentName"]; } }
        public Column ClientIpAddress { get { return this["ClientIpAddress"]; } }
        public Column ControllerNameWithGui { get { return this["ControllerNameWithGui"]; } }
        public Column McType { get { return this["McType"]; } }
        public Column FocusType { get { return this["FocusType"]; } }
        public Column CncType { get { return this["CncType"]; } }
        public Column CncSeries { get { return this["CncSeries"]; } }
        public Column CncSubVer { get { return this["CncSubVer"]; } }
        public Column CncCommType { get { return this["CncCommType"]; } }
        /// <summary>
        /// The Pc columns here and in UnusualPcOffsTable carry the same names, so a row from either
        /// table can be read with the same set of literals.
        /// </summary>
        public Column PcManufacture { get { return this["PcManufacture"]; } }
        public Column PcModel { get { return this["PcModel"]; } }
        public Column PcSkuNumber { get { return this["PcSkuNumber"]; } }
        public Column PcOsVersion { get { return this["PcOsVersion"]; } }
        public Column ServerConnectionType { get { return this["ServerConnectionType"]; } }
        public Column TotalUsageTime { get { return this["TotalUsageTime"]; } }
    }

    /// <summary>
    /// Holds the AppRestart column names as strings, in the same order as AppRestartTable: 27
    /// column names plus Table. Any edit to a column literal there has to be repeated here.
    /// </summary>
    public class AppRestartTableNames
    {
        /// <summary>
        /// Matches the parameterless AppRestartTable constructor only.
        /// </summary>
        public string Table { get { return "AppRestart"; } }        
        public string Id { get { return "Id"; } }
        public string AppName { get { return "AppName"; } }
        public string Version { get { return "Version"; } }
        public string Reason { get { return "Reason"; } }
        public string Date { get { return "Date"; } }
        public string PcName { get { return "PcName"; } }
        public string McId { get { return "McId"; } }
        public string Country { get { return "Country"; } }
        public string Company { get { return "Company"; } }
        public string Factory { get { return "Factory"; } }
        public string Building { get { return "Building"; } }
        public string LineName { get { return "LineName"; } }
        public string EquipmentName { get { return "EquipmentName"; } }
        public string ClientIpAddress { get { return "ClientIpAddress"; } }
        public string ControllerNameWithGui { get { return "ControllerNameWithGui"; } }
        public string McType { get { return "McType"; } }
        public string FocusType { get { return "FocusType"; } }
        public string CncType { get { return "CncType"; } }
        public string CncSeries { get { return "CncSeries"; } }
        public string CncSubVer { get { return "CncSubVer"; } }
        public string CncCommType { get { return "CncCommType"; } }
        public string PcManufacture { get { return "PcManufacture"; } }
        public string PcModel { get { return "PcModel"; } }
        public string PcSkuNumber { get { return "PcSkuNumber"; } }
        public string PcOsVersion { get { return "PcOsVersion"; } }
        public string ServerConnectionType { get { return "ServerConnectionType"; } }
        public string TotalUsageTime { get { return "TotalUsageTime"; } }
        /// <summary>
        /// One instance is created per names object. The string getters above do not depend on it.
        /// </summary>
        private readonly AppRestart DataModel = new AppRestart();
    }

    /// <summary>
    /// Typed view of the UnusualPcOffs table with 27 column properties. The table name is plural
    /// while the model type UnusualPcOff is singular. Only the string passed to the base decides
    /// which table is addressed, so the type name cannot stand in for the table name.
    /// </summary>
    public class UnusualPcOffsTable : ConcreteTable
    {
        /// <summary>
        /// One instance is created per table object, before the base constructor runs.
        /// </summary>
        private readonly UnusualPcOff DataModel = new UnusualPcOff();
        
        /// <summary>
        /// Binds to "UnusualPcOffs", the literal that UnusualPcOffsTableNames.Table returns.
        /// </summary>
        public UnusualPcOffsTable()
            : base("UnusualPcOffs")
        {
        }
 
        /// <summary>
        /// The given name goes unchanged to the base. The names class keeps reporting
        /// "UnusualPcOffs".
        /// </summary>
        public UnusualPcOffsTable(string tableName)
            : base(tableName)
        {
        }       

        /// <summary>
        /// Id is set apart by a blank line. The other 26 columns mirror AppRestartTable in order.
        /// </summary>
        public Column Id { get { return this["Id"]; } }
        
        public Column AppName { get { return this["AppName"]; } }
        public Column Version { get { return this["Version"]; } }
        /// <summary>
        /// EventType and LocalDate take the places that Reason and Date hold in AppRestartTable.
        /// Code that handles both tables through one list of names must swap these two entries.
        /// </summary>
        public Column EventType { get { return this["EventType"]; } }
        public Column LocalDate { get { return this["LocalDate"]; } }
        public Column PcName { get { return this["PcName"]; } }
        public Column McId { get { return this["McId"]; } }
        public Column Country { get { return this["Country"]; } }
        public Column Company { get { return this["Company"]; } }
        public Column Factory { get { return this["Factory"]; } }
        public Column Building { get { return this["Building"]; } }
        public Column LineName { get { return this["LineName"]; } }
        public Column EquipmentName { get { return this["EquipmentName"]; } }
        public Column ClientIpAddress { get { return this["ClientIpAddress"]; } }
        public Column ControllerNameWithGui { get { return this["ControllerNameWithGui"]; } }
        public Column McType { get { return this["McType"]; } }
        public Column FocusType { get { return this["FocusType"]; } }
        public Column CncType { get { return this["CncType"]; } }
        public Column CncSeries { get { return this["CncSeries"]; } }
        public Column CncSubVer { get { return this["CncSubVer"]; } }
        public Column CncCommType { get { return this["CncCommType"]; } }
        public Column PcManufacture { get { return this["PcManufacture"]; } }
        public Column PcModel { get { return this["PcModel"]; } }
        public Column PcSkuNumber { get { return this["PcSkuNumber"]; } }
        public Column PcOsVersion { get { return this["PcOsVersion"]; } }
        public Column ServerConnectionType { get { return this["ServerConnectionType"]; } }
        public Column TotalUsageTime { get { return this["TotalUsageTime"]; } }
    }

    /// <summary>
    /// Holds the UnusualPcOffs column names as strings, in the same order as UnusualPcOffsTable. It
    /// must be kept in step with that class.
    /// </summary>
    public class UnusualPcOffsTableNames
    {
        /// <summary>
        /// Plural, like the default table name, not singular like the model type.
        /// </summary>
        public string Table { get { return "UnusualPcOffs"; } }        
        public string Id { get { return "Id"; } }
        public string AppName { get { return "AppName"; } }
        public string Version { get { return "Version"; } }
        public string EventType { get { return "EventType"; } }
        /// <summary>
        /// LocalDate here corresponds to Date in AppRestartTableNames. The two literals differ, so
        /// they are not interchangeable.
        /// </summary>
        public string LocalDate { get { return "LocalDate"; } }
        public string PcName { get { return "PcName"; } }
        public string McId { get { return "McId"; } }
        public string Country { get { return "Country"; } }
        public string Company { get { return "Company"; } }
        public string Factory { get { return "Factory"; } }
        public string Building { get { return "Building"; } }
        public string LineName { get { return "LineName"; } }
        public string EquipmentName { get { return "EquipmentName"; } }
        public string ClientIpAddress { get { return "ClientIpAddress"; } }
        public string ControllerNameWithGui { get { return "ControllerNameWithGui"; } }
        public string McType { get { return "McType"; } }
        public string FocusType { get { return "FocusType"; } }
        public string CncType { get { return "CncType"; } }
        public string CncSeries { get { return "CncSeries"; } }
        public string CncSubVer { get { return "CncSubVer"; } }
        public string CncCommType { get { return "CncCommType"; } }
        public string PcManufacture { get { return "PcManufacture"; } }
        public string PcModel { get { return "PcModel"; } }
        public string PcSkuNumber { get { return "PcSkuNumber"; } }
        public string PcOsVersion { get { return "PcOsVersion"; } }
        public string ServerConnectionType { get { return "ServerConnectionType"; } }
        public string TotalUsageTime { get { return "TotalUsageTime"; } }
        /// <summary>
        /// One instance is created per names object. The string getters above do not depend on it.
        /// </summary>
        private readonly UnusualPcOff DataModel = new UnusualPcOff();
    }

    /// <summary>
    /// Typed view of WelderAbnormalDetData with 41 column properties. It shares the location
    /// columns and PcName with the event tables, but has no app, version or PC hardware columns.
    /// Its dates are ProcessStartDate, ProcessEndDate and WriteDate.
    /// </summary>
    public class WelderAbnormalDetDataTable : ConcreteTable
    {
        /// <summary>
        /// One instance is created per table object, before the base constructor runs.
        /// </summary>
        private readonly WelderAbnormalDetData DataModel = new WelderAbnormalDetData();
        
        /// <summary>
        /// Binds to "WelderAbnormalDetData", the literal that WelderAbnormalDetDataTableNames.Table
        /// returns.
        /// </summary>
        public WelderAbnormalDetDataTable()
            : base("WelderAbnormalDetData")
        {
        }
 
        /// <summary>
        /// The given name goes unchanged to the base. The names class keeps reporting the default
        /// name.
        /// </summary>
        public WelderAbnormalDetDataTable(string tableName)
            : base(tableName)
        {
        }       

        public Column Id { get { return this["Id"]; } }
        /// <summary>
        /// This table has two process dates plus WriteDate. The event tables use Date or LocalDate
        /// instead, so a date column name cannot be shared across tables.
        /// </summary>
        public Column ProcessStartDate { get { return this["ProcessStartDate"]; } }
        public Column ProcessEndDate { get { return this["ProcessEndDate"]; } }
        public Column WriteDate { get { return this["WriteDate"]; } }
        /// <summary>
        /// This column is PartsNumber here but PartsNum in the cycle time table. The exact literal
        /// depends on the table.
        /// </summary>
        public Column PartsNumber { get { return this["PartsNumber"]; } }
        public Column PartsName { get { return this["PartsName"]; } }
        public Column ProcessName { get { return this["ProcessName"]; } }
        public Column PcName { get { return this["PcName"]; } }
        public Column McId { get { return this["McId"]; } }
        public Column Country { get { return this["Country"]; } }
        public Column Company { get { return this["Company"]; } }
        public Column Factory { get { return this["Factory"]; } }
        public Column Building { get { return this["Building"]; } }
        public Column LineName { get { return this["LineName"]; } }
        public Column EquipmentName { get { return this["EquipmentName"]; } }
        /// <summary>
        /// The columns from WeldingPowerSupply through WelderSerialNo describe the welding setup as
        /// separate named columns, each looked up by its own literal.
        /// </summary>
        public Column WeldingPowerSupply { get { return this["WeldingPowerSupply"]; } }
        public Column WireName { get { return this["WireName"]; } }
        public Column WireDiameter { get { return this["WireDiameter"]; } }
        public Column WireType { get { return this["WireType"]; } }
        public Column Gas { get { return this["Gas"]; } }
        public Column ProtrudingLength { get { return this["ProtrudingLength"]; } }
        public Column TorchName { get { return this["TorchName"]; } }
        public Column WelderSerialNo { get { return this["WelderSerialNo"]; } }
        /// <summary>
        /// Set values come first, followed by measured values as Ave and StDev pairs for welder
        /// current, welder volt and load current.
        /// </summary>
        public Column SetCurrent { get { return this["SetCurrent"]; } }
        public Column SetVolt { get { return this["SetVolt"]; } }
        public Column WvFreq { get { return this["WvFreq"]; } }
        public Column SensAimZ { get { return this["SensAimZ"]; } }
        public Column WelderCurrentAve { get { return this["WelderCurrentAve"]; } }
        public Column WelderCurrentStDev { get { return this["WelderCurrentStDev"]; } }
        public Column WelderVoltAve { get { return this["WelderVoltAve"]; } }
        public Column WelderVoltStDev { get { return this["WelderVoltStDev"]; } }
        public Column LoadCurrentAve { get { return this["LoadCurrentAve"]; } }
        public Column LoadCurrentStDev { get { return this["LoadCurrentStDev"]; } }
        public Column SensAddSetCurrent { get { return this["SensAddSetCurrent"]; } }
        public Column FeedLoadPreValue { get { return this["FeedLoadPreValue"]; } }
        /// <summary>
        /// The Diff columns and the AbnormalLv columns each come as a triple over current, volt and
        /// load current, in the same order.
        /// </summary>
        public Column CurrentDiff { get { return this["CurrentDiff"]; } }
        public Column VoltDiff { get { return this["VoltDiff"]; } }
        public Column LoadCurrentDiff { get { return this["LoadCurrentDiff"]; } }
        public Column CurrentAbnormalLv { get { return this["CurrentAbnormalLv"]; } }
        public Column VoltAbnormalLv { get { return this["VoltAbnormalLv"]; } }
        public Column LoadAbnormalLv { get { return this["LoadAbnormalLv"]; } }
    }

    /// <summary>
    /// Holds the WelderAbnormalDetData column names as strings, in the same order as
    /// WelderAbnormalDetDataTable: 41 column names plus Table.
    /// </summary>
    public class WelderAbnormalDetDataTableNames
    {
        /// <summary>
        /// Matches only the parameterless WelderAbnormalDetDataTable constructor.
        /// </summary>
        public string Table { get { return "WelderAbnormalDetData"; } }
        public string Id { get { return "Id"; } }
        public string ProcessStartDate { get { return "ProcessStartDate"; } }
        public string ProcessEndDate { get { return "ProcessEndDate"; } }
        public string WriteDate { get { return "WriteDate"; } }
        /// <summary>
        /// PartsNumber, matching WelderAbnormalDetDataTable. It differs from PartsNum in
        /// CycleTimeAnalysisHistoryDataTableNames.
        /// </summary>
        public string PartsNumber { get { return "PartsNumber"; } }
        public string PartsName { get { return "PartsName"; } }
        public string ProcessName { get { return "ProcessName"; } }
        public string PcName { get { return "PcName"; } }
        public string McId { get { return "McId"; } }
        public string Country { get { return "Country"; } }
        public string Company { get { return "Company"; } }
        public string Factory { get { return "Factory"; } }
        public string Building { get { return "Building"; } }
        public string LineName { get { return "LineName"; } }
        public string EquipmentName { get { return "EquipmentName"; } }
        public string WeldingPowerSupply { get { return "WeldingPowerSupply"; } }
        public string WireName { get { return "WireName"; } }
        public string WireDiameter { get { return "WireDiameter"; } }
        public string WireType { get { return "WireType"; } }
        public string Gas { get { return "Gas"; } }
        public string ProtrudingLength { get { return "ProtrudingLength"; } }
        public string TorchName { get { return "TorchName"; } }
        public string WelderSerialNo { get { return "WelderSerialNo"; } }
        public string SetCurrent { get { return "SetCurrent"; } }
        public string SetVolt { get { return "SetVolt"; } }
        public string WvFreq { get { return "WvFreq"; } }
        public string SensAimZ { get { return "SensAimZ"; } }
        public string WelderCurrentAve { get { return "WelderCurrentAve"; } }
        public string WelderCurrentStDev { get { return "WelderCurrentStDev"; } }
        public string WelderVoltAve { get { return "WelderVoltAve"; } }
        public string WelderVoltStDev { get { return "WelderVoltStDev"; } }
        public string LoadCurrentAve { get { return "LoadCurrentAve"; } }
        public string LoadCurrentStDev { get { return "LoadCurrentStDev"; } }
        public string SensAddSetCurrent { get { return "SensAddSetCurrent"; } }
        public string FeedLoadPreValue { get { return "FeedLoadPreValue"; } }
        public string CurrentDiff { get { return "CurrentDiff"; } }
        public string VoltDiff { get { return "VoltDiff"; } }
        public string LoadCurrentDiff { get { return "LoadCurrentDiff"; } }
        public string CurrentAbnormalLv { get { return "CurrentAbnormalLv"; } }
        public string VoltAbnormalLv { get { return "VoltAbnormalLv"; } }
        public string LoadAbnormalLv { get { return "LoadAbnormalLv"; } }
        /// <summary>
        /// One instance is created per names object. The string getters above do not depend on it.
        /// </summary>
        private readonly WelderAbnormalDetData DataModel = new WelderAbnormalDetData();
    }
}

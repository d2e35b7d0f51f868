/*
 * Describes the ProcessStop table in two matching forms. ProcessStopTable is a ConcreteTable whose
 * properties hand back Column objects from the base indexer, and ProcessStopTableNames returns the
 * same names as plain strings. Both list the same 66 columns in the same order, from StartDate to
 * WattMeterNames, and in each the requested name is identical to the property name. Neither class
 * keeps mutable state; each only creates a ProcessStop object in its readonly DataModel field when
 * constructed.
 */
using AlchemySharp;
using GalleVio.AzureDb;
using GalleVio.Common;

public class ProcessStopTable : ConcreteTable
{
    /// <summary>
    /// Field initializers run before the base constructor call, so this ProcessStop object already
    /// exists by the time ConcreteTable's constructor receives the table name.
    /// </summary>
    readonly ProcessStop DataModel = new ProcessStop();

    /// <summary>
    /// Binds the column set to the table name "ProcessStop", the same value
    /// ProcessStopTableNames.Table returns. The two classes agree only as long as both literals are
    /// changed together.
    /// </summary>
    public ProcessStopTable() : base("ProcessStop") { }
    /// <summary>
    /// Passes tableName to ConcreteTable unchanged, so the same 66 column properties can be used
    /// with a differently named table that has this layout. This constructor does no validation of
    /// the name itself.
    /// </summary>
    public ProcessStopTable(string tableName) : base(tableName) { }
    /// <summary>
    /// Every Column property calls the inherited indexer on each get, with a literal equal to its
    /// own name. Nothing is cached in this class. Because the literal is not checked at compile
    /// time, a misspelled string still compiles and is passed to the indexer as is.
    /// </summary>
    public Column StartDate { get { return this["StartDate"]; } }
    public Column EndDate { get { return this["EndDate"]; } }
    public Column StopTime { get { return this["StopTime"]; } }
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
    /// The Next, Prev and TwoPrev groups each hold the same twelve suffixes in the same order, from
    /// MainPrgNo to IsMcPowerOff. The group prefix is the only difference in the strings, so a
    /// suffix added to one group is absent from the others until it is added there too.
    /// </summary>
    public Column NextMainPrgNo { get { return this["NextMainPrgNo"]; } }
    public Column NextWorkPartsName { get { return this["NextWorkPartsName"]; } }
    public Column NextWorkPartsNo { get { return this["NextWorkPartsNo"]; } }
    public Column NextProcessName { get { return this["NextProcessName"]; } }
    public Column NextMaterial { get { return this["NextMaterial"]; } }
    public Column NextHeatTreatmentSymbol { get { return this["NextHeatTreatmentSymbol"]; } }
    public Column NextWorkId { get { return this["NextWorkId"]; } }
    public Column NextWorkerName { get { return this["NextWorkerName"]; } }
    public Column NextDataAttributeStr { get { return this["NextDataAttributeStr"]; } }
    public Column NextIsExternal { get { return this["NextIsExternal"]; } }
    public Column NextIsPcPowerOff { get { return this["NextIsPcPowerOff"]; } }
    public Column NextIsMcPowerOff { get { return this["NextIsMcPowerOff"]; } }
    public Column PrevMainPrgNo { get { return this["PrevMainPrgNo"]; } }
    public Column PrevWorkPartsName { get { return this["PrevWorkPartsName"]; } }
    public Column PrevWorkPartsNo { get { return this["PrevWorkPartsNo"]; } }
    public Column PrevProcessName { get { return this["PrevProcessName"]; } }
    public Column PrevMaterial { get { return this["PrevMaterial"]; } }
    public Column PrevHeatTreatmentSymbol { get { return this["PrevHeatTreatmentSymbol"]; } }
    public Column PrevWorkId { get { return this["PrevWorkId"]; } }
    public Column PrevWorkerName { get { return this["PrevWorkerName"]; } }
    public Column PrevDataAttributeStr { get { return this["PrevDataAttributeStr"]; } }
    public Column PrevIsExternal { get { return this["PrevIsExternal"]; } }
    public Column PrevIsPcPowerOff { get { return this["PrevIsPcPowerOff"]; } }
    public Column PrevIsMcPowerOff { get { return this["PrevIsMcPowerOff"]; } }
    public Column TwoPrevMainPrgNo { get { return this["TwoPrevMainPrgNo"]; } }
    public Column TwoPrevWorkPartsName { get { return this["TwoPrevWorkPartsName"]; } }
    public Column TwoPrevWorkPartsNo { get { return this["TwoPrevWorkPartsNo"]; } }
    public Column TwoPrevProcessName { get { return this["TwoPrevProcessName"]; } }
    public Column TwoPrevMaterial { get { return this["TwoPrevMaterial"]; } }
    public Column TwoPrevHeatTreatmentSymbol { get { return this["TwoPrevHeatTreatmentSymbol"]; } }
    public Column TwoPrevWorkId { get { return this["TwoPrevWorkId"]; } }
    public Column TwoPrevWorkerName { get { return this["TwoPrevWorkerName"]; } }
    public Column TwoPrevDataAttributeStr { get { return this["TwoPrevDataAttributeStr"]; } }
    public Column TwoPrevIsExternal { get { return this["TwoPrevIsExternal"]; } }
    public Column TwoPrevIsPcPowerOff { get { return this["TwoPrevIsPcPowerOff"]; } }
    public Column TwoPrevIsMcPowerOff { get { return this["TwoPrevIsMcPowerOff"]; } }
    public Column WorkerLinkOperationalLoss { get { return this["WorkerLinkOperationalLoss"]; } }
    public Column WorkerLinkWorkingTime { get { return this["WorkerLinkWorkingTime"]; } }
    public Column SystemNo { get { return this["SystemNo"]; } }
    /// <summary>
    /// TotalEnergy is a column separate from the six numbered columns Energy0 through Energy5.
    /// These classes neither sum those columns nor tie them to WattMeterNames, so they enforce no
    /// relation between the values.
    /// </summary>
    public Column TotalEnergy { get { return this["TotalEnergy"]; } }
    public Column Energy0 { get { return this["Energy0"]; } }
    public Column Energy1 { get { return this["Energy1"]; } }
    public Column Energy2 { get { return this["Energy2"]; } }
    public Column Energy3 { get { return this["Energy3"]; } }
    public Column Energy4 { get { return this["Energy4"]; } }
    public Column Energy5 { get { return this["Energy5"]; } }
    public Column WattMeterNames { get { return this["WattMeterNames"]; } }
}

/// <summary>
/// String-only twin of ProcessStopTable. It returns column names rather than Column objects and
/// does not derive from ConcreteTable, so it fits where only the text of a name is needed. Every
/// literal is repeated by hand, so a column added to or renamed in ProcessStopTable has to be
/// changed here as well to keep the two lists equal.
/// </summary>
public class ProcessStopTableNames
{
    /// <summary>
    /// Returns the table name, matching the string that the parameterless ProcessStopTable
    /// constructor passes to its base. It is the one member here whose value is not its own name.
    /// </summary>
    public string Table { get { return "ProcessStop"; } }
    public string StartDate { get { return "StartDate"; } }
    public string EndDate { get { return "EndDate"; } }
    public string StopTime { get { return "StopTime"; } }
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
    public string NextMainPrgNo { get { return "NextMainPrgNo"; } }
    public string NextWorkPartsName { get { return "NextWorkPartsName"; } }
    public string NextWorkPartsNo { get { return "NextWorkPartsNo"; } }
    public string NextProcessName { get { return "NextProcessName"; } }
    public string NextMaterial { get { return "NextMaterial"; } }
    public string NextHeatTreatmentSymbol { get { return "NextHeatTreatmentSymbol"; } }
    public string NextWorkId { get { return "NextWorkId"; } }
    public string NextWorkerName { get { return "NextWorkerName"; } }
    public string NextDataAttributeStr { get { return "NextDataAttributeStr"; } }
    public string NextIsExternal { get { return "NextIsExternal"; } }
    public string NextIsPcPowerOff { get { return "NextIsPcPowerOff"; } }
    public string NextIsMcPowerOff { get { return "NextIsMcPowerOff"; } }
    public string PrevMainPrgNo { get { return "PrevMainPrgNo"; } }
    public string PrevWorkPartsName { get { return "PrevWorkPartsName"; } }
    public string PrevWorkPartsNo { get { return "PrevWorkPartsNo"; } }
    public string PrevProcessName { get { return "PrevProcessName"; } }
    public string PrevMaterial { get { return "PrevMaterial"; } }
    public string PrevHeatTreatmentSymbol { get { return "PrevHeatTreatmentSymbol"; } }
    public string PrevWorkId { get { return "PrevWorkId"; } }
    public string PrevWorkerName { get { return "PrevWorkerName"; } }
    public string PrevDataAttributeStr { get { return "PrevDataAttributeStr"; } }
    public string PrevIsExternal { get { return "PrevIsExternal"; } }
    public string PrevIsPcPowerOff { get { return "PrevIsPcPowerOff"; } }
    public string PrevIsMcPowerOff { get { return "PrevIsMcPowerOff"; } }
    public string TwoPrevMainPrgNo { get { return "TwoPrevMainPrgNo"; } }
    public string TwoPrevWorkPartsName { get { return "TwoPrevWorkPartsName"; } }
    public string TwoPrevWorkPartsNo { get { return "TwoPrevWorkPartsNo"; } }
    public string TwoPrevProcessName { get { return "TwoPrevProcessName"; } }
    public string TwoPrevMaterial { get { return "TwoPrevMaterial"; } }
    public string TwoPrevHeatTreatmentSymbol { get { return "TwoPrevHeatTreatmentSymbol"; } }
    public string TwoPrevWorkId { get { return "TwoPrevWorkId"; } }
    public string TwoPrevWorkerName { get { return "TwoPrevWorkerName"; } }
    public string TwoPrevDataAttributeStr { get { return "TwoPrevDataAttributeStr"; } }
    public string TwoPrevIsExternal { get { return "TwoPrevIsExternal"; } }
    public string TwoPrevIsPcPowerOff { get { return "TwoPrevIsPcPowerOff"; } }
    public string TwoPrevIsMcPowerOff { get { return "TwoPrevIsMcPowerOff"; } }
    public string WorkerLinkOperationalLoss { get { return "WorkerLinkOperationalLoss"; } }
    public string WorkerLinkWorkingTime { get { return "WorkerLinkWorkingTime"; } }
    public string SystemNo { get { return "SystemNo"; } }
    public string TotalEnergy { get { return "TotalEnergy"; } }
    public string Energy0 { get { return "Energy0"; } }
    public string Energy1 { get { return "Energy1"; } }
    public string Energy2 { get { return "Energy2"; } }
    public string Energy3 { get { return "Energy3"; } }
    public string Energy4 { get { return "Energy4"; } }
    public string Energy5 { get { return "Energy5"; } }
    public string WattMeterNames { get { return "WattMeterNames"; } }

    /// <summary>
    /// Runs on each construction, so every ProcessStopTableNames object carries its own ProcessStop
    /// instance, even when only one name is read.
    /// </summary>
    readonly ProcessStop DataModel = new ProcessStop();
}

// The data logger's types that NcLibBase (082), the NC plug-ins and the logger configs (071) name in their
// members. Declared here, in the viewer's library that all of them reach; each has the members its callers use.
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMLib
{
    /// <summary>How an NC program's blocks are written</summary>
    public enum PrgBlockType { Hankaku, Hankaku32 }

    /// <summary>The machine's run state as the NC reports it</summary>
    public enum McRunState { Unknown, Stop, Start }


    /// <summary>Macro variables read at a process end</summary>
    public class ProcessEndMacroInfo
    {
        public string MacroName { get; set; } = "";
        public double Value { get; set; }
        public int MacroNum { get; set; }
        public ProcessEndMacroInfo() { }
        public ProcessEndMacroInfo(string macroName, double value, int macroNum) { MacroName = macroName; Value = value; MacroNum = macroNum; }
    }

    /// <summary>A tool's data for the automatic tool management</summary>
    public class ToolAutoManageInfo
    {
        public bool Enabled { get; set; }
        public GalleVio.Enums.ToolChangeValueType LifeValueType { get; set; }
        public double ConfigLifeValue { get; set; }
        public double RemainingLifeValue { get; set; }

        public void CopyFrom(ToolAutoManageInfo other)
        {
            Enabled = other.Enabled;
            LifeValueType = other.LifeValueType;
            ConfigLifeValue = other.ConfigLifeValue;
            RemainingLifeValue = other.RemainingLifeValue;
        }
    }

    /// <summary>One kind of NC a plug-in offers (its name and its plug-in's GUID)</summary>
    public class NcCategorizationInfo
    {
        public string Name { get; }
        public string DllGuid { get; }
        /// <summary>The machine maker and its controller screen this NC kind is for ("" for any)</summary>
        public string MakerCode { get; set; } = "";
        public string ControllerGuiCode { get; set; } = "";
        public string ControllerGuiName { get; set; } = "";
        public NcCategorizationInfo(string name, string dllGuid) { Name = name; DllGuid = dllGuid; }

        public const string DmgMoriMakerCode = "DMG-MORI";
        public const string NtcMakerCode = "NTC";
        public const string CelosControllerGuiCode = "CELOS";
        public const string CelosControllerGuiName = "CELOS";
        public const string OtherControllerGuiNameForDmgMori = "OTHER";
    }

    /// <summary>An additional axis of the NC</summary>
    public class AddAxisInfo
    {
        public string Key { get; }
        /// <summary>A position of the axis (not a value the axis reads)</summary>
        public bool IsAxisPt { get; set; }
        public LanguageSet<string> Names { get; set; }
        public LanguageSet<string> Units { get; set; }
        public bool TrendGraphSupport { get; set; } = true;
        /// <summary>The axis this item belongs to</summary>
        public string OnlyAxisName { get; set; } = "";
        public AddAxisInfo(string key) { Key = key; Names = new LanguageSet<string>(key); Units = new LanguageSet<string>(""); }
    }

    /// <summary>A value in Japanese and in English</summary>
    public class LanguageSet<T>
    {
        public T Jp { get; }
        public T En { get; }
        public LanguageSet(T jp, T en) { Jp = jp; En = en; }
        public LanguageSet(T both) : this(both, both) { }
    }

    /// <summary>The NC's least input increment</summary>
    public class NcMinUnitInfo
    {
        public GalleVio.Enums.NcMinimumUnitType MinimumUnit { get; }
        /// <summary>The NC's IPR/IESP and pocket-calculator (DPI) input settings</summary>
        public bool IprIesp { get; }
        public bool DpiFanuc { get; }
        public NcMinUnitInfo() { }
        public NcMinUnitInfo(GalleVio.Enums.NcMinimumUnitType minimumUnit, bool iprIesp, bool dpiFanuc) { MinimumUnit = minimumUnit; IprIesp = iprIesp; DpiFanuc = dpiFanuc; }
    }

    /// <summary>The NC's command multiplier of an axis</summary>
    public class NcCommandMultiplyInfo
    {
        /// <summary>The command multiplier (CMR) parameter's value</summary>
        public int Value { get; }
        public NcCommandMultiplyInfo() { }
        public NcCommandMultiplyInfo(int value) { Value = value; }
    }

    /// <summary>The torque characteristics an NC measures</summary>
    public enum TorqueCharaType { }

    /// <summary>The names the NC gives the cut result's trends</summary>
    public class CutResultTrendTypeNameSet { }

    /// <summary>A welder's firmware version</summary>
    public class WelderVersion { }

    /// <summary>A remote camera of the machine</summary>
    public class RemoteCameraInfo { }

    /// <summary>A remote camera's preview</summary>
    public interface IRemoteCameraPreview { }

    /// <summary>The positioner kinds of an IoT positioner</summary>
    public enum IotPositionerType { }

    /// <summary>The OPC server a plug-in serves</summary>
    public interface IOpcServerConfig { }

    // The transfer robot's robot I/O signals (RobotIoInfo, TransferRobotSignalForRobot) and their kinds
    // (TransferRobotIoType) are the link config's: GalleVio.SqlServerModel (TransferLinkInfoConfig.cs).
}

namespace EvlaTix.KMLib.Mc.MachineryDatas
{
    /// <summary>A welder's data read by the NC plug-in</summary>
    public class WelderData { }
    /// <summary>An IoT positioner's data</summary>
    public class IotPositionerData { }
    /// <summary>A CSV-logged machine's data</summary>
    public class CsvData { }
    /// <summary>A handling robot's world and user positions</summary>
    public class HandlingRobotData { }
    /// <summary>A transfer robot's status as the logger records it</summary>
    public class TransferRobotData
    {
        public int IsCharging { get; set; }
        public ushort SystemStatus { get; set; }
        public ushort PositioningStatus { get; set; }
        public ushort OperationStatus { get; set; }
        public ushort CurrentStationNo { get; set; }
        public ushort CurrentBatteryRatio { get; set; }
        public ushort BatteryStatus { get; set; }
    }
}

namespace CnWelderLib
{
    /// <summary>A welding job of a CN welder</summary>
    public interface IJob { }
}

namespace EvlaTix.KMLib
{
    public static class McAxisTypeMixIn
    {
        /// <summary>The linear axes X, Y, Z and the rotary axes A, B, C</summary>
        public static List<McAxisType> GetAllWithABC() =>
            new List<McAxisType> { McAxisType.X, McAxisType.Y, McAxisType.Z, McAxisType.A, McAxisType.B, McAxisType.C };
        /// <summary>The axes in order, X to C</summary>
        public static List<McAxisType> GetAll() => GetAllWithABC();
        /// <summary>The rotary axes</summary>
        public static List<McAxisType> Angles => new List<McAxisType> { McAxisType.A, McAxisType.B, McAxisType.C, McAxisType.A0 };
        /// <summary>The axis's letter as the NC names it</summary>
        public static string Name(this McAxisType type) => type == McAxisType.A0 ? "A" : type.ToString();
    }
}

namespace EvlaTix.KMLib.Work
{
    public partial class CutResult
    {
        /// <summary>The macro variables' last values the logger read during the cut (by number)</summary>
        public Dictionary<int, double> LastMacroValues { get; set; } = new Dictionary<int, double>();
    }
}

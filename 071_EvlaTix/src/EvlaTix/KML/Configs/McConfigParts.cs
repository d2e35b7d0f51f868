// The parts of the logger's machine config (McConfig) that its file names and no file holds: the PMC
// addresses of the machine's signals, the NC plug-in's own settings, the FANUC section and the sub-configs
// with the members McConfig calls.
using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;
using EvlaTix.KMLL;
using Ralvero.Common.Data;

namespace EvlaTix.KML
{
    /// <summary>The modal kinds an APC/ATC code is given in ('M' codes)</summary>
    public enum ApcAtcModalType { None, M }
}

namespace EvlaTix.KML.Configs
{
    /// <summary>What McConfig offers the logger's other parts</summary>
    public interface IMcConfig
    {
        int BlockProcessType { get; }
        IMcPowerConfig McPower { get; }
        IPmcValueAlarmConfig PmcValueAlarm { get; }
        IPmcValueWorkIdConfig PmcValueWorkId { get; }
    }
    public interface IPmcValueAlarmConfig { }
    public interface IPmcValueWorkIdConfig { }

    /// <summary>How the running block is numbered (texts: BlockNoProcessType_1…3)</summary>
    public enum BlockNoProcessType { KomMics, BlockNum, SequenceNum, Auto }

    /// <summary>The unit of a PMC address's value</summary>
    public enum McAdressUnit { None, Bit, Boolean, Byte, iByte, lByte, Word, DWord, Float, Double, Gselect, PLC_MASTER, PLC_ALARM, PLC_PROGRESS }

    /// <summary>The machine's signals read from PMC addresses</summary>
    public enum McAdressItem { FeedOverrideCancel, MainAxisRev, NowFeedOverride, NowMainAxisOverride, SecondFeedOverride, Torque }

    public static class McAdressItemMixIn
    {
        public static List<McAdressItem> GetAll() => EnumMixIn.GetAll<McAdressItem>();

        /// <summary>The address name a new config gives the signal (none: the user sets it)</summary>
        public static string DefName(this McAdressItem item) => "";

        /// <summary>The unit a new config gives the signal: Byte for the overrides, Word for rev and torque</summary>
        public static McAdressUnit DefUnit(this McAdressItem item) =>
            item == McAdressItem.MainAxisRev || item == McAdressItem.Torque ? McAdressUnit.Word : McAdressUnit.Byte;
    }

    /// <summary>A PMC address: its name, address, unit and bit</summary>
    public class McAdress : IMcAddress
    {
        /// <summary>FOCAS's number of the PMC area the address's letter names (G, F, Y, X, A, R, T, K, C, D, ...)</summary>
        public static short DeviceValueOf(string addressNo)
        {
            const string areas = "GFYXARTKCD";
            var letter = string.IsNullOrEmpty(addressNo) ? ' ' : char.ToUpperInvariant(addressNo[0]);
            var index = areas.IndexOf(letter);
            return (short)(index >= 0 ? index : letter == 'E' ? 12 : -1);
        }

        /// <summary>The area of the address (pmc_rdpmcrng's adr_type)</summary>
        public short DeviceValue => DeviceValueOf(AddressNo);
        /// <summary>The address's number without its letter ("D0100" gives 100)</summary>
        public ushort Value => ushort.TryParse(new string((AddressNo ?? "").Skip(1).TakeWhile(char.IsDigit).ToArray()), out var v) ? v : (ushort)0;

        public static McAdress FromIMcAdr(IMcAddress adr) => adr as McAdress ?? new McAdress
        {
            Name = adr.Name, AddressNo = adr.AddressNo, Unit = adr.Unit, Bit = adr.Bit, BitEnabled = adr.BitEnabled
        };

        public string Name { get; set; } = "";
        public string AddressNo { get; set; } = "";
        public McAdressUnit Unit { get; set; }
        public int Bit { get; set; }
        public bool BitEnabled { get; set; }

        /// <summary>A bit address keeps its bit (0 to 7); other units have none</summary>
        public void Validate(McAdressItem item)
        {
            Bit = Unit == McAdressUnit.Bit ? Math.Max(0, Math.Min(7, Bit)) : 0;
        }
    }

    /// <summary>The FANUC NC's section of the machine config ("FanucConfig")</summary>
    public class FanucConfig : ConfigBase
    {
        /// <summary>The NC's programs are read through MAPPS (set from the machine info)</summary>
        public bool GetPgIsMapps { get; set; }
        public string MappsIpAddress { get; set; } = "";
        /// <summary>Ethernet (by the machine's address) or HSSB</summary>
        public FocasConnectionType ConnectionType { get; set; }
        public bool PrgNoIs8Digit { get; set; }
        public bool AtcPrgEnabled { get; set; }
        public bool AxisSpindlePowerEnabled { get; set; }
        public bool TemperatureEnabled { get; set; }
        public bool ResistanceEnabled { get; set; }
        public bool ToolManageEnabled { get; set; }
        public bool EnabledStatusSwitchSignal { get; set; }
        public bool EnablePgDateFromPath_30i { get; set; }
        public bool PrgDateZeroSkipDisabled { get; set; }
        public bool ReadOpePanelHistoryEnabled { get; set; }
        /// <summary>The macro variables sent with a process end</summary>
        public List<ProcessEndMacroConfig> ProcessEndMacroInfos { get; set; } = new List<ProcessEndMacroConfig>();
        public string DebugCncTypeStr { get; set; } = "31";
        public string DebugMtTypeStr { get; set; } = " M";
        public bool DebugTmdFeedSpeedOn { get; set; }
        public bool DebugUpstart4Faild { get; set; }
        /// <summary>Sends the process end's macro variables</summary>
        public bool ProcessEndSendMacroEnabled { get; set; }

        private IniFlow<FanucConfig> Flow
        {
            get
            {
                var x = new IniFlow<FanucConfig>(this);
                x.Add(c => c.ProcessEndSendMacroEnabled, false);
                return x;
            }
        }
        protected override bool ReadInner(IniBase ini) { return Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }
    }

    /// <summary>How the logger reaches a FANUC NC: Ethernet (by its address) or HSSB</summary>
    public enum FocasConnectionType { Ether, HSSB }

    public static class FocasConnectionTypeMixin
    {
        public static bool IsEther(this FocasConnectionType type) => type == FocasConnectionType.Ether;
        public static bool IsHSSB(this FocasConnectionType type) => type == FocasConnectionType.HSSB;
    }

    /// <summary>A macro variable sent with a process end: its name and number</summary>
    public class ProcessEndMacroConfig
    {
        public string MacroName { get; set; } = "";
        public int MacroNum { get; set; }
        public bool IsValid() => MacroNum > 0;
    }

    /// <summary>An NC plug-in's own settings, kept in the machine config as one string per plug-in</summary>
    public abstract class NcLibConfigBase : ConfigBase
    {
        public string ToLoggerConfigString() => ToConfigString();
        public void FromLoggerConfigString(string s) => FromConfigString(s);
    }

    /// <summary>The settings McConfig keeps as its sub-configs and validates; they hold no value of their own yet</summary>
    public abstract class McSubConfig : ConfigBase
    {
        protected override bool ReadInner(IniBase ini) => true;
        protected override bool WriteInner(IniBase ini, bool all) => true;
    }
    public class MacroValueNotificationConfig : McSubConfig
    {
        public void Validate(McConfig mc) => Validate();
    }
    /// <summary>The alarms a PMC area signals: each address (of the area Device) whose byte is not 0 raises its number and message</summary>
    public class PmcValueAlarmConfig : McSubConfig, IPmcValueAlarmConfig
    {
        public bool IsEnabled { get; set; }
        public string Device { get; set; } = "R";
        public short DeviceValue => McAdress.DeviceValueOf(Device);
        /// <summary>(address, alarm number, message)</summary>
        public List<(ushort, int, string)> AlarmInfos { get; } = new List<(ushort, int, string)>();
        public List<(ushort, int, string)> GetAlarmInfoList() => AlarmInfos.OrderBy(x => x.Item1).ToList();
    }

    /// <summary>The work id the PMC holds: AddrConfigNum addresses of the unit from StartAddr ("D100") on, read as ASCII</summary>
    public class PmcValueWorkIdConfig : McSubConfig, IPmcValueWorkIdConfig
    {
        public bool IsEnabled { get; set; }
        public string StartAddr { get; set; } = "";
        public int AddrConfigNum { get; set; }
        public McAdressUnit Unit { get; set; } = McAdressUnit.Byte;
    }
    public class McMacroValuePartsNoConfig : McSubConfig { }

    /// <summary>The high sampling measurement's settings that the machine config checks against</summary>
    public class HighSamplingConfig
    {
        public bool HighSpeedMeasMacroWriteEnabled { get; set; }
        public int HighSpeedMeasMacroNo { get; set; }
    }
}

namespace EvlaTix.KML.Configs
{
    /// <summary>What StaticIpConfig offers the logger's network setup</summary>
    public interface IStaticIpConfig { }

    /// <summary>The result of checking an IP address and subnet mask pair</summary>
    public enum IpValidity { Valid, Empty, InvalidIpFormat, InvalidMaskFormat, InvalidIpFirstOctet, InvalidIpOrSubnetMask, InvalidIpHostAddr, InvalidMaskAllZero, InvalidMaskDiscontinuity }
}

namespace EvlaTix.KMLL
{
    /// <summary>What McPowerConfig offers the logger's other parts</summary>
    public interface IMcPowerConfig { }
}

namespace EvlaTix.KMLib
{
    /// <summary>A PMC address as the NC plug-ins read and write it (McAdress)</summary>
    public interface IMcAddress
    {
        string Name { get; }
        string AddressNo { get; }
        EvlaTix.KML.Configs.McAdressUnit Unit { get; }
        int Bit { get; }
        bool BitEnabled { get; }
    }
}

/*
 * Holds the settings for one machine connection and maps them to and from the "MC" INI section and
 * its sibling sections. The constructor builds every collection, and Flow builds a fresh IniFlow
 * on each access, whose read and write closures run over this same instance; ReadInner and
 * WriteInner only hand the INI to it. Spindle torque curves live in two places, the flat Charas
 * list and AxisCharas[0], and they are copied one way on read and the other way on write. Validate
 * clamps values and reconciles NcLibGuid, the maker and the controller codes against the plugins
 * loaded in KMLL.Program.Logger. ValidateAll then adds the checks that throw on failure. Much
 * behaviour depends on whether NcLibGuid is empty, which selects the built-in IsFanuc path, or
 * set, which defers to a plugin.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Text.RegularExpressions;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KML;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Configs;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLL;
using EvlaTix.KMLL.Configs;
using EvlaTix.NcLib;
using GalleVio;
using GalleVio.Enums;
using GalleVio.SqlServerModel;
using Microsoft.VisualBasic;

namespace EvlaTix.KML.Configs
{
    /// <summary>
    /// ExpandableObjectConverter lets a property grid show this object as an expandable node with
    /// its public properties underneath.
    /// </summary>
    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class McConfig : ConfigBase, IMcConfig
    {
        public const int CutGsDgvCount = 90;
        /// <summary>
        /// The constructor creates this many AxisTorqueChara slots. Slot 0 is mirrored from Charas,
        /// and slot 1 is the one gated by TorqueChara2Enabled in Validate.
        /// </summary>
        public const int AxisCharasCount = 2;

        /// <summary>
        /// Parent configuration. Its MajorType filters the plugin list, the machine-type list and
        /// RefreshMcType, and Validate runs its plugin block only while Config and Config.Mc are
        /// non-null.
        /// </summary>
        private Config Config { get; }

        /// <summary>
        /// The constructor creates every collection and exactly 10 empty PMC rows before Clear, so
        /// that the read and write paths can index them without null checks.
        /// </summary>
        public McConfig(Config config)
        {
            Config = config;
            var adrs = new Dictionary<McAdressItem, McAdress>();
            // Gives Adrs one McAdress for each item that McAdressItemMixIn.GetAll returns. The
            // read and write loops walk these entries, so the set of "AdrN" keys is fixed by that
            // list.
            adrs.Initialize(McAdressItemMixIn.GetAll(), _ => new McAdress());
            // The dictionary becomes read-only, but its McAdress values stay mutable, and the read
            // path fills them in place rather than replacing them.
            Adrs = adrs.AsReadOnly();
            CutGs = new List<double>();
            McInfo = new MachineInfo();
            Charas = new List<TorqueChara>();
            AxisCharas = new List<AxisTorqueChara>();
            AxisCharas.Initialize(AxisCharasCount, _ => new AxisTorqueChara());
            AtcTypes = new List<string>();
            ApcTypes = new List<string>();
            // An empty GUID selects the built-in path, so a new instance starts with IsFanuc true
            // and EnabledNcLib false.
            NcLibGuid = "";
            NcLibConfigs = new Dictionary<string, string>();
            Fanuc = new FanucConfig();
            for (int i = 0; i < 10; i++)
            {
                // PmcAddresses already exists from its property initializer, which runs before
                // this body. These ten rows are the ones the read and write loops index as
                // PmcAddrData1 to PmcAddrData10.
                PmcAddresses.Add(CreateEmptyPcmAddress());
            }
            // Clear is called only after every collection above has been created.
            Clear();
        }

        public ReadOnlyDictionary<McAdressItem, McAdress> Adrs { get; }

        public bool AlwaysInPgEnabled { get; set; }

        public List<string> ApcTypes { get; set; }

        public List<string> AtcTypes { get; set; }

        public List<AxisTorqueChara> AxisCharas { get; set; }

        public BlockNoProcessType BlockProcessType { get; set; }

        public List<TorqueChara> Charas { get; set; }

        /// <summary>
        /// カット終了のタイプ
        /// </summary>
        public CutEndType CutEndType { get; set; }

        public bool MultiCutEndEnabled { get; set; }

        public CutEndType FirstCutEndType { get; set; }

        public CutEndType SecondCutEndType { get; set; }

        /// <summary>
        /// Returns both the first and second cut-end types in multi mode, and otherwise the single
        /// CutEndType. It is never empty.
        /// </summary>
        public List<CutEndType> UseCutEndTypes
        {
            get
            {
                // A new list is built on each call, so adding to or removing from the result
                // changes no setting.
                var ret = new List<CutEndType>();
                if (MultiCutEndEnabled)
                {
                    ret.Add(FirstCutEndType);
                    ret.Add(SecondCutEndType);
                }
                else
                {
                    ret.Add(CutEndType);
                }
                return ret;
            }
        }

        /// <summary>
        /// G-code numbers. They are read from CutGCount and CutG0, CutG1 and so on, fall back to
        /// ResetCutGs when the count key is absent, and lose duplicates in Validate.
        /// </summary>
        public List<double> CutGs { get; set; }

        public GalleVio.CutTorqueSrc CutTorqueSrc { get; set; }

        public FanucLoadTorqueType FanucLoadTorqueType { get; set; }

        public double CutTorquePmcConvValue { get; set; }

        public bool Debug { get; set; }

        public bool DebugUseRawPgName { get; set; }

        public bool EnableOffsetWearDist { get; set; }

        public bool EnableTcodeAtc { get; set; }

        public FanucConfig Fanuc { get; set; }

        public string IpAdr { get; set; }

        /// <summary>
        /// Read with a default of 4127 and clamped by Validate to LoadMeterPrmNumRange, 0 to 32767.
        /// </summary>
        public short LoadMeterPrmNum { get; set; }

        public MachineInfo McInfo { get; set; }
        /// <summary>
        /// Gives an empty string rather than null when McInfo or its McId is null.
        /// </summary>
        public string McId => McInfo?.McId ?? "";

        public Dictionary<string, string> NcLibConfigs { get; set; }

        public string NcLibGuid { get; set; }

        public int PmcAddressDec { get; set; }

        public bool PmcDataEnabled { get; set; }

        public int Port { get; set; }

        public bool ProcessEndLimit { get; set; }

        public string ProcessEndMacroNum { get; set; }

        public bool TorqueEnable { get; set; }

        public int TorqueMaxValue { get; set; }

        /// <summary>
        /// Without a controller plugin, a parts-count end needs both a program-end style cut end
        /// and the parts-count switch to be on.
        /// </summary>
        public bool IsPartsCountProcessEnd()
        {
            // With a plugin, only the presence of CuttingPart among the active cut-end types
            // counts, and PartsCountProcessEndEnabled is not consulted.
            if (EnabledNcLib)
            {
                return UseCutEndTypes.Contains(CutEndType.CuttingPart);
            }
            else
            {
                if (UseCutEndTypes.Any(x => x.IsPrgEnd()).Not())
                    return false;

                if (PartsCountProcessEndEnabled.Not())
                    return false;
            }
            return true;
        }
        public MachineryAttributeType McAttribute { get; set; }

        public List<Nameable<string>> NcLibGuids
        {
            get
            {
                // Rebuilt on every access from the plugins whose MajorType matches the parent
                // config. Each entry pairs a plugin Name with its DllGuid, which Validate, Name
                // and CurrentNcType match against NcLibGuid.
                return KMLL.Program.Logger.NcPlugins.Where(x => x.MajorType == Config.MajorType).ToList().ToList(item => new Nameable<string>(item.Name, item.DllGuid));
            }
        }
        /// <summary>
        /// Two fixed entries with keys 1 and 2. Flow gives each one its own "WireFeedRateCalc\N"
        /// section, and Validate validates both.
        /// </summary>
        public ReadOnlyDictionary<int, WireFeedRateCalcConfig> WireFeedRateCalcs { get; } = new Dictionary<int, WireFeedRateCalcConfig>
        {
            { 1, new WireFeedRateCalcConfig() },
            { 2, new WireFeedRateCalcConfig() }
        }.AsReadOnly();

        public bool PartsCountProcessEndEnabled { get; set; }

        public CountryType MachineMakerCountry { get; set; }

        public bool NewMultiMcEnabled { get; set; }

        public int TargetMcSystemNo { get; set; }

        public bool AiAlarmMacroWriteEnabled { get; set; }

        public int AiAlarmMacroNo { get; set; }

        public bool CsvAlarmEnabled { get; set; }

        public bool DebugMcLoopSleepRandomChange { get; set; }

        public bool ForceDisableBackup { get; set; }

        public List<string> AtcPrograms { get; set; } = new List<string>();

        /// <summary>
        /// Maps an M-code number to an operation. The whole dictionary is stored as a single INI
        /// value, and AddMCodeOperation keeps the first operation registered for a number.
        /// </summary>
        public Dictionary<double, OperationType> MCodeOperations { get; set; } = new Dictionary<double, OperationType>();

        public MacroValueNotificationConfig MacroValueNotification { get; } = new MacroValueNotificationConfig();

        /// <summary>
        /// Default row 50. Validate clamps it to BlockNoResetRowRange, 2 to 9999999.
        /// </summary>
        public int BlockNoResetRowNo { get; set; } = 50;

        public McPowerConfig McPower { get; set; } = new McPowerConfig();

        public PmcValueAlarmConfig PmcValueAlarm { get; set; } = new PmcValueAlarmConfig();

        public PmcValueWorkIdConfig PmcValueWorkId { get; set; } = new PmcValueWorkIdConfig();

        public McMacroValuePartsNoConfig McMacroValuePartsNo { get; set; } = new McMacroValuePartsNoConfig();

        public Range<int> BlockNoResetRowRange
        { get { return new Range<int>(2, 9999999); } }
        public Range<int> MacroVariablesRange
        { get { return NcLib?.MacroVariablesRange ?? default(Range<int>); } }

        /// <summary>
        /// Choices for TargetMcSystemNo. Validate forces the value to 0 whenever the machine is not
        /// multi-machine.
        /// </summary>
        public static List<int> TargetMcSystemNoList
        { get { return new List<int> { 0, 1, 2 }; } }

        /// <summary>
        /// -1 is both the default and the lower bound of ConfigMaxFeedRateRange. The read path uses
        /// the same -1 when the key is missing.
        /// </summary>
        public double ConfigMaxFeedRate { get; set; } = -1d;

        public Range<double> CutGsRange { get { return new Range<double>(0, 999, 0.1); } }
        public Range<double> ConfigMaxFeedRateRange { get { return new Range<double>(-1d, 999999.999, 0.001); } }

        public Range<double> ModalRange { get { return new Range<double>(-100000, 100000, 0.001); } }

        public Range<short> LoadMeterPrmNumRange { get { return new Range<short>(0, 32767, 1); }}
        public Range<int> PortRange { get { return new Range<int>(0, 65535); }}
        public Range<int> TorqueMaxValueRange { get { return new Range<int>(0, 999999999); }}

        /// <summary>
        /// Section used by the first block of Flow, and selected again before McPower so that the
        /// later settings land here too.
        /// </summary>
        private readonly string ConfigSectionName = "MC";

        protected override string DefaultFilePath { get { return ""; } }

        /// <summary>
        /// Without a plugin a macro-variable cut end is always allowed; with a plugin the plugin
        /// decides.
        /// </summary>
        public bool CanMacroProcessEnd =>
            EnabledNcLib.Not() || NcLib.CanMacroProcessEnd;

        /// <summary>
        /// Without a plugin this is false, so CutEndTypes drops CuttingPart and Validate moves any
        /// stored CuttingPart value to another allowed type.
        /// </summary>
        public bool CanPartsCountProcessEnd =>
            EnabledNcLib && NcLib.CanPartsCountProcessEnd;

        public McAdress FeedOverrideCancelAdr => Adrs[McAdressItem.FeedOverrideCancel];

        public McAdress MainAxisRevAdr => Adrs[McAdressItem.MainAxisRev];

        /// <summary>
        /// Gives 0 when there are no axes or no curve points, while MaxMainAxisRev gives -1 in the
        /// same case.
        /// </summary>
        public int MaxAxisRev => AxisCharas.Count <= 0 ? 0 :
            AxisCharas.MaxOrDefault(x => x.Charas.MaxOrDefault(y => y.MainAxisRev, 0), 0);

        /// <summary>
        /// True whenever a plugin is set; otherwise the machine type from McInfo decides.
        /// </summary>
        public bool McIsMachining => EnabledNcLib ||
            EnabledNcLib.Not() && McInfo.GetMtType().IsMachining();

        /// <summary>
        /// Only these two types are offered. The first one, NC, is what Validate writes into an
        /// empty FocusType.
        /// </summary>
        public List<MtType> MtTypes => new List<MtType> { MtType.NC, MtType.LATHE };

        public McAdress NowFeedOverrideAdr => Adrs[McAdressItem.NowFeedOverride];

        public McAdress NowMainAxisOverrideAdr => Adrs[McAdressItem.NowMainAxisOverride];

        public McAdress SecondFeedOverrideAdr => Adrs[McAdressItem.SecondFeedOverride];

        public McAdress TorqueAdr => Adrs[McAdressItem.Torque];

        /// <summary>
        /// PMC data is read only when the user switch is on and EnablePmcConfig allows it, that is,
        /// with no plugin or with a plugin that reports PmcDataEnabled.
        /// </summary>
        public bool ReadPmcDataEnabled => PmcDataEnabled && EnablePmcConfig;

        public bool IsMultiMc => McInfo.IsMultiMc;

        /// <summary>
        /// Multi-machine with the new mode switched off. On a fresh read that happens only when a
        /// machine number exists, because of the NewMultiMcEnabled default.
        /// </summary>
        public bool OldMultiMcEnabled => IsMultiMc && NewMultiMcEnabled.Not();

        /// <summary>
        /// Passes when no plugin is chosen, or when a stored configuration string exists for the
        /// chosen plugin GUID.
        /// </summary>
        public bool CheckControlerConfig() =>
            NcLibGuid.IsNullOrEmpty() || NcLibConfigs.ContainsKey(NcLibGuid);

        /// <summary>
        /// All three fields that the write filter tests are blank or None, so a row made here is
        /// always treated as empty and pushed to the end on save.
        /// </summary>
        private static McAdress CreateEmptyPcmAddress()
        {
            return new McAdress { Name = "", AddressNo = "", Bit = 0, Unit = McAdressUnit.None };
        }

        /// <summary>
        /// Empty when NcLibGuid is empty or is not among the plugins of the current major type.
        /// </summary>
        public string CurrentNcType =>
            NcLibGuids.FirstOrDefault(x => x.Value == NcLibGuid)?.Name ?? "";

        /// <summary>
        /// EnabledNcLib and IsFanuc are exact opposites, both decided only by whether NcLibGuid is
        /// empty.
        /// </summary>
        public bool EnabledNcLib =>
            NcLibGuid.IsNullOrEmpty().Not();

        public bool IsFanuc =>
            NcLibGuid.IsNullOrEmpty();

        public bool EnabledToolLifeMacroLink(Tool tool) //工具寿命の監視対象＝MC設定から取る
        {
            // Each gate returns false on its own, so the link is active only on the built-in path,
            // with the McInfo switch on and a valid macro number on the tool.
            if (IsFanuc.Not()) //Fanuc系以外では動作させない
                return false;

            if (McInfo.ToolLifeMacroLinkEnable.Not()) //マシン情報の工具寿命の設定が有効になっているか
                return false;

            if (tool.ToolLifeMacroNo.IsValid().Not())
                return false;

            return true;
        }

        /// <summary>
        /// Same lookup as CurrentNcType.
        /// </summary>
        public string Name => NcLibGuids.FirstOrDefault(x => x.Value == NcLibGuid)?.Name ?? "";

        /// <summary>
        /// Looked up again on every access rather than cached, so it follows any later change to
        /// NcLibGuid.
        /// </summary>
        public NcLibBase NcLib => KMLL.Program.Logger.GetNcPlugin(NcLibGuid);

        /// <summary>
        /// These helpers assume GetNcPlugin returns a plugin whenever NcLibGuid is set.
        /// </summary>
        public bool EnablePmcConfig => EnabledNcLib.Not() || KMLL.Program.Logger.GetNcPlugin(NcLibGuid).PmcDataEnabled;

        public bool EnableQualityData => EnabledNcLib.Not() || KMLL.Program.Logger.GetNcPlugin(NcLibGuid).ExcelCheckSheetEnabled;

        public bool AtcMcodeInvalid => EnabledNcLib && KMLL.Program.Logger.GetNcPlugin(NcLibGuid).AtcMcodeInvalid;

        /// <summary>
        /// The second spindle curve is offered only on the built-in path. Validate uses this to
        /// decide whether AxisCharas[1] is enabled.
        /// </summary>
        public bool TorqueChara2Enabled
        {
            get
            {
                if (EnabledNcLib)
                {
                    return false;
                }
                else
                {
                    return McInfo.TorqueChara2Enable;
                }
            }
        }

        public List<string> GetMcTypes()
        {
            try
            {
                var mcTypes = new List<McTypeInfo>();
                // The service call runs inside Skin.Progress, and mcTypes keeps the empty list it
                // starts with unless the delegate assigns it.
                Skin.Progress(ResStr(20), delegate ()
                {
                    mcTypes = KMLL.Program.Service.GetMcTypeInfoList();
                });
                // Only machine types listed for the parent config's major type are returned, by
                // name.
                mcTypes = mcTypes.Where(x => x.MachineMajorTypes.Contains(Config.MajorType)).ToList();
                return mcTypes.Select(x => x.McTypeName).ToList();
            }
            catch (Exception ex)
            {
                // Any failure is logged and gives an empty list, which RefreshMcType treats as a
                // reason to fall back to the default type.
                KMLL.Program.SetErr(ex);
                return new List<string>();
            }
        }

        public List<McAdress> PmcAddresses { get; set; } = new List<McAdress>();

        /// <summary>
        /// Starts at int.MinValue, but a read with the key missing sets 0.
        /// </summary>
        public int NcPartsCount { get; set; } = int.MinValue;

        private IniFlow<McConfig> Flow
        {
            get
            {
                // A new flow is built on every access. The order of the AddSection, AddRead,
                // AddWrite, Add and AddConfig calls decides which section each key is stored in.
                var ret = new IniFlow<McConfig>(this);
                ret.AddSection(ConfigSectionName);
                ret.AddRead(() =>
                {
                    var ini = ret.Ini;
                    Debug = ini.GetValue("Debug", false);
                    IpAdr = ini.GetValue("IpAdr", "192.168.1.10");
                    Port = ini.GetValue("Port", 8193);
                    // McInfo is read this early because the NewMultiMcEnabled default below
                    // depends on its McId.
                    McInfo.Read(ini);
                    EnableOffsetWearDist = ini.GetValue("EnableOffsetWearDist", false);
                    LoadMeterPrmNum = ini.GetValue<short>("LoadMeterPrmNum", 4127);
                    CutEndType = ini.GetValue<CutEndType>("CutEndType", KML.CutEndType.CuttingRoutine);
                    foreach (var i in Adrs)
                    {
                        // Keys take the form "AdrN.AddressName", "AdrN.Unit" and "AdrN.Bit", where
                        // N is the numeric value of the item. Missing keys take the item's own
                        // default name and unit, with bit 0.
                        var sec = "Adr" + i.Key.ToInt();
                        i.Value.AddressNo = ini.GetValue(sec + ".AddressName", i.Key.DefName());
                        i.Value.Unit = ini.GetValue(sec + ".Unit", i.Key.DefUnit());
                        i.Value.Bit = ini.GetValue(sec + ".Bit", 0);
                    }
                    CutTorqueSrc = ini.GetValue("CutTorqueSrc", GalleVio.CutTorqueSrc.Pmc);
                    TorqueMaxValue = ini.GetValue<int>("TorqueMaxValue", 16384);
                    BlockProcessType = ini.GetValue<BlockNoProcessType>("BlockProcessType", BlockNoProcessType.KomMics);
                    NcPartsCount = ini.GetValue<int>("NcPartsCount", 0);
                    PartsCountProcessEndEnabled = ini.GetValue("PartsCountProcessEndEnabled", false);
                    MCodeOperations = ini.GetValue<Dictionary<double, OperationType>>(
                        "MCodeOperations", new Dictionary<double, OperationType>());
                    // Emptied first so that an explicit CutGCount adds to a clean list. The
                    // default branch replaces the list altogether.
                    CutGs.Clear();
                    // A count of -1 means the key is absent, and then the built-in G-code list is
                    // used. An explicit count of 0 gives an empty list instead.
                    var cutGCount = ini.GetValue("CutGCount", -1);
                    if (cutGCount <= -1)
                    {
                        ResetCutGs();
                    }
                    else
                    {
                        for (int i = 0; i < cutGCount; i++)
                        {
                            // ResetCutGs replaces the CutGs list object rather than clearing it,
                            // so code holding the old list reference does not see the defaults.
                            CutGs.Add(ini.GetValue<double>("CutG" + i, 0));
                        }
                    }

                    TorqueEnable = ini.GetValue("TorqueEnable", true);
                    // With no CharasCount key there are no curve points, so slot 0 below receives
                    // an empty list.
                    var charasCount = ini.GetValue("CharasCount", 0);
                    Charas.Clear();
                    for (int i = 0; i < charasCount; i++)
                    {
                        // SubKey scopes the following keys to a "CharaN" prefix. It must be set
                        // back to "" before flat keys are read again, which is why it is reset
                        // after each loop.
                        ini.SubKey = "Chara{0}".FormatStr(i);
                        var chara = new TorqueChara();
                        // A single unreadable curve point aborts the whole read, which returns
                        // false, and leaves Charas only partly filled.
                        if (chara.Read(ini).Not())
                        {
                            return false;
                        }
                        Charas.Add(chara);
                    }
                    // Each slot reads its own "AxisChara0" or "AxisChara1" child, and a failing
                    // slot ends the whole read with false.
                    for (int i = 0; i < AxisCharas.Count; i++)
                    {
                        if (AxisCharas[i].ReadChild(ini, "AxisChara" + i).Not())
                        {
                            return false;
                        }
                        if (AxisCharas[i].TargetAxisName.IsNullOrEmpty())
                        {
                            // Empty target names are filled by position, so slot 0 becomes "S1"
                            // and slot 1 becomes "S2".
                            AxisCharas[i].TargetAxisName = "S" + (i + 1);
                        }
                    }
                    // Slot 0 is always enabled and always takes the flat Charas list, so the
                    // legacy CharaN keys remain the source of the first spindle curve whatever the
                    // AxisChara0 section held.
                    AxisCharas[0].Enabled = true;
                    AxisCharas[0].Charas = new List<TorqueChara>(Charas);
                    ini.SubKey = "";
                    ProcessEndLimit = ini.GetValue("ProcessEndLimit", true);
                    var atcCount = ini.GetValue("AtcCount", 2);
                    AtcTypes.Clear();
                    for (int i = 0; i < atcCount; i++)
                    {
                        ini.SubKey = "Atc{0}".FormatStr(i);
                        // Missing ATC entries fall back to M6 for the first and M33 for the
                        // second, with an empty string after that. AtcCount defaults to 2, so a
                        // new file gets both codes.
                        var atc = ini.GetValue("Type", i == 0 ? "M6" : i == 1 ? "M33" : "");
                        AtcTypes.Add(atc);
                    }
                    ini.SubKey = "";
                    // ApcCount defaults to 1, so a new file gets a single APC entry "M60". Further
                    // entries default to an empty string.
                    var apcCount = ini.GetValue("ApcCount", 1);
                    ApcTypes.Clear();
                    for (int i = 0; i < apcCount; i++)
                    {
                        ini.SubKey = "Apc{0}".FormatStr(i);
                        var apc = ini.GetValue("Type", i == 0 ? "M60" : "");
                        ApcTypes.Add(apc);
                    }
                    ini.SubKey = "";

                    EnableTcodeAtc = ini.GetValue("EnableTcodeAtc", false);
                    // Read before the NcConfig pairs. The pairs are stored by their own id and do
                    // not have to match this GUID.
                    NcLibGuid = ini.GetValue("NcLibGuid", "");
                    NcLibConfigs.Clear();
                    var ncConfigCount = ini.GetValue("NcLibConfigCount", 0);
                    for (int i = 0; i < ncConfigCount; i++)
                    {
                        var id = ini.GetValue("NcConfigId{0}".FormatStr(i), "");
                        var val = ini.GetValue("NcConfig{0}".FormatStr(i), "");
                        // Dictionary.Add throws on a duplicate id, so two NcConfigIdN keys with
                        // the same value make the read fail.
                        NcLibConfigs.Add(id, val);
                    }
                    ConfigMaxFeedRate = ini.GetValue("ConfigMaxFeedRate", -1d);
                    AlwaysInPgEnabled = ini.GetValue("AlwaysInPgEnabled", false);
                    // Stored as text. Only ValidateAll parses it, through CheckProcessEndMacroNo.
                    ProcessEndMacroNum = ini.GetValue("ProcessEndMacroNum", "500");
                    McAttribute = ini.GetValue("McAttribute", MachineryAttributeType.Cutting);

                    // The ten existing row objects are filled in place, and a missing key leaves a
                    // blank name and address with unit number 3.
                    for (int n = 0; n < 10; n++)
                    {
                        var addr = PmcAddresses[n];
                        var sec = "PmcAddrData" + (n + 1).ToString();
                        addr.AddressNo = ini.GetValue(sec + ".AddressName", "");
                        addr.Name = ini.GetValue(sec + ".Name", "");
                        // 3 is the stored default unit number for a PMC row. The INI keeps the
                        // enum as an integer here, not by name.
                        var unit = ini.GetValue(sec + ".Unit", 3);
                        addr.Unit = (McAdressUnit)unit;
                        addr.Bit = ini.GetValue(sec + ".Bit", 0);
                        addr.BitEnabled = ini.GetValue(sec + ".BitEnabled", false);
                    }
                    PmcAddressDec = ini.GetValue("PmcAddressDec", 0);
                    PmcDataEnabled = ini.GetValue("PmcDataEnabled", false);
                    // When the key is missing, the new multi-machine mode is chosen only for
                    // machines with no machine number. McInfo has already been read above, so McId
                    // is available at this point.
                    NewMultiMcEnabled = ini.GetValue("NewMultiMcEnabled", McInfo.McId.IsNullOrEmpty()); //機械番号なしの場合はNEWとする

                    // The default torque type follows CutTorqueSrc, which must therefore be read
                    // before this line.
                    var defVal = CutTorqueSrc.GetDefault();
                    // A value present in the INI always wins over the default derived from
                    // CutTorqueSrc.
                    FanucLoadTorqueType = ini.GetValue("FanucLoadTorqueType", defVal);
                    return true;
                });
                ret.AddWrite(() =>
                {
                    var ini = ret.Ini;
                    // The all flag is passed through unchanged to McInfo, the axis and curve
                    // writers and the wire-feed writers.
                    bool all = ret.All;
                    ini.SetValue("Debug", Debug);
                    ini.SetValue("IpAdr", IpAdr);
                    ini.SetValue("Port", Port);
                    ini.SetValue("CutEndType", CutEndType);
                    McInfo.Write(ini, all);
                    ini.SetValue("EnableOffsetWearDist", EnableOffsetWearDist);
                    ini.SetValue("LoadMeterPrmNum", LoadMeterPrmNum);
                    foreach (var i in Adrs)
                    {
                        var sec = "Adr" + i.Key.ToInt();
                        ini.SetValue(sec + ".AddressName", i.Value.AddressNo);
                        ini.SetValue(sec + ".Unit", i.Value.Unit);
                        ini.SetValue(sec + ".Bit", i.Value.Bit);
                    }
                    ini.SetValue("CutTorqueSrc", CutTorqueSrc);
                    // The real count is written, so an empty list saves 0. The next read then
                    // yields an empty list rather than the ResetCutGs defaults, which apply only
                    // when the key is absent.
                    ini.SetValue("CutGCount", CutGs.Count);
                    for (int i = 0; i < CutGs.Count; i++)
                    {
                        ini.SetValue("CutG" + i, CutGs[i]);
                    }
                    ini.SetValue("TorqueMaxValue", TorqueMaxValue);
                    ini.SetValue("BlockProcessType", BlockProcessType);
                    ini.SetValue("NcPartsCount", NcPartsCount);
                    ini.SetValue("PartsCountProcessEndEnabled", PartsCountProcessEndEnabled);
                    ini.SetValue("MCodeOperations", MCodeOperations);
                    // The first axis that fails to write stops the write with false, and the keys
                    // after it are not written.
                    for (int i = 0; i < AxisCharas.Count; i++)
                    {
                        if (AxisCharas[i].WriteChild(ini, all, "AxisChara" + i).Not())
                        {
                            return false;
                        }
                    }
                    // Charas is rebuilt from slot 0 before CharasCount and the CharaN keys are
                    // written, so edits made through AxisCharas[0] reach the legacy keys. Moving
                    // this below the Chara loop would save stale curves.
                    Charas = new List<TorqueChara>(AxisCharas[0].Charas);
                    ini.SetValue("TorqueEnable", TorqueEnable);
                    ini.SetValue("CharasCount", Charas.Count);
                    for (int i = 0; i < Charas.Count; i++)
                    {
                        ini.SubKey = "Chara{0}".FormatStr(i);
                        if (Charas[i].Write(ini, all).Not())
                        {
                            return false;
                        }
                    }
                    ini.SubKey = "";
                    ini.SetValue("ProcessEndLimit", ProcessEndLimit);
                    // The real count is written, so an empty ATC list saves 0 and the next read
                    // does not restore the M6 and M33 defaults.
                    ini.SetValue("AtcCount", AtcTypes.Count);
                    for (int i = 0; i < AtcTypes.Count; i++)
                    {
                        ini.SubKey = "Atc{0}".FormatStr(i);
                        ini.SetValue("Type", AtcTypes[i]);
                    }
                    ini.SubKey = "";
                    ini.SetValue("ApcCount", ApcTypes.Count);
                    for (int i = 0; i < ApcTypes.Count; i++)
                    {
                        ini.SubKey = "Apc{0}".FormatStr(i);
                        ini.SetValue("Type", ApcTypes[i]);
                    }
                    ini.SubKey = "";
                    ini.SetValue("EnableTcodeAtc", EnableTcodeAtc);
                    ini.SetValue("NcLibGuid", NcLibGuid);
                    ini.SetValue("NcLibConfigCount", NcLibConfigs.Count);
                    for (int i = 0; i < NcLibConfigs.Count; i++)
                    {
                        // The pair list is rebuilt on each pass, and NcConfigIdN and NcConfigN are
                        // always taken from the same pair i.
                        var item = NcLibConfigs.ToList()[i];
                        // NcConfigNameN is written for readability only. The read path uses just
                        // NcConfigIdN and NcConfigN.
                        ini.SetValue("NcConfigName{0}".FormatStr(i), KMLL.Program.Logger.GetNcPlugin(item.Key)?.Name ?? "");
                        ini.SetValue("NcConfigId{0}".FormatStr(i), item.Key);
                        ini.SetValue("NcConfig{0}".FormatStr(i), item.Value);
                    }
                    ini.SetValue("ConfigMaxFeedRate", ConfigMaxFeedRate);
                    ini.SetValue("ProcessEndMacroNum", ProcessEndMacroNum);
                    ini.SetValue("McAttribute", McAttribute);
                    // Filled PMC rows (address, name and unit all set) move to the front and
                    // blanks pad the list back to its old length. For example, rows 1 and 4 filled
                    // out of 10 are saved as PmcAddrData1 and PmcAddrData2, followed by 8 empty
                    // rows. This also replaces the PmcAddresses list in memory.
                    var addrs = PmcAddresses.Where(p => (p.AddressNo.IsNullOrEmpty().Not()) && (p.Name.IsNullOrEmpty().Not()) && (p.Unit != McAdressUnit.None)).ToList();
                    // Enumerable.Range(1, k) yields k items, so exactly as many blanks are added
                    // as rows were dropped. A row with an address but no name is dropped and comes
                    // back as a fresh blank, losing its bit settings.
                    addrs.AddRange(Enumerable.Range(1, PmcAddresses.Count - addrs.Count).Select(_ => CreateEmptyPcmAddress()));
                    PmcAddresses = addrs;
                    // Exactly 10 PmcAddrData slots are read and written, matching the 10 rows the
                    // constructor creates. The list must never hold fewer than 10 entries, or the
                    // index goes out of range.
                    for (int n = 0; n < 10; n++)
                    {
                        var addr = PmcAddresses[n];
                        var sec = "PmcAddrData" + (n + 1).ToString();
                        ini.SetValue(sec + ".AddressName", addr.AddressNo);
                        ini.SetValue(sec + ".Name", addr.Name);
                        // Written as an integer to match the cast on the read side.
                        ini.SetValue(sec + ".Unit", (int)addr.Unit);
                        ini.SetValue(sec + ".Bit", addr.Bit);
                        ini.SetValue(sec + ".BitEnabled", addr.BitEnabled);
                    }
                    ini.SetValue("PmcAddressDec", PmcAddressDec);
                    ini.SetValue("PmcDataEnabled", PmcDataEnabled);
                    ini.SetValue("NewMultiMcEnabled", NewMultiMcEnabled);
                    ini.SetValue("FanucLoadTorqueType", FanucLoadTorqueType);
                    return true;
                });
                // From here on, settings are registered one property at a time with a default
                // value, while AddConfig hands a nested object its own named part of the INI.
                ret.Add(x => x.MachineMakerCountry, CountryType.Japan);
                ret.AddConfig(MacroValueNotification, "MacroValueNotification");
                ret.Add(x => x.CsvAlarmEnabled, false);
                ret.Add(x => x.ForceDisableBackup, false);
                // Fanuc is written under its own section, separate from "MC".
                ret.AddSection("FanucConfig");
                ret.AddConfig(Fanuc);
                // The wire-feed sections are registered inside an action so that each key 1 and 2
                // gets its own "WireFeedRateCalc\N" section and its own read and write pair.
                ret.AddAction(() =>
                {
                    foreach (var wireFeedRateCalc in WireFeedRateCalcs)
                    {
                        ret.AddSection("WireFeedRateCalc\\{0}".FormatStr(wireFeedRateCalc.Key));
                        ret.AddRead(() =>
                        {
                            return wireFeedRateCalc.Value.Read(ret.Ini);
                        });
                        ret.AddWrite(() =>
                        {
                            return wireFeedRateCalc.Value.Write(ret.Ini, ret.All);
                        });
                    }
                });
                // These four registrations follow the wire-feed action and come before the switch
                // back to "MC" below.
                ret.Add(x => x.TargetMcSystemNo, 0);
                ret.Add(x => x.AiAlarmMacroWriteEnabled, false);
                ret.Add(x => x.AiAlarmMacroNo, 0);
                ret.Add(x => x.BlockNoResetRowNo, 50);
                // Switches back to the "MC" section, because the settings added after this line
                // live there and not under WireFeedRateCalc.
                ret.AddSection(ConfigSectionName);
                ret.AddConfig(McPower, nameof(McPower));
                ret.Add(x => x.AtcPrograms, new List<string>());
                ret.Add(x => x.CutTorquePmcConvValue, 0.0);
                ret.AddConfig(PmcValueAlarm, nameof(PmcValueAlarm));
                ret.Add(x => x.MultiCutEndEnabled, false);
                ret.Add(x => x.FirstCutEndType, CutEndType.CuttingRoutine);
                ret.Add(x => x.SecondCutEndType, CutEndType.ProgramEnd);
                ret.AddConfig(PmcValueWorkId, nameof(PmcValueWorkId));
                ret.AddConfig(McMacroValuePartsNo, nameof(McMacroValuePartsNo));
                return ret;
            }
        }

        protected override bool ReadInner(IniBase ini)
        {
            // Each read builds a fresh flow, so the closures always bind to this instance's
            // current collections.
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        public void RefreshMcType()
        {
            // When the major type has no machine-type support, the type is always cleared.
            if (Config.MajorType.McTypeSupport().Not())
            {
                McInfo.McType = "";
                return;
            }
            // When a machine type is supported but not required, whatever value is stored is kept
            // as it is.
            if (Config.MajorType.McTypeMust().Not())
            {
                return;
            }
            // A stored type equal to the default is cleared so that it can be chosen again from
            // the service list below.
            if (McInfo.McType == Config.MajorType.DefaultMcType())
            {
                McInfo.McType = "";
            }
            // Any other non-blank type is kept as it is.
            if (McInfo.McType.IsNullOrWhiteSpace().Not())
            {
                return;
            }
            var mcTypes = new List<string>();
            // With no service connection, the service is not queried at all and the default type
            // is used.
            if (KMLL.Program.Service.IsConnected)
            {
                mcTypes = GetMcTypes();
            }
            if (mcTypes.IsNullOrEmpty())
            {
                mcTypes = List.New(Config.MajorType.DefaultMcType());
            }
            // The first entry wins. For example, a stored default type with the service offering
            // "A" and "B" becomes "A"; with nothing offered it stays the default.
            McInfo.McType = mcTypes.FirstOrDefault("");
        }

        public void ResetCutGs()
        {
            // A new list object is assigned with 45 values in total across the four groups.
            CutGs = new List<double> { 1, 2, 2.1, 2.2, 2.3, 2.4, 3, 3.1, 3.2, 3.3, 3.4 };
            CutGs.AddRange(new List<double> { 70, 70.7, 71, 71.7, 72, 72.7, 73, 73.7, 74, 74.7, 75, 75.7, 76, 76.7 });
            CutGs.AddRange(new List<double> { 77, 78, 79, 81, 81.1, 82, 83, 83.1, 83.5, 83.6, 84, 84.2, 84.3 });
            CutGs.AddRange(new List<double> { 85, 86, 87, 87.5, 87.6, 88, 89 });
        }

        /// <summary>
        /// Looks up spindle torque for a given rotation speed from the curve at targetIndex. If
        /// that curve is missing or empty it falls back to curve 0, and it returns 0 when neither
        /// has points.
        /// </summary>
        public double TorqueFromMainAxisRev(int mainAxisRev, int targetIndex)
        {
            // Both the requested slot and slot 0 are fetched first, so that an empty requested
            // curve can fall back to slot 0.
            var targetChara = AxisCharas.ValueOrDefault(targetIndex);
            var firstChara = AxisCharas.ValueOrDefault(0);
            var charas = targetChara?.Charas;
            if (charas.IsNullOrEmpty())
            {
                charas = firstChara?.Charas;
            }
            if (charas.IsNullOrEmpty())
            {
                return 0;
            }

            // 回転数・トルクとも対数上で補間する
            var logRevs = new List<double>();
            var logTorques = new List<double>();
            // A zero or negative speed or torque gives a non-finite log, which is stored as 0 and
            // so treated as 1 after the back-conversion.
            foreach (var chara in charas)
            {
                // Speed and torque are interpolated in log10 space, one log value per curve point,
                // with both lists kept in the same order as charas.
                var logRev = Math.Log10(chara.MainAxisRev.ToDbl());
                if (logRev.IsValue().Not())
                {
                    logRev = 0;
                }
                logRevs.Add(logRev);
                var logTorque = Math.Log10(chara.Torque);
                if (logTorque.IsValue().Not())
                {
                    logTorque = 0;
                }
                logTorques.Add(logTorque);
            }
            // A requested speed of 0 gives a non-finite log and is mapped to 0, which means it is
            // looked up as 1 rpm.
            var logTarget = Math.Log10(mainAxisRev);
            if (logTarget.IsValue().Not())
            {
                logTarget = 0;
            }
            // The interpolated log value is clamped at 0, so the result is never below 10^0 = 1
            // once any curve exists. For example, points (1000 rpm, 10) and (10000 rpm, 100) give
            // 31.6 at 3162 rpm.
            var logResult = Math.Max(Interpolation.Find(logRevs, logTorques, logTarget, 0, logRevs.LastIndex(), false), 0);
            var torque = Math.Pow(10, logResult);
            // Guards the power against an overflow to infinity, and returns 0 in that case.
            if (torque.IsValue().Not())
            {
                torque = 0;
            }
            return torque;
        }

        public void AddApcTypeAndNo(ApcAtcModalType type, double no)
        {
            // None is ignored. Duplicate entries are accepted here and removed later by
            // RemoveOverlap in Validate.
            if (type == ApcAtcModalType.None) return;
            ApcTypes.Add(type.Key() + no.ToString());
        }

        public (ApcAtcModalType, double) GetApcTypeAndNo(int index)
        {
            // Reads the list through the parent config's Mc rather than through this instance's
            // own property. An index past the end gives "", which returns NaN as the number.
            var str = Config.Mc.ApcTypes.ValueOrDefault(index, "");
            // The stored entry is a one-character type key followed by the number, as written by
            // AddApcTypeAndNo. For example, "M60" gives type M and the number 60. An empty entry
            // gives NaN.
            var type = str.ToCharArray().ValueOrDefault(0, ' ').CharToType();
            var no = str.IsNullOrWhiteSpace() ? double.NaN : str.Mid(1).ToDbl();
            return (type, no);
        }

        public void AddAtcTypeAndNo(ApcAtcModalType type, double no)
        {
            if (type == ApcAtcModalType.None) return;
            AtcTypes.Add(type.Key() + no.ToString());
        }

        public void AddMCodeOperation(OperationType type, double no)
        {
            // None is ignored, as in the ATC and APC helpers.
            if (type == OperationType.None) return;
            // Only the first operation registered for an M-code is kept; later ones are ignored.
            if (MCodeOperations.ContainsKey(no)) return;
            MCodeOperations.Add(no, type);
        }

        public (double, OperationType) GetMCodeOperationAndModal(int index)
        {
            // The index follows the dictionary's enumeration order. An index past the end gives
            // NaN with None.
            var pair = MCodeOperations.ToList().ValueOrDefault(index, new KeyValuePair<double, OperationType>(double.NaN, OperationType.None));
            return (pair.Key, pair.Value);
        }

        public (ApcAtcModalType, double) GetAtcTypeAndNo(int index)
        {
            // Same parsing as GetApcTypeAndNo, applied to the ATC list of the parent config's Mc.
            var str = Config.Mc.AtcTypes.ValueOrDefault(index, "");
            var type = str.ToCharArray().ValueOrDefault(0, ' ').CharToType();
            var no = str.IsNullOrWhiteSpace() ? double.NaN : str.Mid(1).ToDbl();
            return (type, no);
        }

        public MtType FocasMtType
        {
            get
            {
                // Any machining type maps to NC and every other type maps to LATHE.
                return McInfo.FocusType.StrToMtType().IsMachining()
                    ? MtType.NC : MtType.LATHE;
            }
            set
            {
                // Writes only on a real change, because the getter folds every machining type into
                // NC.
                if (FocasMtType == value) return;
                McInfo.FocusType = value.MtTypeToStr();
            }
        }

        public double MaxMainAxisRev
        {
            get
            {
                try
                {
                    // Gives -1 when there are no slots, and each empty slot counts as -1. For
                    // example, slot curves with maxima 6000 and empty give 6000.
                    return AxisCharas.Count <= 0 ? -1 : AxisCharas.Max(x => x.Charas.Count <= 0 ? -1 : x.Charas.Max(y => y.MainAxisRev));
                }
                catch(Exception ex)
                {
                    // Any exception is logged and the property still answers -1.
                    KMLL.Program.SetErr(ex);
                    return -1;
                }
            }
        }

        public TNcConfig GetNcConfig<TNcConfig>(NcLibBase ncLib) where TNcConfig : NcLibConfigBase, new()
        {
            // A null ncLib looks up the key "", and a missing entry leaves s empty.
            var s = NcLibConfigs?.ValueOrDefault(ncLib?.DllGuid ?? "");
            var ret = new TNcConfig();
            if (s.IsNullOrEmpty())
            {
                // With no stored string the caller gets a new default object, and Validate is not
                // run on it.
                return ret;
            }
            ret.FromLoggerConfigString(s);
            // A parsed configuration is validated before it is returned, so callers see values
            // already corrected.
            ret.Validate();
            return ret;
        }

        public void SetNcConfig<TNcConfig>(NcLibBase ncLib, TNcConfig ncConfig) where TNcConfig : NcLibConfigBase, new()
        {
            // The object is validated before it is serialised, so the stored string holds
            // corrected values. The indexer overwrites any existing entry for the same plugin
            // GUID.
            ncConfig.Validate();
            var s = ncConfig.ToLoggerConfigString();
            NcLibConfigs[ncLib.DllGuid] = s;
        }

        public int WireFeedRateCalcMaxCount { get { return 7; } }

        int IMcConfig.BlockProcessType
        {
            get
            {
                // The interface exposes the enum as its integer value.
                return BlockProcessType.ToInt();
            }
        }

        IMcPowerConfig IMcConfig.McPower => McPower;

        IPmcValueAlarmConfig IMcConfig.PmcValueAlarm => PmcValueAlarm;

        IPmcValueWorkIdConfig IMcConfig.PmcValueWorkId => PmcValueWorkId;

        public void SetNewMc()
        {
            // Throws before any change is made when the service refuses another machine.
            CheckMachineLimit();
            // Only MajorType is carried over. Every other McInfo field starts from MachineInfo
            // defaults, with company and country taken from the service.
            var mcInfo = new MachineInfo();
            mcInfo.MajorType = McInfo.MajorType;
            mcInfo.Company = KMLL.Program.Service.UserCompany;
            mcInfo.Country = KMLL.Program.Service.UserCountry;
            McInfo = mcInfo;
            SetNewMcId();
        }

        public void SetNewMcId()
        {
            // Format "N" gives 32 hex digits with no hyphens.
            McInfo.McId = Guid.NewGuid().ToString("N");
        }

        private void CheckMachineLimit()
        {
            if (KMLL.Program.Service.CheckMcAddable().Not())
            {
                KMLL.Program.ThrowException(ResStr(26));
            } 
        }

        /// <summary>
        /// string.Equals compares ordinally, so the GUID must match exactly, including the case of
        /// its letters.
        /// </summary>
        public bool IsOsp => 
            NcLibGuid.Equals("5906F7F0-581C-4218-830D-9A1ABE8C5CDA");

        public bool MacroValueNotificationEnabled
        {
            get
            {
                // The same condition as IsFanuc: notification is offered only without a plugin.
                return IsFanuc;
            }
        }

        private static string ResStr(int no)
        {
            // Message texts are looked up by this class's name and a number.
            return KMLL.Program.ResStr.Get(nameof(McConfig), no);
        }

        public void ValidateMcInfo()
        {
            string errMsg;
            // CheckMcInfo fills errMsg, which is inserted into message 22 before the exception is
            // thrown.
            if (McInfo.CheckMcInfo(out errMsg, false).Not())
            {
                KMLL.Program.ThrowException(ResStr(22).FormatStr(errMsg));
            }
        }

        public override void Validate()
        {
            // Runs with no maker list, so the maker-matching step inside the plugin block is
            // skipped.
            Validate(null);
        }

        public void Validate(IList<MachineMaker> makers)
        {
            // The plugin block runs only once plugins are initialised, so an earlier Validate call
            // leaves NcLibGuid unchecked.
            if (Config != null && Config.Mc != null && KMLL.Program.Logger.NcPluginInitialized)
            {
                //本機の id-list内で NcLib.Guid と一致しているかを判定
                NcLibGuid = NcLibGuids.ToList(x => x.Value).ValidateValue(NcLibGuid);
                //一致するGuidが無い時の判定
                var ncLib = KMLL.Program.Logger.GetNcPlugin(NcLibGuid);
                // Without a plugin the maker and controller matching below is skipped, but the
                // shared checks after this block still run.
                if (ncLib == null)
                {
                    KMLL.Program.AddLog(MethodInfoLiteMixIn.Method(this), $"ncLib == null  {nameof(NcLibGuid)}={NcLibGuid}", true);
                }
                else
                {
                    var controllerGuiCategorizationInfos = ncLib.GetNcCategorizationInfos();

                    // The first lookup needs both the maker code and the controller GUI code of
                    // McInfo to match.
                    var controllerGuiCategorizationInfo =
                        controllerGuiCategorizationInfos.FirstOrDefault(x => x.MakerCode == McInfo.MachineMakerCode
                            && x.ControllerGuiCode == McInfo.ControllerGuiCode);

                    //設定情報が無かった時にDefault情報を検索させる
                    if (controllerGuiCategorizationInfo == null && McInfo.MachineMakerCode.IsNullOrEmpty())
                    {
                        controllerGuiCategorizationInfo = KMLL.Program.Logger.GetNcPlugin(NcLibGuid).GetDefaultNcCategorizationInfo();
                    }

                    //検索条件成立時の情報取得
                    if (controllerGuiCategorizationInfo != null)
                    {
                        McInfo.MachineMakerCode = controllerGuiCategorizationInfo.MakerCode;
                        McInfo.ControllerGuiCode = controllerGuiCategorizationInfo.ControllerGuiCode;
                        McInfo.ControllerGuiName = controllerGuiCategorizationInfo.ControllerGuiName;
                    }

                    // Maker matching needs a non-empty list; it keeps the current maker code when
                    // it is valid and otherwise takes the first valid maker.
                    if (makers.IsNullOrEmpty().Not())
                    {
                        var machineMakers = MachineInfoMixin.ValidMachineMakers(McInfo, makers);
                        var machineMaker = machineMakers.FirstOrDefault(x => x.MakerCode == McInfo.MachineMakerCode)
                            ?? machineMakers.FirstOrDefault();
                        if (machineMaker != null)
                        {
                            McInfo.MachineMakerCode = machineMaker.MakerCode;
                            McInfo.MachineMakerName = machineMaker.Names.Current;
                        }
                    }

                    // The maker, then the controller GUI, then the plugin GUID are narrowed in
                    // turn. Each step falls back to the first candidate when the current value is
                    // not found.
                    controllerGuiCategorizationInfos = MachineInfoMixin.NcCategorizationInfosByMaker(McInfo);

                    controllerGuiCategorizationInfo =
                        controllerGuiCategorizationInfos.FirstOrDefault(x => x.ControllerGuiCode == McInfo.ControllerGuiCode);
                    if (controllerGuiCategorizationInfo == null)
                    {
                        controllerGuiCategorizationInfo = controllerGuiCategorizationInfos.FirstOrDefault();
                    }
                    if (controllerGuiCategorizationInfo != null)
                    {
                        McInfo.ControllerGuiCode = controllerGuiCategorizationInfo.ControllerGuiCode;
                        McInfo.ControllerGuiName = controllerGuiCategorizationInfo.ControllerGuiName;
                    }

                    controllerGuiCategorizationInfos = MachineInfoMixin.NcCategorizationInfosByControllerGui(McInfo);
                    controllerGuiCategorizationInfo =
                        controllerGuiCategorizationInfos.FirstOrDefault(x => x.DllGuid == NcLibGuid);
                    if (controllerGuiCategorizationInfo == null)
                    {
                        controllerGuiCategorizationInfo = controllerGuiCategorizationInfos.FirstOrDefault();
                    }
                    if (controllerGuiCategorizationInfo != null)
                    {
                        // The plugin GUID can change here to the first plugin listed for the
                        // chosen controller GUI.
                        NcLibGuid = controllerGuiCategorizationInfo.DllGuid;
                    }
                    var ncLib2 = KMLL.Program.Logger.GetNcPlugin(NcLibGuid);
                    if (ncLib2 != null)
                    {
                        // Uses the plugin that results from the narrowing above, which may differ
                        // from ncLib.
                        McInfo.MachineMaker = ncLib2.Name;
                    }
                }
            }

            // Runs whether or not the plugin block ran, so McInfo always carries the final GUID.
            McInfo.NcLibGuid = NcLibGuid;
            // Clamped to 0 to 65535.
            Port = PortRange.ValidateValue(Port);
            foreach (var p in Adrs)
            {
                // Each address is validated with its own item key.
                p.Value.Validate(p.Key);
            }
            McInfo.Validate();
            //カット終わりタイプ
            CutEndType = CutEndTypes.ValidateValue(CutEndType);
            FirstCutEndType = CutEndTypes.ValidateValue(FirstCutEndType);
            SecondCutEndType = CutEndTypes.ValidateValue(SecondCutEndType);
            // RemoveOverlap drops duplicate G codes, and the result is assigned back to CutGs.
            CutGs = CutGs.RemoveOverlap();
            LoadMeterPrmNum = LoadMeterPrmNumRange.ValidateValue(LoadMeterPrmNum);
            if (McInfo.FocusType.IsNullOrEmpty())
            {
                McInfo.FocusType = MtTypes.First().MtTypeToStr();
            }
            // Torque monitoring is forced off for any major type other than MachiningCenter,
            // including when McInfo is null.
            if (McInfo?.MajorType != MachineMajorType.MachiningCenter)
            {
                TorqueEnable = false;
            }

            // The curve points are sorted by speed because the log interpolation walks them in
            // order.
            Charas.InsertSort((x, y) => x.MainAxisRev.CompareTo(y.MainAxisRev));
            foreach (var chara in Charas)
            {
                chara.Validate();
            }
            for (int i = 0; i < AxisCharas.Count; i++)
            {
                // Axis 0 is always enabled. Axis 1 is enabled only when the second curve is
                // allowed and actually has data.
                AxisCharas[i].Enabled = (i != 1) || ((i == 1) && TorqueChara2Enabled && AxisCharas[i].HasTorqueChara);
                AxisCharas[i].Validate();
            }

            foreach (var chara in AxisCharas)
            {
                chara.Validate();
            }
            // Duplicate ATC and APC codes added through the Add helpers are removed here.
            ApcTypes = ApcTypes.RemoveOverlap();
            AtcTypes = AtcTypes.RemoveOverlap();
            // PMC data reading is likewise forced off outside MachiningCenter.
            if (McInfo?.MajorType != MachineMajorType.MachiningCenter)
            {
                PmcDataEnabled = false;
            }
            foreach (var cfg in WireFeedRateCalcs.Values) { cfg.Validate(); }
            // The country is checked against the maker list and the maker code, then copied into
            // McInfo.
            MachineMakerCountry = CountryTypeMixin.Validate(MachineMakerCountry, makers, McInfo.MachineMakerCode);
            McInfo.MachineMakerCountry = MachineMakerCountry;

            Fanuc.Validate();
            // Copied from McInfo on each validation, so Fanuc follows the current machine info.
            Fanuc.GetPgIsMapps = McInfo.GetPgIsMapps;
            MacroValueNotification.Validate(this);
            if (McInfo.McType.IsNullOrEmpty())
            {
                McInfo.McType = "";
            }
            // A single-system machine always uses system 0.
            if (IsMultiMc.Not())
            {
                TargetMcSystemNo = 0;
            }
            // The macro number is clamped to the range reported by the plugin. When no plugin is
            // loaded the range is default.
            AiAlarmMacroNo = MacroVariablesRange.ValidateValue(AiAlarmMacroNo);
            BlockNoResetRowNo = BlockNoResetRowRange.ValidateValue(BlockNoResetRowNo);
            for (int i = 0; i < AtcPrograms.Count; i++)
            {
                var name = AtcPrograms[i];
                if (!name.IsNullOrWhiteSpace())
                {
                    // Converts full-width characters to narrow ones, so that
                    // ValidateAtcProgramNames can accept names typed in wide form.
                    name = Strings.StrConv(name, VbStrConv.Narrow, 0);
                    AtcPrograms[i] = name;
                }
            }
            McPower.Validate();
            // The CSV alarm switch is forced off for the CSV-group major types.
            if (McInfo?.MajorType.IsCsvGroup() == true)
            {
                CsvAlarmEnabled = false;
            }
            PmcValueAlarm.Validate();
            PmcValueWorkId.Validate();
            McMacroValuePartsNo.Validate();
        }

        public void ValidateTorque()
        {
            // Nothing is checked while torque monitoring is off.
            if (TorqueEnable.Not()) return;
            // Only slot 0 must have curve points. An empty slot 1 is allowed.
            if (AxisCharas[0].Charas.Count <= 0)
            {
                KMLL.Program.ThrowException(ResStr(23));
            }
        }

        public void ValidateAll(IList<MachineMaker> makers = null)
        {
            // Validate runs first, so the checks below see values already clamped and reconciled.
            Validate(makers);
            // A machine without an id fails here, before any McInfo check.
            if (McInfo.McId.IsNullOrEmpty())
            {
                KMLL.Program.ThrowException(ResStr(21));
            }
            // Each remaining check throws on its first failure, so later checks do not run.
            McInfo.ValidateWelder();
            ValidateMcInfo();
            ValidateTorque();
            ValidateProcessEndMacroNo();
        }

        public void ValidateProcessEndMacroNo()
        {
            // The macro number is checked only when a macro-variable cut end is both possible and
            // selected.
            if (CanMacroProcessEnd && UseCutEndTypes.Contains(CutEndType.MacroVariable))
            {
                var ret = CheckProcessEndMacroNo();
                if (ret.Item1.Not())
                {
                    KMLL.Program.ThrowException(ret.Item2);
                }
            }
        }

        public void ValidateAtcProgramNames()
        {
            if (AtcPrograms.Count <= 0)
            {
                return;
            }

            // 半角の数値、半角の英大文字・小文字の他は格納させない
            Regex regex = new Regex("[^\\da-zA-Z]");
            var isValid = true;
            foreach (var atcProgram in AtcPrograms)
            {
                // Blank entries are skipped rather than rejected.
                if (atcProgram.IsNullOrWhiteSpace()) { continue; }
                // The first bad name is enough; the loop stops there.
                if (regex.IsMatch(atcProgram))
                {
                    isValid = false;
                    break;
                }
            }
            if (isValid.Not())
            {
                KMLL.Program.ThrowException(ResStr(27));
            }
        }

        public void AddAtcProgramName(string programName)
        {
            // The duplicate check uses the trimmed name, so " A" is not added when "A" exists.
            if (programName.IsNullOrWhiteSpace() || AtcPrograms.Contains(programName.Trim()))
            {
                return;
            }
            programName = programName.Trim();
            AtcPrograms.Add(programName);
        }

        public void ValidateHighSampling(HighSamplingConfig highSamplingConfig)
        {
            // A clash can exist only when both features write a macro.
            if (AiAlarmMacroWriteEnabled.Not() || highSamplingConfig.HighSpeedMeasMacroWriteEnabled.Not())
            {
                return;
            }
            // Both features may not write to the same macro number.
            if (highSamplingConfig.HighSpeedMeasMacroNo == AiAlarmMacroNo)
            {
                KMLL.Program.ThrowException(ResStr(30));
            }
        }

        private (bool, string) CheckProcessEndMacroNo()
        {
            if (EnabledNcLib)
            {
                // With a plugin, the plugin decides whether the text is a valid macro number and
                // supplies the message.
                return KMLL.Program.Logger.GetNcPlugin(NcLibGuid).CheckProcessEndMacroNo(ProcessEndMacroNum);
            }
            // Without a plugin, only the integer parse and the sign are checked.
            return CheckMacroNoForFanuc(ProcessEndMacroNum);
        }

        private static (bool, string) CheckMacroNoForFanuc(string macroStr)
        {
            // int.MinValue marks a value that cannot be parsed, which is reported separately from
            // a negative number.
            int no = macroStr.ToInt(int.MinValue);

            // The literal text "-2147483648" also equals the sentinel, so it is reported as
            // unparseable rather than as negative.
            if (no.Equals(int.MinValue))
            {
                return (false, ResStr(24));
            }
            if (no < 0)
            {
                return (false, ResStr(25));
            }
            // For example, "500" passes, "abc" gives message 24 and "-5" gives message 25.
            return (true, "");
        }

        public List<CutEndType> CutEndTypes
        {
            get
            {
                // The cut-end choices depend on the plugin. The macro and parts-count ends are
                // removed when the controller cannot support them.
                var ret = CutEndTypeMixIn.GetAll();
                if (CanMacroProcessEnd.Not())
                {
                    ret.Remove(CutEndType.MacroVariable);
                }
                if (CanPartsCountProcessEnd.Not())
                {
                    ret.Remove(CutEndType.CuttingPart);
                }
                return ret;
            }
        }

        public List<CutEndType> MultiCutEnd1Types
        {
            get
            {
                // Choices for FirstCutEndType. Its read default, CuttingRoutine, is in this list.
                return new List<CutEndType>
                {
                    CutEndType.CuttingRoutine,
                    CutEndType.MCode,
                    CutEndType.ChipBreak,
                };
            }
        }

        public List<CutEndType> MultiCutEnd2Types
        {
            get
            {
                // Choices for SecondCutEndType. Its read default, ProgramEnd, is in this list.
                return new List<CutEndType>
                {
                    CutEndType.ProgramEnd,
                    CutEndType.KeyOperation,
                    CutEndType.ExternalSignal,
                };
            }
        }
    }
}

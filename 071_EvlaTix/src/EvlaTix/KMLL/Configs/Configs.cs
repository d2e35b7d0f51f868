/*
 * Defines settings sections that are saved to and loaded from INI data through an IniFlow, which
 * each ConfigBase subclass rebuilds on every access to map its properties to keys and default
 * values. ReadInner and WriteInner hand the work to that flow. Validate pads lists to fixed
 * lengths and brings numbers into range. The ValidateAll and ValidatePgRowRange methods check
 * rules that span several fields and report failures through Program.ThrowException with numbered
 * resource strings. SupportMultiWorkConfig owns a large-table section, a multi-palette section and
 * an added-device section, and the first two hold a reference back to it, so their Valid flags and
 * list lengths follow its WorkType and MountNum.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using Ralvero.Common;
using Ralvero.Common.Helpers;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KML;
using EvlaTix.KMLib;
using EvlaTix.KMLL;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMLL.Configs
{
    /////////////////////////////////////////////////////////////////

    public class PersonIdResetConfig : ConfigBase
    {
        /////////////////////////////////////////////////////////////////

        public bool Enabled { get; set; } = false;
        /// <summary>
        /// Daily times for the person ID reset. InvalidTime (-1 s) marks an unused slot, and
        /// Validate keeps the list at TimeCount entries.
        /// </summary>
        public List<TimeSpan> Times { get; set; } = new List<TimeSpan>();

        /////////////////////////////////////////////////////////////////

        private IniFlow<PersonIdResetConfig> Flow
        {
            get
            {
                // The flow is built again on each get, so its property selectors always bind to
                // this instance. Times falls back to DefaultTimes when the INI has no value.
                var x = new IniFlow<PersonIdResetConfig>(this);
                x.Add(c => c.Enabled, false);
                x.Add(c => c.Times, DefaultTimes);
                return x;
            }
        }
        protected override bool ReadInner(IniBase ini) { return Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }
        public override void Validate()
        {
            // Brings Times to TimeCount (4) entries and fills new slots with InvalidTime. For
            // example, a read list [7:50, 19:50] becomes [7:50, 19:50, -1s, -1s].
            Times.Resize(TimeCount, InvalidTime);
            foreach (int i in Times.Indexes())
            {
                // The sentinel is skipped on purpose. -1 s lies below TimeRange, so validating it
                // would turn it into an in-range time and lose the unused marker.
                if (Times[i] != InvalidTime)
                {
                    Times[i] = TimeRange.ValidateValue(Times[i]);
                }
            }
        }

        /////////////////////////////////////////////////////////////////

        public Range<TimeSpan> TimeRange => new Range<TimeSpan>(0.Day(), 1.Day() - 1.Sec());
        public TimeSpan InvalidTime => -1.Sec();
        private int TimeCount => 4;
        /// <summary>
        /// By default two slots are active (7:50 and 19:50) and the other two are unused.
        /// </summary>
        private List<TimeSpan> DefaultTimes => 
            List.New("7:50".ToTimeSpan(), "19:50".ToTimeSpan(), InvalidTime, InvalidTime);

        /////////////////////////////////////////////////////////////////

        public string GetTimeStr(int index)
        {
            // An unused slot is shown as an empty string. The index must be inside Times, which is
            // four long once Validate has run.
            if (Times[index] != InvalidTime)
            {
                return Times[index].ToHHMM(false);
            }
            return "";
        }
        public void SetTimeStr(int index, string time)
        {
            // Text that ToTimeSpan cannot convert falls back to InvalidTime, so clearing the field
            // in the UI marks the slot as unused.
            Times[index] = time.ToTimeSpan(InvalidTime);
        }

        /////////////////////////////////////////////////////////////////
    }

    ////////////////////////////////////////////////////////////////////////////////
    //////////////////// PGコメント指示設定 ////////////////////////////////////////
    ////////////////////////////////////////////////////////////////////////////////

    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class PgCommentToInfoConfig : ConfigBase
    {
        public bool Enabled { get; set; } = false;
        /// <summary>
        /// Holds one PG row number for each CommentToInfoType. The keys come from the constructor
        /// and the Flow registers one INI entry per key.
        /// </summary>
        public Dictionary<CommentToInfoType, int> TargetPgRows { get; set; } = new Dictionary<CommentToInfoType, int>();

        public PgCommentToInfoConfig()
        {
            // Every type starts at row 0, so the dictionary holds a key for every type before Flow
            // enumerates the keys.
            TargetPgRows.Initialize(CommentToInfoTypeMixin.GetAll(), x => 0);
        }
        /// <summary>
        /// Allowed rows run from -1 to 999999. The range default of 1 is separate from the INI
        /// default of -1 that Flow uses.
        /// </summary>
        public Range<int> RowInputRange { get => new Range<int>(-1, 999999, defaultValue:1); }
        private IniFlow<PgCommentToInfoConfig> Flow
        {
            get
            {
                var x = new IniFlow<PgCommentToInfoConfig>(this);
                x.Add(c => c.Enabled, false);
                // Keys are copied with ToList before the loop. Each row is stored under
                // "TargetPgRows." plus the type's ConfigKey, with -1 when the key is absent. The
                // foreach variable is fresh on each pass, so each lambda captures its own type.
                foreach (var type in TargetPgRows.Keys.ToList())
                {
                    x.Add(c => c.TargetPgRows[type], "TargetPgRows."+ type.ConfigKey(), -1);
                }
                return x;
            }
        }
        protected override bool ReadInner(IniBase ini)  { return Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }
        public void ValidatePgRowRange()
        {
            // When the feature is disabled, the stored rows are not checked at all.
            if (Enabled.Not()) return;

            foreach(var(type, row) in TargetPgRows)
            {
                // The first row outside -1..999999 throws resource message 1, so later rows are
                // not examined.
                if(RowInputRange.Contains(row).Not())
                {
                    Program.ThrowException(ResStr(1));
                }
            }
        }
        static string ResStr(int no)
        {
            // Messages are looked up by class name and message number in the program's resource
            // strings.
            return Program.ResStr.Get(nameof(PgCommentToInfoConfig), no);
        }
    }

    ////////////////////////////////////////////////////////////////////////////////
    //////////////////// 感知ツール（センシング子） ////////////////////////////////
    ////////////////////////////////////////////////////////////////////////////////

    public class SensingToolConfig : ConfigBase
    {
        /////////////////////////////////////////////////////////////////

        public bool Use { get; set; } = false;
        public string ExeFileName { get; set; } = "";
        public int ComPortNo { get; set; }
        /// <summary>
        /// Each item links a tool number to a tool name. The list is saved as its own section list
        /// named "Items".
        /// </summary>
        public List<SensingToolItemConfig> Items { get; set; } = new List<SensingToolItemConfig>();
        public bool UseToolNoForJudge { get; set; } = true;

        /////////////////////////////////////////////////////////////////

        private IniFlow<SensingToolConfig> Flow
        {
            get
            {
                var x = new IniFlow<SensingToolConfig>(this);
                x.Add(c => c.Use, false);
                x.Add(c => c.ExeFileName, "");
                // The property starts at 0, but a missing INI key reads as port 1.
                x.Add(c => c.ComPortNo, 1);
                x.AddConfigList<SensingToolItemConfig>(Items, nameof(Items));
                x.Add(c => c.UseToolNoForJudge, true);
                return x;
            }
        }
        protected override bool ReadInner(IniBase ini) { return Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }
        public override void Validate()
        {
            // Drops every item that has an invalid tool number or a blank name, so items left
            // empty in an editor disappear. Each remaining item is then validated.
            Items = 
                Items.Where(x => x.ToolNo != ToolHelper.InvalidNo && x.ToolName.IsNotWhiteSpace()).ToList();
            foreach (var x in Items)
            {
                x.Validate();
            }
        }
        public void ValidateAll()
        {
            // Filtering runs first. After that, enabling the tool with no executable name throws
            // resource message 1.
            Validate();
            if (Use && ExeFileName.IsNullOrWhiteSpace())
            {
                Program.ThrowException(ResStr(1));
            }
        }
        public SensingToolItemConfig Get(SensingToolSetting setting)
        {
            // Returns the first item whose ToolNo matches the setting, or null when none matches.
            // Duplicate tool numbers are not rejected, so a later duplicate is never returned.
            return Items.FirstOrDefault(x => x.ToolNo == setting.ToolNo);
        }

        /////////////////////////////////////////////////////////////////

        public static int MaxCount { get => 6; }

        /////////////////////////////////////////////////////////////////

        static string ResStr(int no)
        {
            return Program.ResStr.Get(nameof(SensingToolConfig), no);
        }
    }

    ////////////////////////////////////////////////////////////////////////////////

    public class SensingToolItemConfig : ConfigBase
    {
        /////////////////////////////////////////////////////////////////

        public string ToolNoStr 
        {
            get
            {
                // Text view of ToolNo for editing. InvalidNo shows as an empty string.
                return ToolNo != ToolHelper.InvalidNo ? ToolNo.ToString() : "";
            }
            set
            {
                // Text that cannot be parsed stores InvalidNo, which makes
                // SensingToolConfig.Validate drop the item later.
                ToolNo = value.ToInt(ToolHelper.InvalidNo);
            }
        }
        public int ToolNo { get; set; } = ToolHelper.InvalidNo;
        public string ToolName { get; set; } = "";

        /////////////////////////////////////////////////////////////////

        private IniFlow<SensingToolItemConfig> Flow
        {
            get
            {
                var x = new IniFlow<SensingToolItemConfig>(this);
                x.Add(c => c.ToolNo, ToolHelper.InvalidNo);
                x.Add(c => c.ToolName, "");
                return x;
            }
        }
        protected override bool ReadInner(IniBase ini) { return Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }

        /////////////////////////////////////////////////////////////////
    }

    ////////////////////////////////////////////////////////////////////////////////
    //////////////////// 多品種混流対応 ////////////////////////////////////////////
    ////////////////////////////////////////////////////////////////////////////////

    public static class MultiWorkTypeMixIn
    {
        public static List<MultiWorkType> GetAll() => Info.GetAll();
        public static string Name(this MultiWorkType type) => Info[type].GetName();
        /// <summary>
        /// Both enum name tables are read from the SupportMultiWorkConfig section of the program
        /// resources.
        /// </summary>
        static EnumInfo<MultiWorkType> Info { get; } = new EnumInfo<MultiWorkType>(Program.ResStr, nameof(SupportMultiWorkConfig));
    }
    public static class MultiWorkPaletteJudgeTypeMixIn
    {
        public static List<MultiWorkPaletteJudgeType> GetAll() => Info.GetAll();
        public static string Name(this MultiWorkPaletteJudgeType type) => Info[type].GetName();
        static EnumInfo<MultiWorkPaletteJudgeType> Info { get; } = new EnumInfo<MultiWorkPaletteJudgeType>(Program.ResStr, nameof(SupportMultiWorkConfig));
    }

    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class SupportMultiWorkConfig : ConfigBase
    {
        /////////////////////////////////////////////////////////////////

        public bool Enabled { get; set; } = false;
        public MultiWorkType WorkType { get; set; }
        public int MountNum { get; set; }
        public int SkipMacroVar { get; set; }
        public List<int> SubPrgMacroVars { get; set; } = new List<int>();
        /// <summary>
        /// Only the first MountNum variables are active. With MountNum 3 and ten stored values,
        /// this returns the first three.
        /// </summary>
        public List<int> ValidSubPrgMacroVars => SubPrgMacroVars.Take(MountNum).ToList();

        /////////////////////////////////////////////////////////////////

        public MultiWorkLargeTableTypeInfo LargeTable { get; set; }
        public MultiWorkMultiPaletteTypeInfo MultiPalette { get; set; }
        public MultiWorkSupportAddDeviceInfo AddDeviceInfo { get; set; } = new MultiWorkSupportAddDeviceInfo();
        public bool IsDebug { get; set; } = false;

        /////////////////////////////////////////////////////////////////

        public SupportMultiWorkConfig() 
        {
            // The two type sections are created before Clear and receive this object, so their
            // Valid and MountNum lookups read this configuration.
            LargeTable = new MultiWorkLargeTableTypeInfo(this);
            MultiPalette = new MultiWorkMultiPaletteTypeInfo(this);
            Clear();
        }
        private IniFlow<SupportMultiWorkConfig> Flow
        {
            get
            {
                var x = new IniFlow<SupportMultiWorkConfig>(this);
                x.Add(c => c.Enabled, false);
                x.Add(c => c.WorkType, MultiWorkType.LargeTable);
                x.Add(c => c.MountNum, 1);
                // A missing skip variable defaults to 500, the lowest allowed macro variable.
                x.Add(c => c.SkipMacroVar, MacroVarRange.Min);
                x.Add(c => c.SubPrgMacroVars);
                x.Add(c => c.IsDebug, false);
                // The three sub-sections are written as nested configurations and named after
                // their properties.
                x.AddConfig(LargeTable, nameof(LargeTable));
                x.AddConfig(MultiPalette, nameof(MultiPalette));
                x.AddConfig(AddDeviceInfo, nameof(AddDeviceInfo));
                return x;
            }
        }
        public override void Validate()
        {
            // The sections validate first because their Validate pads GrooveMacroVars and
            // PmcAddrsForTypeC to MountNumMax. The loop below indexes both lists.
            LargeTable.Validate();
            MultiPalette.Validate();

            // MountNum is clamped to 1..10 before the loop. This keeps the index inside the lists,
            // which are padded to length 10.
            MountNum = MountNumRange.ValidateValue(MountNum);
            SkipMacroVar = MacroVarRange.ValidateValue(SkipMacroVar);
            // Pads the sub-program variables to MountNumMax entries, with 500 as the filler.
            SubPrgMacroVars.Resize(MountNumMax, () => MacroVarRange.Min);
            // Only the first MountNum entries are range-checked and trimmed. Entries beyond that
            // stay as they were stored.
            foreach (int i in MountNum.Times())
            {
                SubPrgMacroVars[i]               = MacroVarRange.ValidateValue(SubPrgMacroVars[i]);
                LargeTable.GrooveMacroVars[i]    = MacroVarRange.ValidateValue(LargeTable.GrooveMacroVars[i]);
                MultiPalette.PmcAddrsForTypeC[i] = MultiPalette.PmcAddrsForTypeC[i].Trim();
            }
        }
        protected override bool ReadInner(IniBase ini) { return Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }
        public void ValidateAll()
        {
            Validate();
            LargeTable.ValidateAll();
            MultiPalette.ValidateAll();

            // Collects every macro variable in use. That is the skip variable, the active
            // sub-program variables, the groove variables only in LargeTable mode, and the TypeB
            // variable only in MultiPalette mode with TypeB. Any repeat throws message 6. For
            // example, skip 500 with sub-program variables [500, 501] gives 3 values but only 2
            // distinct ones.
            List<int> vars = new List<int>();
            vars.Add(SkipMacroVar);
            vars.AddRange(ValidSubPrgMacroVars);
            vars.AddRange(LargeTable.UsedMacroVars);
            vars.AddRange(MultiPalette.UsedMacroVars);
            if(vars.Count != vars.Distinct().Count())
            {
                Program.ThrowException(ResStr(6));
            }

            // The IP address is only checked when the added device is enabled. An empty address or
            // one that fails CheckIpBase throws message 7.
            if(AddDeviceInfo.Enabled)
            {
                var ip = AddDeviceInfo.IpAddress;
                if(ip.IsNullOrEmpty() || IPAddressHelper.CheckIpBase(ip).Not())
                {
                    Program.ThrowException(ResStr(7));
                }
            }
        }

        /////////////////////////////////////////////////////////////////

        public static int MountNumMax { get => 10; }
        public Range<int> MountNumRange => new Range<int>(1, MountNumMax);
        /// <summary>
        /// Static, so the sections share the same 500..999 bounds through SupportMultiWorkConfig.
        /// </summary>
        public static Range<int> MacroVarRange => new Range<int>(500, 999);

        /////////////////////////////////////////////////////////////////

        public static readonly string WorkDbFileName = "WorkDb.db";

        /////////////////////////////////////////////////////////////////

        static string ResStr(int no)
        {
            // Message numbers are shared with the multi-palette section, which uses 8 to 10 from
            // this same resource section.
            return Program.ResStr.Get(nameof(SupportMultiWorkConfig), no);
        }

        /////////////////////////////////////////////////////////////////
    }

    ////////////////////////////////////////////////////////////////////////////////

    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class MultiWorkLargeTableTypeInfo : ConfigBase
    {
        /////////////////////////////////////////////////////////////////

        public bool Valid => Config.WorkType == MultiWorkType.LargeTable;
        public int TableSizeX { get; set; }
        public int TableSizeY { get; set; }
        public int GrooveNum { get; set; }
        public int GroovePitch { get; set; }
        public List<int> GrooveMacroVars { get; set; } = new List<int>();
        /// <summary>
        /// Empty unless WorkType is LargeTable. Otherwise it holds the first MountNum groove
        /// variables. This keeps inactive grooves out of the duplicate check in
        /// SupportMultiWorkConfig.ValidateAll.
        /// </summary>
        public List<int> ValidGrooveMacroVars
        {
            get
            {
                if (Valid.Not()) return new List<int>();
                return GrooveMacroVars.Take(Config.MountNum).ToList();
            }
        }
        public List<int> UsedMacroVars => ValidGrooveMacroVars;

        /////////////////////////////////////////////////////////////////

        SupportMultiWorkConfig Config { get; }

        /////////////////////////////////////////////////////////////////

        public MultiWorkLargeTableTypeInfo(SupportMultiWorkConfig config)
        {
            // Config must be set before Clear, because Valid and ValidGrooveMacroVars read it.
            Config = config;
            Clear();
        }
        private IniFlow<MultiWorkLargeTableTypeInfo> Flow
        {
            get
            {
                var x = new IniFlow<MultiWorkLargeTableTypeInfo>(this);
                // When keys are missing, the table defaults to 5000 by 2000 with 20 grooves at a
                // pitch of 250.
                x.Add(c => c.TableSizeX, 5000);
                x.Add(c => c.TableSizeY, 2000);
                x.Add(c => c.GrooveNum, 20);
                x.Add(c => c.GroovePitch, 250);
                x.Add(c => c.GrooveMacroVars);
                return x;
            }
        }
        public override void Validate()
        {
            TableSizeX = TableSizeXRange.ValidateValue(TableSizeX);
            TableSizeY = TableSizeYRange.ValidateValue(TableSizeY);
            GrooveNum = GrooveNumRange.ValidateValue(GrooveNum);
            GroovePitch = GroovePitchRange.ValidateValue(GroovePitch);
            // Pads to MountNumMax entries with GrooveNumRange.Min as the filler.
            // SupportMultiWorkConfig.Validate then brings the active entries into the macro
            // variable range.
            GrooveMacroVars.Resize(SupportMultiWorkConfig.MountNumMax, () => GrooveNumRange.Min);
        }
        protected override bool ReadInner(IniBase ini) { return Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }
        public void ValidateAll()
        {
            if(Valid.Not()) return;
        }
        /// <summary>
        /// Each size and groove setting is clamped to 1..9999 or 1..999 in Validate.
        /// </summary>
        public Range<int> TableSizeXRange { get => new Range<int>(1, 9999); }
        public Range<int> TableSizeYRange { get => new Range<int>(1, 9999); } 
        public Range<int> GrooveNumRange { get => new Range<int>(1, 999); } 
        public Range<int> GroovePitchRange { get => new Range<int>(1, 999); } 
    }

    ////////////////////////////////////////////////////////////////////////////////

    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class MultiWorkMultiPaletteTypeInfo : ConfigBase
    {
        /////////////////////////////////////////////////////////////////

        public bool Valid => Config.WorkType == MultiWorkType.MultiPalette;
        public MultiWorkPaletteJudgeType JudgeType { get; set; }
        public string PmcAddrForTypeA { get; set; } = "";
        public int MacroVarForTypeB { get; set; }
        public List<string> PmcAddrsForTypeC { get; set; } = new List<string>();
        /// <summary>
        /// Holds entries only in MultiPalette mode with TypeC judging. It is then the first
        /// MountNum PMC addresses, and these are what ValidateAll checks.
        /// </summary>
        public List<string> ValidPmcAddrsForTypeC
        {
            get
            {
                if (Valid.Not()) return new List<string>();
                if (JudgeType != MultiWorkPaletteJudgeType.TypeC) return new List<string>();
                return PmcAddrsForTypeC.Take(Config.MountNum).ToList();
            }
        }
        /// <summary>
        /// Contributes the single TypeB macro variable to the owner's duplicate check, and only in
        /// MultiPalette mode with TypeB judging.
        /// </summary>
        public List<int> UsedMacroVars 
        {
            get
            {
                if (Valid.Not()) return new List<int>();
                if (JudgeType != MultiWorkPaletteJudgeType.TypeB) return new List<int>();
                return new List<int>() { MacroVarForTypeB };
            }
        }

        /////////////////////////////////////////////////////////////////

        SupportMultiWorkConfig Config { get; }

        /////////////////////////////////////////////////////////////////

        public MultiWorkMultiPaletteTypeInfo(SupportMultiWorkConfig config) 
        {
            // Config is set before Clear, since the Valid-based properties read the owning
            // configuration.
            Config = config;
            Clear(); 
        }
        private IniFlow<MultiWorkMultiPaletteTypeInfo> Flow
        {
            get
            {
                var x = new IniFlow<MultiWorkMultiPaletteTypeInfo>(this);
                x.Add(c => c.JudgeType, MultiWorkPaletteJudgeType.TypeA);
                x.Add(c => c.PmcAddrForTypeA, "");
                // A missing TypeB variable defaults to 500, the lowest allowed macro variable.
                x.Add(c => c.MacroVarForTypeB, SupportMultiWorkConfig.MacroVarRange.Min);
                x.Add(c => c.PmcAddrsForTypeC);
                return x;
            }
        }
        public override void Validate()
        {
            PmcAddrForTypeA = PmcAddrForTypeA.Trim();
            MacroVarForTypeB = SupportMultiWorkConfig.MacroVarRange.ValidateValue(MacroVarForTypeB);
            // Pads to MountNumMax entries with empty strings, so the owner's loop can trim by
            // index.
            PmcAddrsForTypeC.Resize(SupportMultiWorkConfig.MountNumMax, () => "");
        }
        protected override bool ReadInner(IniBase ini) { return Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }
        public void ValidateAll()
        {
            if (Valid.Not()) return;
            // TypeA judging needs a PMC address and throws message 8 when it is blank.
            if (JudgeType == MultiWorkPaletteJudgeType.TypeA && PmcAddrForTypeA.IsNullOrWhiteSpace())
            {
                Program.ThrowException(ResStr(8));
            }
            // Every active TypeC address must contain a dot. Padding entries count too. With
            // MountNum 2 and ["R100.0", ""], the empty entry throws message 9.
            if(ValidPmcAddrsForTypeC.Any(x => x.Contains(".").Not()))
            {
                Program.ThrowException(ResStr(9));
            }
            // Active TypeC addresses must be unique and throw message 10 otherwise. This runs
            // after the dot check, so only addresses with dots reach it.
            if (ValidPmcAddrsForTypeC.Count != ValidPmcAddrsForTypeC.Distinct().Count())
            {
                Program.ThrowException(ResStr(10));
            }
        }
        static string ResStr(int no)
        {
            // Uses the SupportMultiWorkConfig resource section, which matches the numbering its
            // messages share with the owner.
            return Program.ResStr.Get(nameof(SupportMultiWorkConfig), no);
        }
    }

    ////////////////////////////////////////////////////////////////////////////////

    [TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class MultiWorkSupportAddDeviceInfo : ConfigBase
    {
        /////////////////////////////////////////////////////////////////

        public bool Enabled { get; set; } = false;
        public string IpAddress { get; set; } = "";
        public int Port { get; set; }
        public int EtherFlagNo { get; set; } = 1;
        public bool IsDebug { get; set; } = false;

        /////////////////////////////////////////////////////////////////

        public Range<int> EtherFlagNoRange { get => new Range<int>(1, 64); }

        /////////////////////////////////////////////////////////////////

        private IniFlow<MultiWorkSupportAddDeviceInfo> Flow
        {
            get
            {
                var x = new IniFlow<MultiWorkSupportAddDeviceInfo>(this);
                // When keys are missing, the device is off, uses port 40001 and Ether flag 1, and
                // gets the IP default shown. The Port property itself starts at 0 until it is
                // read.
                x.Add(c => c.Enabled, false);
                x.Add(c => c.IpAddress, "192.168.0.100");
                x.Add(c => c.Port, 40001);
                x.Add(c => c.EtherFlagNo, 1);
                x.Add(c => c.IsDebug, false);
                return x;
            }
        }
        protected override bool ReadInner(IniBase ini) { return Flow.Read(ini); }
        protected override bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }
    }
}

using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib;

namespace EvlaTix.KMV.DataShareFuncs.ShareConfigs
{
    /// <summary>The cut result screen's share file: its cut (BeginDate, the first of McIds) and tool</summary>
    internal class CutResultFormShareConfig : DataShareConfigBase, IShareCutResultInfo
    {
        protected override TargetFormType DefaultTargetType => TargetFormType.CutResult;
        public DateTime BeginDate { get; set; }
        public int ToolNo { get; set; } = -1;
        public string McId => McIds.FirstOrDefault();

        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not()) return false;
            ini.Section = "General";
            BeginDate = new DateTime(ini.GetValue(nameof(BeginDate), 0L));
            ToolNo = ini.GetValue(nameof(ToolNo), -1);
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not()) return false;
            ini.Section = "General";
            ini.SetValue(nameof(BeginDate), BeginDate.Ticks);
            ini.SetValue(nameof(ToolNo), ToolNo);
            return true;
        }
    }

    /// <summary>The time chart's share file: its load result settings (machines, dates)</summary>
    internal class TimeChartShareConfig : DataShareConfigBase
    {
        protected override TargetFormType DefaultTargetType => TargetFormType.TimeChart;
        public LoadResultConfig LoadConfig { get; } = new LoadResultConfig();

        protected override bool ReadInner(IniBase ini) => base.ReadInner(ini) && LoadConfig.ReadChild(ini, nameof(LoadConfig));

        protected override bool WriteInner(IniBase ini, bool all) => base.WriteInner(ini, all) && LoadConfig.WriteChild(ini, all, nameof(LoadConfig));
    }

    /// <summary>The bulletin board's share file (a plug-in's view): the page's Url</summary>
    internal class BbsShareConfig : DataShareConfigBase
    {
        protected override TargetFormType DefaultTargetType => TargetFormType.BbsInfoMaintenance;
        public string Url { get; set; } = "";

        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not()) return false;
            Url = ini.GetValue(nameof(Url), "");
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not()) return false;
            ini.SetValue(nameof(Url), Url);
            return true;
        }
    }

    /// <summary>The maker chat's share file (a plug-in's view)</summary>
    internal class MakerChatShareConfig : DataShareConfigBase
    {
        protected override TargetFormType DefaultTargetType => TargetFormType.MakerChat;
    }

    /// <summary>The machine information screen's share file: its machines (McIds)</summary>
    internal class MachineInfoShareConfig : DataShareConfigBase
    {
        protected override TargetFormType DefaultTargetType => TargetFormType.MachineInfo;
    }

    /// <summary>The history data search's share file</summary>
    internal class HistoryDataShareConfig : DataShareConfigBase
    {
        protected override TargetFormType DefaultTargetType => TargetFormType.HistoryDataSearch;
    }
}

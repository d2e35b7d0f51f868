using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.ShareConfigs
{
    /// <summary>The view a share file (.komv) opens</summary>
    public enum TargetFormType
    {
        None = 0,
        CutResult,
        LoadEqualize,
        TimeChart,
        ProcessEndOverlay,
        CutResultOverlay,
        CutResultVersusProcessEnd,
        BbsInfoMaintenance,
        MakerChat,
        RealtimeOperatingStatus,
        MachineInfo,
        HistoryDataSearch,
        /// <summary>A plug-in's form: PluginGuid names the plug-in that reads the file</summary>
        PluginForm,
        ViewerForm,
        InspectionAnalysis,
        PotentialTransition,
        PowerTransitionManager,
        KaizenApp,
        DashboardMng,
    }

    /// <summary>
    /// The settings of a view that a user shares as a file (.komv): which view opens it
    /// (TargetType, and for a plug-in's view the plug-in's PluginGuid) and the machines it shows.
    /// Subclasses add their own values in ReadInner/WriteInner after the base's.
    /// </summary>
    public abstract class DataShareConfigBase : ConfigBase
    {
        public const string Extension = ".komv";

        public TargetFormType TargetType { get; set; }
        public string PluginGuid { get; set; }
        public List<string> McIds { get; set; } = new List<string>();

        protected virtual TargetFormType DefaultTargetType => TargetFormType.PluginForm;
        protected virtual string DefaultPluginGuid => "";
        /// <summary>Start of the share file's name</summary>
        public virtual string FileNameHeader => TargetType.ToString();

        protected DataShareConfigBase()
        {
            TargetType = DefaultTargetType;
            PluginGuid = DefaultPluginGuid;
        }

        protected override bool ReadInner(IniBase ini)
        {
            return ini.DoChild("DataShare", () =>
            {
                TargetType = ini.GetValue(nameof(TargetType), DefaultTargetType);
                PluginGuid = ini.GetValue(nameof(PluginGuid), DefaultPluginGuid);
                var ids = ini.GetValue(nameof(McIds), "");
                McIds = ids.IsNullOrEmpty() ? new List<string>() : ids.Split(',').ToList();
                return true;
            });
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return ini.DoChild("DataShare", () =>
            {
                ini.SetValue(nameof(TargetType), TargetType);
                ini.SetValue(nameof(PluginGuid), PluginGuid ?? "");
                ini.SetValue(nameof(McIds), McIds.JoinStr(","));
                return true;
            });
        }
    }
}

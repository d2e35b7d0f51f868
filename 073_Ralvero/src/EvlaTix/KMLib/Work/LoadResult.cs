using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio.LoadViews;
using EvlaTix.KMLib.ToolRelated;

namespace EvlaTix.KMLib.Work
{
    /// <summary>A load (operating) result view: its settings, and the target machine's tools</summary>
    public class LoadResult
    {
        public LoadResultConfig Config { get; set; } = new LoadResultConfig();
        public Tools Tools { get; private set; } = new Tools();

        /// <summary>Reads the target machine's tool data through the viewer (Tools); empty tools when it cannot be had</summary>
        public Tools GetTools()
        {
            var (success, tools) = Plugin.PluginHost.Viewer?.ReadToolData(Config.TargetMc.McId) ?? (false, null);
            if (success)
            {
                Tools = tools;
            }
            return Tools;
        }

        /// <summary>The target machine's operations over the period</summary>
        public Operation.Operations GetOperations() => ReadOperations(Config.TargetMc);

        /// <summary>The operations over the period of each machine drawn with the target</summary>
        public Dictionary<MachineInfo, Operation.Operations> GetAddMcOperations()
            => Config.AddMcList.Where(x => x.McId != Config.TargetMc.McId).GroupBy(x => x.McId).ToDictionary(x => x.First(), x => ReadOperations(x.First()));

        private Operation.Operations ReadOperations(MachineInfo mc)
        {
            // with the worker linkage and FANUC operator history, which the time chart's menu offers
            var ret = new Operation.Operations { ReadWorkerLinkDataEnabled = true, ReadFanucOperationDataEnabled = true };
            ret.Read(mc, Config.BeginDate, Config.EndDate);
            return ret;
        }

        /// <summary>
        /// The operation aggregate of the target machine: its operations over the period split into the
        /// config's periods (from the day shift's begin when it is on), the pauses' reasons from the pause history
        /// </summary>
        public Operation.OperationSpans GetOperationSpans()
        {
            var dates = Config.GetDates().Select(x => Config.EnableDayNightShiftTime ? x.Add(Config.DayShiftBeginTime) : x).ToList();
            var end = Config.EndDate.Date.AddDays(1) + (Config.EnableDayNightShiftTime ? Config.DayShiftBeginTime : TimeSpan.Zero);
            var operations = ReadOperations(Config.TargetMc);
            if (Config.EnableDayNightShiftTime)
            {
                // the last shift runs into the next day
                var next = ReadOperations(Config.TargetMc, Config.EndDate.Date.AddDays(1));
                foreach (var path in next.PathItems)
                    foreach (var day in path.Value)
                        if (operations.PathItems.ContainsKey(path.Key))
                            operations.PathItems[path.Key][day.Key] = day.Value;
            }
            var cond = new GalleVio.AzureDb.SearchConditions.ProcessPauseSearchCondition
            {
                McIdFilterEnabled = true,
                SelectedMcIdList = new List<string> { Config.TargetMc.McId },
                SortColumn = "StartDate",
                Acending = true,
                FromDate = dates.First(),
                ToDate = end,
            };
            var pauses = ((Ralvero.Valvario.KMC.WebService)Plugin.PluginHost.Service).SearchDwhProcessPause(cond).ResultList;
            var ret = Operation.OperationSpans.Create(operations, dates, end, pauses);
            ret.CheckPrg = Config.IgnorePrg == false;
            ret.CheckProcessName = Config.IgnoreProcessName == false;
            return ret;
        }

        private Operation.Operations ReadOperations(MachineInfo mc, DateTime day)
        {
            var ret = new Operation.Operations();
            ret.Read(mc, day, day);
            return ret;
        }

        /// <summary>A copy with its own settings (the tools shared)</summary>
        public LoadResult Clone2()
        {
            var ret = new LoadResult { Tools = Tools };
            ret.Config.CopyFrom(Config);
            return ret;
        }
    }
}

namespace EvlaTix.KMLib
{
    using System.Linq;

    /// <summary>The settings of a load result view: machine, period, graph and aggregation</summary>
    public class LoadResultConfig : ConfigBase
    {
        public MachineInfo TargetMc { get; set; } = new MachineInfo();
        /// <summary>Other machines drawn with the target (time chart)</summary>
        public List<MachineInfo> AddMcList { get; set; } = new List<MachineInfo>();
        public DateTime BeginDate { get; set; } = DateTime.Today.AddDays(-6);
        public DateTime EndDate { get; set; } = DateTime.Today;
        public LoadGraphType GraphType { get; set; }
        public LoadAggregateType AggregateType { get; set; }
        /// <summary>The tool the view is about, -1 for all</summary>
        public int ToolNo { get; set; } = -1;
        /// <summary>The process the view is about ("-" for all)</summary>
        public LoadResultTargetProcess TargetProcess { get; } = new LoadResultTargetProcess();
        /// <summary>The view redraws by itself as new data comes (not written with the settings)</summary>
        public bool IsAutoUpdate { get; set; }
        /// <summary>The sizes and modes the views keep (not written with the settings)</summary>
        public AppValuesConfig AppValues { get; } = new AppValuesConfig();

        /// <summary>The operation aggregate's periods: from the day shift's begin (its time of day) when on</summary>
        public bool EnableDayNightShiftTime { get; set; }
        public TimeSpan DayShiftBeginTime { get; set; } = TimeSpan.FromHours(8);
        /// <summary>The pause reason the aggregate by program and reason shows (All: every reason)</summary>
        public GalleVio.KaizenApps.PauseReasons PauseReasonFilter { get; set; } = GalleVio.KaizenApps.PauseReasons.All;
        /// <summary>Running time that names no program (no process) counts too; when off the aggregate leaves it out</summary>
        public bool IgnorePrg { get; set; } = true;
        public bool IgnoreProcessName { get; set; } = true;

        /// <summary>
        /// The first day of each period of the aggregate: each day, every 7 days, each month (the first from the
        /// begin), or the whole period (any other kind)
        /// </summary>
        public List<DateTime> GetDates()
        {
            var ret = new List<DateTime>();
            for (var d = BeginDate.Date; d <= EndDate.Date;)
            {
                ret.Add(d);
                if (AggregateType == LoadAggregateType.Day) d = d.AddDays(1);
                else if (AggregateType == LoadAggregateType.Week) d = d.AddDays(7);
                else if (AggregateType == LoadAggregateType.Month) d = new DateTime(d.Year, d.Month, 1).AddMonths(1);
                else break;
            }
            return ret;
        }

        /// <summary>The heading of the result sheets: the machines and the period</summary>
        public string GetStatus => $"{new[] { TargetMc }.Concat(AddMcList).Select(x => x.Name).JoinStr(", ")}  {BeginDate:yyyy/MM/dd} - {EndDate:yyyy/MM/dd}";

        protected override bool ReadInner(IniBase ini)
        {
            if (TargetMc.ReadChild(ini, nameof(TargetMc)) == false)
            {
                return false;
            }
            BeginDate = ini.GetValue(nameof(BeginDate), BeginDate);
            EndDate = ini.GetValue(nameof(EndDate), EndDate);
            GraphType = ini.GetValue(nameof(GraphType), GraphType);
            AggregateType = ini.GetValue(nameof(AggregateType), AggregateType);
            ToolNo = ini.GetValue(nameof(ToolNo), -1);
            var count = ini.GetValue("AddMcCount", 0);
            AddMcList = new List<MachineInfo>();
            for (int i = 0; i < count; i++)
            {
                var mc = new MachineInfo();
                if (mc.ReadChild(ini, $"AddMc{i}") == false)
                {
                    return false;
                }
                AddMcList.Add(mc);
            }
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (TargetMc.WriteChild(ini, all, nameof(TargetMc)) == false)
            {
                return false;
            }
            ini.SetValue(nameof(BeginDate), BeginDate);
            ini.SetValue(nameof(EndDate), EndDate);
            ini.SetValue(nameof(GraphType), GraphType);
            ini.SetValue(nameof(AggregateType), AggregateType);
            ini.SetValue(nameof(ToolNo), ToolNo);
            ini.SetValue("AddMcCount", AddMcList.Count);
            return AddMcList.Select((mc, i) => mc.WriteChild(ini, all, $"AddMc{i}")).All(x => x);
        }
    }

    /// <summary>The process a load result view is about: its program ("-" for all)</summary>
    public class LoadResultTargetProcess
    {
        public string PrgName { get; set; } = "-";
    }
}

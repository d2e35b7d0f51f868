using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KaizenApp.Enums;
using EvlaTix.KaizenApp.WorkerLink;
using EvlaTix.KMVL.KaizenApps;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps.Graph2Bs;

namespace EvlaTix.KaizenApp.CalcSeqs
{
    /// <summary>The stop times of a part (the part machined before the stop), by the process machined after it</summary>
    internal class PartsNumStopTimes : IProcessTimes
    {
        public PartsNumKey Key { get; set; } = new PartsNumKey();
        public Dictionary<PipeProcessInfoKey, double> ProcessTimes { get; set; } = new Dictionary<PipeProcessInfoKey, double>();
        public IProcessKey GetKey() => Key;
    }

    /// <summary>
    /// The stops (the time between a process's end and the next one's start) of the selected machines in the period,
    /// summed for the stop graphs of steps 2B, 2C and the stop work time screens.
    /// </summary>
    internal static class CalcProcessStop
    {
        private static List<ProcessStop> SearchProcessStop(KaizenStepConfig config)
        {
            var condition = new ProcessStopSearchCondition
            {
                McIdFilterEnabled = true,
                SelectedMcIdList = new List<string>(config.CurrentMcIds),
                FromDate = config.FromDate,
                ToDate = config.ToDate,
            };
            return Program.Viewer.Service.SearchDwhProcessStop(condition, int.MaxValue, 0).ResultList;
        }

        /// <summary>The stop's value the graph shows: the worker's operation loss or working time, else the stop time</summary>
        private static double GetDisplayValue(ProcessStop stop, KaizenStepConfig config)
        {
            switch (config.DisplaySelectedGraphType)
            {
                case GraphDataType.StopWorkerOperationLoss:
                    return stop.WorkerLinkOperationalLoss;
                case GraphDataType.StopWorkerWorkingTime:
                    return stop.WorkerLinkWorkingTime;
                default:
                    return stop.StopTime;
            }
        }

        private static PipeProcessInfoKey NextProcessKey(ProcessStop stop) => new PipeProcessInfoKey
        {
            PrgName = stop.NextMainPrgNo,
            ProcessName = stop.NextProcessName,
            PartsNum = stop.NextWorkPartsNo,
            PartsName = stop.NextWorkPartsName,
            Material = stop.NextMaterial,
        };

        /// <summary>The part before the stop: the previous process's, or the one two before (TwoPreviousNext)</summary>
        public static string GetPartsNumKey(ProcessStop stop, StopGraphType type)
            => type == StopGraphType.TwoPreviousNext ? stop.TwoPrevWorkPartsNo : stop.PrevWorkPartsNo;

        /// <summary>The part after the stop</summary>
        public static string GetNextPartsNum(ProcessStop stop) => stop.NextWorkPartsNo;

        /// <summary>Step 2B: the stops by the part before them, each by the process after them</summary>
        public static List<IProcessTimes> Calc(KaizenStepConfig config)
        {
            var ret = new Dictionary<string, PartsNumStopTimes>();
            foreach (var stop in SearchProcessStop(config))
            {
                var partsNum = GetPartsNumKey(stop, config.StopAggregateType);
                var times = ret.GetOrAdd(partsNum, x => new PartsNumStopTimes { Key = new PartsNumKey { PartsNum = x } });
                var process = NextProcessKey(stop);
                times.ProcessTimes[process] = times.ProcessTimes.ValueOrDefault(process) + GetDisplayValue(stop, config);
            }
            return ret.Values.Cast<IProcessTimes>().ToList();
        }

        /// <summary>Step 2C: the stops of the selected part (or before the selected process) by the part after them</summary>
        public static Dictionary<GraphDataInfo, double> GetStep2CData(KaizenStepConfig config)
        {
            var ret = new Dictionary<GraphDataInfo, double>();
            foreach (var stop in SearchProcessStop(config))
            {
                if (config.StopPartsNum != null && config.StopPartsNum.IsInvalid.Not()
                    && GetPartsNumKey(stop, config.StopAggregateType) != config.StopPartsNum.PartsNum)
                    continue;
                if (config.ProcessInfo.Equals(new PipeProcessInfoKey()).Not()
                    && NextProcessKey(stop).Equals(config.ProcessInfo).Not())
                    continue;
                var key = new GraphDataInfo { StopPartsNum = GetNextPartsNum(stop) };
                ret[key] = ret.ValueOrDefault(key) + GetDisplayValue(stop, config);
            }
            return ret;
        }

        /// <summary>The stop work time screens: the worker's working time of each stop, by the parts before and after it</summary>
        public static (Dictionary<StopPartsNameKey, StopLinkData>, List<ProcessStop>) CalcWorkTimeData(KaizenStepConfig config)
        {
            var stops = SearchProcessStop(config);
            var ret = new Dictionary<StopPartsNameKey, StopLinkData>();
            foreach (var stop in stops)
            {
                var key = new StopPartsNameKey(GetPartsNumKey(stop, config.WorkTimeStopGraph), GetNextPartsNum(stop));
                ret.GetOrAdd(key, _ => new StopLinkData()).Add(stop.WorkerLinkWorkingTime);
            }
            return (ret, stops);
        }
    }
}

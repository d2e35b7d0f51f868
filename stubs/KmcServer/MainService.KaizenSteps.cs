// Stand-in for the server's alarm durations, which the Kaizen app's steps 2A (per machine) and 2C (per alarm) ask for:
// the seconds of the alarms of alarms.csv started in the period (its last day included), for each machine asked that the
// user sees (0 where it had none), summed as SearchKaizenAlarmInfos sums them; and the pause times of step 2B
// (GetPauseReasonTimes, GetPauseToolTimes): the seconds of the machine's pauses of process_pauses.csv started in the period,
// by pause reason (the pause factor when it names one, else Others) or by tool, each by process (part, process name, or the
// program alone when asked by program) and by program; and the tools' cut seconds of step 2B (GetToolProcessTimes): the
// real cut time of the machine's cutting conditions (cutting_conditions.csv) begun in the period, by tool and process; and the
// tools' potentials of step 2B (GetToolPotentialTimes): the machine's tool (or chatter) potentials of the period's months
// (potential_aggregates.csv, as SearchPotentialAggregates reads them), summed by tool and process.
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.KaizenApps;
using GalleVio.KaizenApps.Graph2Bs;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAlarmDuration", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAlarmDurationResponse")]
        Dictionary<string, Dictionary<string, double>> GetAlarmDuration(string loginKey, List<string> mcIds, DateTime start, DateTime end);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAlarmDurationFor2A", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAlarmDurationFor2AResponse")]
        Dictionary<string, double> GetAlarmDurationFor2A(string loginKey, List<string> mcIds, DateTime start, DateTime end);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetPauseReasonTimes", ReplyAction = MainServiceNs.Ns + "/IMainService/GetPauseReasonTimesResponse")]
        Dictionary<int, List<PauseReasonTimes>> GetPauseReasonTimes(string loginKey, GetReasonTimeArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetPauseToolTimes", ReplyAction = MainServiceNs.Ns + "/IMainService/GetPauseToolTimesResponse")]
        Dictionary<int, List<PauseToolTimes>> GetPauseToolTimes(string loginKey, GetReasonTimeArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolProcessTimes", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolProcessTimesResponse")]
        Dictionary<int, List<ToolingProcessTimes>> GetToolProcessTimes(string loginKey, GetToolProcessTimesArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolPotentialTimes", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolPotentialTimesResponse")]
        Dictionary<int, List<ToolingProcessTimes>> GetToolPotentialTimes(string loginKey, GetToolPotentialTimeArgs args);
    }

    public partial class MainService
    {
        public Dictionary<string, Dictionary<string, double>> GetAlarmDuration(string loginKey, List<string> mcIds, DateTime start, DateTime end)
        {
            var infos = SearchKaizenAlarmInfos(loginKey, new SearchKaizenAlarmInfoArgs { McIds = mcIds, StartDate = start, EndDate = end });
            return Visible(Get(loginKey).User, false).Where(x => mcIds?.Contains(x.McId) == true)
                .ToDictionary(x => x.McId, x => infos.FirstOrDefault(i => i.McId == x.McId)?.Duration ?? new Dictionary<string, double>());
        }

        public Dictionary<string, double> GetAlarmDurationFor2A(string loginKey, List<string> mcIds, DateTime start, DateTime end) =>
            GetAlarmDuration(loginKey, mcIds, start, end).ToDictionary(x => x.Key, x => x.Value.Values.Sum());

        public Dictionary<int, List<PauseReasonTimes>> GetPauseReasonTimes(string loginKey, GetReasonTimeArgs args) =>
            PauseTimes(loginKey, args, p => new PauseReasonKey { Reason = Enum.TryParse(p.PauseFactor, out PauseReasons r) ? r : PauseReasons.Others },
                k => new PauseReasonTimes { Key = k }, t => t.PrgInfoValues);

        public Dictionary<int, List<PauseToolTimes>> GetPauseToolTimes(string loginKey, GetReasonTimeArgs args) =>
            PauseTimes(loginKey, args, p => new ToolingProcessKey { ToolNo = p.ToolNo ?? ToolHelper.InvalidNo }, k => new PauseToolTimes { Key = k }, t => t.PrgInfoValues);

        public Dictionary<int, List<ToolingProcessTimes>> GetToolProcessTimes(string loginKey, GetToolProcessTimesArgs args)
        {
            var mcs = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            var list = ReadRecords<CuttingCondition2>("cutting_conditions.csv")
                .Where(c => c.McId == args.McId && mcs.Contains(c.McId) && c.ProcessBeginDate >= args.Start && c.ProcessBeginDate <= args.End)
                .GroupBy(c => int.TryParse(c.ToolNo, out var no) ? no : ToolHelper.InvalidNo)
                .Select(g =>
                {
                    var times = new ToolingProcessTimes { Key = new ToolingProcessKey { ToolNo = g.Key } };
                    foreach (var c in g)
                    {
                        var process = ProcessKey(args.FilterType, c.WorkPartsNo, c.WorkPartsName, c.ProcessName, c.MainPrgName);
                        times.ProcessTimes.TryGetValue(process, out var sum);
                        times.ProcessTimes[process] = sum + c.RealCutTime;
                    }
                    return times;
                }).ToList();
            return new Dictionary<int, List<ToolingProcessTimes>> { [0] = list };
        }

        public Dictionary<int, List<ToolingProcessTimes>> GetToolPotentialTimes(string loginKey, GetToolPotentialTimeArgs args)
        {
            var mcs = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            var type = args.IsChatterPotential ? PotentialItemType.ChatterControlPotential : PotentialItemType.ToolImpPotential;
            var list = SearchPotentialAggregates(loginKey, new PotentialAggregateSearchArgs { McIdList = new List<string> { args.McId }, SearchStart = args.Start, SearchEnd = args.End })
                .Where(p => mcs.Contains(p.McId) && p.PotentialItemType == type)
                .GroupBy(p => (p.ToolNo ?? "").Trim().ToUpperInvariant())
                .Select(g =>
                {
                    var no = g.Key.TrimStart('T', 'H');
                    var times = new ToolingProcessTimes { Key = new ToolingProcessKey { ToolNo = int.TryParse(no, out var n) ? n : ToolHelper.InvalidNo, ToolIsH = g.Key.StartsWith("H") } };
                    foreach (var p in g)
                    {
                        var process = ProcessKey(args.FilterType, p.PartsNum, p.PartsName, p.ProcessName, p.MainPrgName);
                        times.ProcessTimes.TryGetValue(process, out var sum);
                        times.ProcessTimes[process] = sum + p.ImpPotential;
                    }
                    return times;
                }).ToList();
            return new Dictionary<int, List<ToolingProcessTimes>> { [0] = list };
        }

        /// <summary>The process a time counts to: its part and process name, or its program alone when asked by program</summary>
        static PipeProcessInfoKey ProcessKey(ToolTimeFilterType filter, string partsNum, string partsName, string processName, string prgName) =>
            filter == ToolTimeFilterType.ProgramName ? new PipeProcessInfoKey { PrgName = prgName }
                : new PipeProcessInfoKey { PartsNum = partsNum, PartsName = partsName, ProcessName = processName };

        Dictionary<int, List<T>> PauseTimes<T, TKey>(string loginKey, GetReasonTimeArgs args, Func<ProcessPause, TKey> key, Func<TKey, T> create,
            Func<T, Dictionary<PipeProcessInfoKey, Dictionary<PrgInfoKey, double>>> prgValues) where T : IProcessTimes
        {
            var mcs = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            var pauses = ReadRecords<ProcessPause>("process_pauses.csv")
                .Where(p => p.McId == args.McId && mcs.Contains(p.McId) && p.StartDate >= args.Start && p.StartDate <= args.End);
            var list = new List<T>();
            foreach (var g in pauses.GroupBy(key))
            {
                var times = create(g.Key);
                foreach (var p in g)
                {
                    var process = ProcessKey(args.FilterType, p.WorkPartsNo, p.WorkPartsName, p.ProcessName, p.MainPrgNo);
                    times.ProcessTimes.TryGetValue(process, out var sum);
                    times.ProcessTimes[process] = sum + p.PauseTime;
                    var prgs = prgValues(times);
                    if (!prgs.TryGetValue(process, out var byPrg))
                        prgs[process] = byPrg = new Dictionary<PrgInfoKey, double>();
                    var prg = new PrgInfoKey { PrgName = p.MainPrgNo };
                    byPrg.TryGetValue(prg, out var prgSum);
                    byPrg[prg] = prgSum + p.PauseTime;
                }
                list.Add(times);
            }
            return new Dictionary<int, List<T>> { [0] = list };
        }
    }
}

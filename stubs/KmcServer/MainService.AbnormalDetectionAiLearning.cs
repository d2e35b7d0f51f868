// Stand-in for the server's side of the abnormal detection AI's learning wizard: the AI programs and compute names
// (ai_programs.csv), the trends of a process's cut (GetProcessTrends3, GetHighSamplingTrends, from the cut's recordings
// files/CutResults/<mcId>/<yyyyMMdd>/<yyyyMMdd_HHmmss>/: Path0.csv's columns with General.ini's program and tool spans,
// and HighSampling/<setting id>.csv),
// and a started learning (StartAiLearning; a CSV learning on no machine), stored as a Running row of ai_learning_runs.csv with its OK and NG items in
// ai_learning_items.csv and its settings in ai_learning_configs/, which the results viewer then lists. The learning itself runs on the maker's AI server, not
// rebuilt: the row stands at epoch 0 of the program's epochs.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using EvlaTix.KMLib.Work;
using GalleVio;
using GalleVio.Ai;
using GalleVio.ServiceArgses;
using Ralvero.Common.Data;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAiProgramNames", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAiProgramNamesResponse")]
        List<string> GetAiProgramNames(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAiComputeName", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAiComputeNameResponse")]
        string GetAiComputeName(string loginKey, GetAiComputeNameArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetProcessTrends3", ReplyAction = MainServiceNs.Ns + "/IMainService/GetProcessTrends3Response")]
        List<Dictionary<CutResultTrendInfo, List<ProcessTrend>>> GetProcessTrends3(string loginKey, GetProcessTrendsArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetHighSamplingTrends", ReplyAction = MainServiceNs.Ns + "/IMainService/GetHighSamplingTrendsResponse")]
        List<Dictionary<int, List<ProcessTrend>>> GetHighSamplingTrends(string loginKey, GetHighSamplingTrendsArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/StartAiLearning", ReplyAction = MainServiceNs.Ns + "/IMainService/StartAiLearningResponse")]
        RemoteTaskId StartAiLearning(string loginKey, StartAiLearningArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetTaskStateForStartAiLearning", ReplyAction = MainServiceNs.Ns + "/IMainService/GetTaskStateForStartAiLearningResponse")]
        RemoteTaskState<LearningResultKey> GetTaskStateForStartAiLearning(string loginKey, RemoteTaskId id);
    }

    public partial class MainService
    {
        // # Name,SrcDataType,ComputeName,Epochs
        IEnumerable<string[]> AiPrograms => CsvRows(Path.Combine(Store.Dir, "ai_programs.csv"));

        public List<string> GetAiProgramNames(string loginKey)
        {
            Get(loginKey);
            return AiPrograms.Select(r => r[0]).Distinct().ToList();
        }

        /// <summary>The compute of the data type's programs ("" when none takes the kind)</summary>
        public string GetAiComputeName(string loginKey, GetAiComputeNameArgs args)
        {
            Get(loginKey);
            // (compared as values: the kind has other names beside the file's)
            return AiPrograms.FirstOrDefault(r => Enum.TryParse(r[1], out SrcDataType type) && type == args.SrcDataType)?[2] ?? "";
        }

        /// <summary>
        /// Per item, the trends asked for of its cut: one trend of the item's span (within its target period, on its tool and
        /// log number), or with program spans one trend per run of a span's program block; thinned to MaxValueCount values.
        /// </summary>
        public List<Dictionary<CutResultTrendInfo, List<ProcessTrend>>> GetProcessTrends3(string loginKey, GetProcessTrendsArgs args)
        {
            var machines = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            return args.Items.Select(item =>
            {
                var result = new Dictionary<CutResultTrendInfo, List<ProcessTrend>>();
                var cut = Path.Combine(Store.Dir, "files", "CutResults", item.McId, item.StartDate.ToString("yyyyMMdd"), item.StartDate.ToString("yyyyMMdd_HHmmss"));
                if (!machines.Contains(item.McId) || !File.Exists(Path.Combine(cut, "Path0.csv"))) { return result; }
                using var ini = new IniOnMemory(Path.Combine(cut, "General.ini"));
                ini.Section = "General";
                var begin = ini.GetValue("BeginDate", item.StartDate);
                var interval = TimeSpan.FromMilliseconds(ini.GetValue("TrendInterval", 1000.0));
                var spans = CutSpans(ini, "Span").Where(x =>
                    (item.LogNo < 0 || x.Keys["LogNo"] == item.LogNo.ToString())
                    && (args.PrgSpans == null || args.PrgSpans.Any(p => p.PrgName == x.Keys["PrgName"] && p.BlockNo.ToString() == x.Keys["BlockNo"])))
                    .Select(x => x.Range).ToList();
                if (args.PrgSpans == null) { spans = new List<DateTimeRange> { new DateTimeRange(begin, ini.GetValue("EndDate", begin)) }; }
                var tools = CutSpans(ini, "Tool").Where(x => x.Keys["ToolNo"] == item.ToolNo.ToString()).Select(x => x.Range).ToList();
                var lines = File.ReadAllLines(Path.Combine(cut, "Path0.csv")).Where(x => x.Trim() != "").ToList();
                var keys = lines[0].Split(',').Select(x => x.Split(':')[0].Trim()).ToList();
                foreach (var info in item.TrendInfos)
                {
                    var col = keys.IndexOf(info.TrendType.ToString());
                    if (col < 0) { continue; }
                    var samples = lines.Skip(1).Select((l, i) => (Date: begin + TimeSpan.FromTicks(interval.Ticks * i), Cells: l.Split(','))).ToList();
                    result[info] = spans.Select(span =>
                    {
                        var taken = samples.Where(s => s.Date >= span.BeginDate && s.Date < span.EndDate
                            && (item.TargetDateRange.BeginDate == default || (s.Date >= item.TargetDateRange.BeginDate && s.Date < item.TargetDateRange.EndDate))
                            && (item.ToolNo < 0 || tools.Any(t => s.Date >= t.BeginDate && s.Date < t.EndDate))).ToList();
                        var step = Math.Max(1, (taken.Count + args.MaxValueCount - 1) / Math.Max(1, args.MaxValueCount));
                        var trend = new ProcessTrend
                        {
                            Values = taken.Where((s, i) => i % step == 0).Select(s => float.Parse(s.Cells[col], CultureInfo.InvariantCulture)).ToList(),
                            Interval = TimeSpan.FromTicks(interval.Ticks * step), ValueStep = step, ProcessBeginDate = begin,
                            BeginDate = taken.Any() ? taken[0].Date : span.BeginDate, TorqueSource = CutTorqueSrc.TargetPath,
                        };
                        trend.RefreshMinMax();
                        return trend;
                    }).Where(x => x.Values.Any()).ToList();
                }
                return result;
            }).ToList();
        }

        /// <summary>The cut's program spans ("Span": PrgName, BlockNo, LogNo) or tool spans ("Tool": ToolNo) of its first path</summary>
        static List<(Dictionary<string, string> Keys, DateTimeRange Range)> CutSpans(IniOnMemory ini, string kind)
        {
            ini.Section = "Path0";
            var count = ini.GetValue(kind == "Span" ? "SpanCount" : "ToolSpanCount", 0);
            return Enumerable.Range(0, count).Select(i =>
            {
                ini.Section = $"Path0\\{kind}{i}";
                var keys = new[] { "PrgName", "BlockNo", "LogNo", "ToolNo" }.ToDictionary(k => k, k => ini.GetValue(k, ""));
                return (keys, new DateTimeRange(ini.GetValue("BeginDate", default(DateTime)), ini.GetValue("EndDate", default(DateTime))));
            }).ToList();
        }

        /// <summary>
        /// Per item, the columns asked for of the cut's recording of the sampling setting (HighSampling/&lt;setting id&gt;.csv),
        /// each one trend at the request's interval, less the trimmed msec at its begin, thinned to MaxValueCount values
        /// </summary>
        public List<Dictionary<int, List<ProcessTrend>>> GetHighSamplingTrends(string loginKey, GetHighSamplingTrendsArgs args)
        {
            var machines = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            return args.Items.Select(item =>
            {
                var result = new Dictionary<int, List<ProcessTrend>>();
                var file = Path.Combine(Store.Dir, "files", "CutResults", item.McId, item.StartDate.ToString("yyyyMMdd"), item.StartDate.ToString("yyyyMMdd_HHmmss"), "HighSampling", item.SettingId + ".csv");
                if (!machines.Contains(item.McId) || !File.Exists(file)) { return result; }
                var rows = File.ReadAllLines(file).Skip(1).Where(x => x.Trim() != "").Select(x => x.Split(',')).ToList();
                var skip = args.Interval > TimeSpan.Zero ? (int)(args.TrimmingCount / args.Interval.TotalMilliseconds) : 0;
                foreach (var col in item.Indexes)
                {
                    var values = rows.Skip(skip).Select(r => col < r.Length && float.TryParse(r[col], NumberStyles.Float, CultureInfo.InvariantCulture, out var v) ? v : float.NaN).ToList();
                    var step = Math.Max(1, (values.Count + args.MaxValueCount - 1) / Math.Max(1, args.MaxValueCount));
                    var trend = new ProcessTrend
                    {
                        Values = values.Where((v, i) => i % step == 0).ToList(), Interval = TimeSpan.FromTicks(args.Interval.Ticks * step), ValueStep = step,
                        ProcessBeginDate = item.StartDate, BeginDate = item.StartDate + TimeSpan.FromTicks(args.Interval.Ticks * skip),
                    };
                    trend.RefreshMinMax();
                    result[col] = new List<ProcessTrend> { trend };
                }
                return result;
            }).ToList();
        }

        readonly Dictionary<Guid, RemoteTaskState<LearningResultKey>> AiLearningTasks = new Dictionary<Guid, RemoteTaskState<LearningResultKey>>();
        readonly Dictionary<Guid, List<StartAiLearningArgsItem>> AiLearningUploads = new Dictionary<Guid, List<StartAiLearningArgsItem>>();

        /// <summary>
        /// Takes a learning's items (IsContinue: more follow under the same task); the last call stores the learning as
        /// Running, numbered after the program's learnings, with its OK and NG items
        /// </summary>
        public RemoteTaskId StartAiLearning(string loginKey, StartAiLearningArgs args)
        {
            var user = Get(loginKey).User;
            lock (AiLearningTasks)
            {
                var id = args.TaskId.Id == Guid.Empty ? RemoteTaskId.Create() : args.TaskId;
                if (!AiLearningUploads.TryGetValue(id, out var items)) { AiLearningUploads[id] = items = new List<StartAiLearningArgsItem>(); }
                items.AddRange(args.Items);
                if (args.IsContinue) { return id; }
                AiLearningUploads.Remove(id);

                var state = new RemoteTaskState<LearningResultKey>();
                var config = args.Config;
                var program = AiPrograms.FirstOrDefault(r => r[0] == config.ProgramName);
                if ((!config.SrcDataType.IsCsv() && !Visible(user, false).Any(x => x.McId == args.McId)) || program == null)
                {
                    state.IsFaulted = true;
                    state.ExceptionMessage = program == null ? "The AI program is not on the server: " + config.ProgramName : "The machine is not found: " + args.McId;
                }
                else
                {
                    var learnings = AiLearnings(loginKey);
                    var no = learnings.Where(x => x.Info.Name == config.ProgramName).Select(x => x.Info.No).DefaultIfEmpty(0).Max() + 1;
                    var learningId = "AI-" + id.ToString().Substring(0, 8);
                    string Cell(object x) => Convert.ToString(x, CultureInfo.InvariantCulture).Replace(',', ';');
                    File.AppendAllLines(AiRunsPath, new[] { string.Join(",", new object[]
                    {
                        learningId, LearningStatus.Running, 0, 0, program[3], 0, 0, "", config.ProgramName, no, config.DisplayName, args.McId,
                        args.ProcessInfo.PrgName, args.ProcessInfo.ProcessName, config.ToolNo, args.ToolName, config.LogNo,
                    }.Select(Cell)) });
                    File.AppendAllLines(Path.Combine(Store.Dir, "ai_learning_items.csv"), items.Select(x => string.Join(",", learningId, x.Key,
                        config.IsOkKey(x.Key) ? "OK" : config.IsNgKey(x.Key) ? "NG" : "",
                        x.ProcessEnd.StartDate.ToString("yyyy-MM-dd HH:mm:ss"), x.ProcessEnd.EndDate.ToString("yyyy-MM-dd HH:mm:ss"), 0)));
                    StoreAiLearningConfigs(learningId, config.ToConfigBytes(), args.SearchConfigBytes);
                    state.IsCompleted = true;
                    state.Result = new LearningResultKey(config.ProgramName, no, learningId);
                }
                AiLearningTasks[id] = state;
                return id;
            }
        }

        public RemoteTaskState<LearningResultKey> GetTaskStateForStartAiLearning(string loginKey, RemoteTaskId id)
        {
            Get(loginKey);
            lock (AiLearningTasks)
            {
                return AiLearningTasks.TryGetValue(id, out var state) ? state : throw new FaultException("No such learning task: " + id);
            }
        }
    }
}

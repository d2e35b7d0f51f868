// Stand-in for the server's AI learning results (the abnormal detection AI plug-in's result viewer): the learnings the
// session's user sees (a CSV learning, of no machine, is seen by all) (ai_learning_results.csv, the applied ones, and ai_learning_runs.csv, their state and those not
// applied: running or failed), each with its items (ai_learning_items.csv); a cancel stores the learning as canceled.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.Ai;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAiLearningResultInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAiLearningResultInfosResponse")]
        List<LearningResultInfo> GetAiLearningResultInfos(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAiLearningResult", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAiLearningResultResponse")]
        LearningResult GetAiLearningResult(string loginKey, LearningResultKey key);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/CancelAiLearning", ReplyAction = MainServiceNs.Ns + "/IMainService/CancelAiLearningResponse")]
        void CancelAiLearning(string loginKey, LearningResultKey key);
    }

    public partial class MainService
    {
        string AiRunsPath => Path.Combine(Store.Dir, "ai_learning_runs.csv");

        /// <summary>Each learning the user sees: its record and its state row (Id → (info, state row))</summary>
        List<(LearningResultInfo Info, string[] Run)> AiLearnings(string loginKey)
        {
            var machines = Visible(Get(loginKey).User, false).ToDictionary(x => x.McId);
            var runs = CsvRows(AiRunsPath).ToDictionary(r => r[0]);
            var applied = CsvRows(Path.Combine(Store.Dir, "ai_learning_results.csv")).ToDictionary(r => r[0]);
            // # Id,Name,No,DisplayName,McId,PrgName,ProcessName,ToolNo,ToolName,LogNo (runs: the same from column 8 on)
            var rows = applied.Values.Concat(runs.Values.Where(r => !applied.ContainsKey(r[0])).Select(r => new[] { r[0] }.Concat(r.Skip(8)).ToArray()));
            return rows.Where(r => machines.ContainsKey(r[4]) || r[4] == "").Select(r =>
            {
                runs.TryGetValue(r[0], out var run);
                var info = new LearningResultInfo
                {
                    Id = r[0], Name = r[1], No = int.Parse(r[2]), DisplayName = r[3], Mc = new ModelMcInfo(machines.TryGetValue(r[4], out var mc) ? mc : null),
                    ToolNo = int.Parse(r[7]), ToolName = r[8], LogNo = int.Parse(r[9]),
                    Status = run?[1] ?? LearningStatus.Completed,
                };
                info.PrgName = r[5];
                info.ProcessName = r[6];
                if (run != null && run[7].Length > 0) { info.Error.Message = run[7].Replace(';', ','); }
                ReadAiLearningConfigs(info);
                return (info, run);
            }).ToList();
        }

        public List<LearningResultInfo> GetAiLearningResultInfos(string loginKey) =>
            AiLearnings(loginKey).Select(x => x.Info).OrderBy(x => x.Name).ThenBy(x => x.No).ToList();

        /// <summary>The learning of the key with its items, the OK and NG keys of its labels and its state</summary>
        public LearningResult GetAiLearningResult(string loginKey, LearningResultKey key)
        {
            var (info, run) = AiLearnings(loginKey).FirstOrDefault(x => x.Info.Id == key.Id);
            if (info == null) { return new LearningResult(); }
            var result = new LearningResult { Info = info };
            CopyAiLearningConfig(result);
            result.Config.DisplayName = info.DisplayName;
            result.Config.ProgramName = info.PrgName;
            result.Config.ToolNo = info.ToolNo;
            // # ResultId,Key,Label,StartDate,EndDate,MaxY
            foreach (var r in CsvRows(Path.Combine(Store.Dir, "ai_learning_items.csv")).Where(r => r[0] == key.Id))
            {
                var item = new LearningItem { Key = r[1], MaxY = double.Parse(r[5], CultureInfo.InvariantCulture) };
                item.ProcessEnd.McId = info.Mc.McId;
                item.ProcessEnd.StartDate = DateTime.Parse(r[3], CultureInfo.InvariantCulture);
                item.ProcessEnd.EndDate = DateTime.Parse(r[4], CultureInfo.InvariantCulture);
                result.Items.Add(item);
                if (r[2] == "OK") { result.Config.OkItemKeys.Add(r[1]); }
                if (r[2] == "NG") { result.Config.NgItemKeys.Add(r[1]); }
            }
            if (run != null)
            {
                double Num(int i) => run[i].Length == 0 ? 0 : double.Parse(run[i], CultureInfo.InvariantCulture);
                result.Threshold = Num(2);
                result.RunningState.ActiveEpoch = (int)Num(3);
                result.RunningState.AllEpochCount = (int)Num(4);
                result.RunningState.ElapsedTime = TimeSpan.FromSeconds(Num(5));
                result.RunningState.ExpectedRemainingTime = TimeSpan.FromSeconds(Num(6));
            }
            AddAiResultDetails(result);
            return result;
        }

        /// <summary>Stops a busy learning: its state becomes Canceled; one that has ended gives its message</summary>
        public void CancelAiLearning(string loginKey, LearningResultKey key)
        {
            var (info, run) = AiLearnings(loginKey).FirstOrDefault(x => x.Info.Id == key.Id);
            if (info == null || run == null || !info.IsBusy) { throw new FaultException("The learning is not running."); }
            var lines = File.ReadAllLines(AiRunsPath).Select(l => l.Split(',')[0].Trim() == key.Id
                ? string.Join(",", new[] { key.Id, LearningStatus.Canceled }.Concat(l.Split(',').Skip(2))) : l);
            File.WriteAllLines(AiRunsPath, lines);
        }
    }
}

// Stand-in for the server's AI status search (GetAiStates): the AIs applied to the machines of the asked lines that the
// session's user sees (ai_learning_results.csv, one row a learning result and its machine), each with its judgements
// within the period (ai_judgements.csv, one row a judgement: the AI's Id, the date, OK or abnormal detected).
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.Ai;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAiStates", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAiStatesResponse")]
        GetAiStatesResult GetAiStates(string loginKey, GetAiStatesArgs args);
    }

    public partial class MainService
    {
        public GetAiStatesResult GetAiStates(string loginKey, GetAiStatesArgs args)
        {
            var machines = Visible(Get(loginKey).User, false).Where(x => args.McLocationStrs.Contains(x.McLocationStr("|"))).ToDictionary(x => x.McId);
            var to = args.EndDate.Date.AddDays(1);
            var judgements = CsvRows(Path.Combine(Store.Dir, "ai_judgements.csv"))
                .Select(r => (Id: r[0], Judgement: new AiJudgement { Date = DateTime.Parse(r[1], CultureInfo.InvariantCulture), IsOk = bool.Parse(r[2]) }))
                .Where(x => x.Judgement.Date >= args.BeginDate.Date && x.Judgement.Date < to)
                .ToLookup(x => x.Id, x => x.Judgement);
            // # Id,Name,No,DisplayName,McId,PrgName,ProcessName,ToolNo,ToolName,LogNo
            return new GetAiStatesResult
            {
                Items = CsvRows(Path.Combine(Store.Dir, "ai_learning_results.csv")).Where(r => machines.ContainsKey(r[4])).ToDictionary(r => r[0], r =>
                {
                    var info = new LearningResultInfo
                    {
                        Id = r[0], Name = r[1], No = int.Parse(r[2]), DisplayName = r[3], Mc = new ModelMcInfo(machines[r[4]]),
                        ToolNo = int.Parse(r[7]), ToolName = r[8], LogNo = int.Parse(r[9]),
                    };
                    info.PrgName = r[5];
                    info.ProcessName = r[6];
                    return new AiState { Info = info, Histories = judgements[r[0]].OrderBy(x => x.Date).ToList() };
                }),
            };
        }
    }
}

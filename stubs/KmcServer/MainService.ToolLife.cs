// Stand-in for the server's tool lives (GetToolLifeList, GetToolLifeResetList, ToolLifeResetRequest): the tools of the
// asked machines from tool_lives.csv; a reset request (a restart or a life-value setting from the viewer) is kept in
// tool_life_resets.csv until the machine's logger completes it (ToolLifeResetComplete, which no stand-in logger calls).
// Beside them, for the monitor's refresh and chart: the machines' current states (mc_states.csv), their schedules in the
// asked period (machinery_schedules.csv), their tools' wear per process (tool_wear_rates.csv) and their monthly stops
// between processes (aggregate_process_stops.csv).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.AzureDb;
using GalleVio.Enums;
using EvlaTix.KMLib;
using GalleVio.Mobile;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolLifeList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolLifeListResponse")]
        List<ToolLife> GetToolLifeList(string loginKey, List<string> mcIds);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetToolLifeResetList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetToolLifeResetListResponse")]
        List<ToolLifeResetInfo> GetToolLifeResetList(string loginKey, List<string> mcIds);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/ToolLifeResetRequest", ReplyAction = MainServiceNs.Ns + "/IMainService/ToolLifeResetRequestResponse")]
        void ToolLifeResetRequest(string loginKey, List<ToolLifeResetInfo> infos);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMcStateDetailList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMcStateDetailListResponse")]
        List<McStateDetail> GetMcStateDetailList(string loginKey, List<string> mcIdList);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchMachinerySchedule", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchMachineryScheduleResponse")]
        List<MachinerySchedule> SearchMachinerySchedule(string loginKey, SearchMachineryScheduleArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchAggregateProcessStop", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchAggregateProcessStopResponse")]
        List<AggregateProcessStop> SearchAggregateProcessStop(string loginKey, SearchAggProcessStopArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchMcToolWearRate", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchMcToolWearRateResponse")]
        List<McToolWearRate> SearchMcToolWearRate(string loginKey, SearchMcToolWearRateArgs args);
    }

    public partial class MainService
    {
        const string ToolLivesFile = "tool_lives.csv";
        const string ToolLifeResetsFile = "tool_life_resets.csv";

        public List<ToolLife> GetToolLifeList(string loginKey, List<string> mcIds)
        {
            Get(loginKey);
            return ToolLifeRows(ToolLivesFile).Where(r => mcIds.Contains(r[0])).Select(r => new ToolLife
            {
                GuId = r[0] + "_" + r[1] + "_" + r[2], McId = r[0], PathNo = int.Parse(r[1]), ToolNo = r[2], ToolName = r[3], ToolDia = Num(r[4]), ToolIsH = bool.Parse(r[5]),
                ToolLifeTypeInt = int.Parse(r[6]), ToolLifeConfigValue = Num(r[7]), ToolLifeValue = Num(r[8]),
                LifePercent = Num(r[7]) <= 0 ? 0 : 100 * Num(r[8]) / Num(r[7]), ToolLifeNotSet = Num(r[7]) <= 0, ToolAutoManage = bool.Parse(r[9]),
            }).ToList();
        }

        public List<ToolLifeResetInfo> GetToolLifeResetList(string loginKey, List<string> mcIds)
        {
            Get(loginKey);
            lock (ToolLifeResetsFile)
                return ToolLifeRows(ToolLifeResetsFile).Where(r => mcIds.Contains(r[1])).Select(r => new ToolLifeResetInfo
                {
                    GuId = r[0], McId = r[1], PathNo = int.Parse(r[2]), ToolNo = r[3], ResetType = (ToolLifeResetType)int.Parse(r[4]), ResetUserName = r[5],
                    ResetTime = DateTime.ParseExact(r[6], "yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture),
                    SetToolLifeType = (ToolChangeValueType)int.Parse(r[7]), SetToolLifeValue = Num(r[8]),
                }).ToList();
        }

        public void ToolLifeResetRequest(string loginKey, List<ToolLifeResetInfo> infos)
        {
            Get(loginKey);
            lock (ToolLifeResetsFile)
                File.AppendAllLines(Path.Combine(Store.Dir, ToolLifeResetsFile), infos.Select(x => string.Join(",", Guid.NewGuid().ToString("N"), x.McId, x.PathNo, x.ToolNo,
                    (int)x.ResetType, x.ResetUserName, x.ResetTime.ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture),
                    (int)x.SetToolLifeType, x.SetToolLifeValue.ToString(CultureInfo.InvariantCulture))));
        }

        public List<McStateDetail> GetMcStateDetailList(string loginKey, List<string> mcIdList)
        {
            Get(loginKey);
            return ToolLifeRows("mc_states.csv").Where(r => mcIdList.Contains(r[0])).Select(r => new McStateDetail
            {
                McId = r[0], OperationTypeValue = (int)(OperationType)Enum.Parse(typeof(OperationType), r[1]), PartsNum = r[2], ProcessName = r[3], MainProgramNo = r[4],
                // optional: minutes from the process's begin to the current operation's, and in the current operation
                CutBeginDate = r.Length > 6 ? DateTime.Now.AddMinutes(-Num(r[5]) - Num(r[6])) : default,
                StartDate = r.Length > 6 ? DateTime.Now.AddMinutes(-Num(r[6])) : default,
                ElapsedMinutesCurrentOperation = r.Length > 6 ? Num(r[6]) : 0,
            }).ToList();
        }

        public List<MachinerySchedule> SearchMachinerySchedule(string loginKey, SearchMachineryScheduleArgs args)
        {
            Get(loginKey);
            return ToolLifeRows("machinery_schedules.csv").Select(r => new MachinerySchedule
            {
                Id = r[0], McId = r[1], StartDate = Date(r[2]), EndDate = Date(r[3]), ProcessName = r[4], PartsNum = r[5],
            }).Where(x => args.McIds.Contains(x.McId) && x.EndDate >= args.SearchStart && x.StartDate <= args.SearchEnd).ToList();
        }

        public List<McToolWearRate> SearchMcToolWearRate(string loginKey, SearchMcToolWearRateArgs args)
        {
            Get(loginKey);
            return ToolLifeRows("tool_wear_rates.csv").Where(r => args.McIds.Contains(r[1])).Select(r => new McToolWearRate
            {
                Id = r[0], McId = r[1], PathNo = int.Parse(r[2]), ToolNo = r[3], ProcessName = r[4], PartsNum = r[5], MainProgramName = r[6], ToolLifeUsageRateData = r[7],
            }).ToList();
        }

        public List<AggregateProcessStop> SearchAggregateProcessStop(string loginKey, SearchAggProcessStopArgs args)
        {
            Get(loginKey);
            return ToolLifeRows("aggregate_process_stops.csv").Where(r => args.McIds.Contains(r[0])).Select(r => new AggregateProcessStop
            {
                McId = r[0], AggMonth = r[1], StopTimeAve = Num(r[2]), StopTimeMedian = Num(r[3]), NextWorkPartsNo = r[4], NextProcessName = r[5], NextMainPrgNo = r[6],
            }).ToList();
        }

        /// <summary>A schedule's time: UTC, written either as a date and time or as hours from now (+1.5)</summary>
        static DateTime Date(string s) => s.StartsWith("+") || s.StartsWith("-")
            ? DateTime.UtcNow.AddHours(Num(s))
            : DateTime.ParseExact(s, "yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture);

        static double Num(string s) => double.Parse(s, CultureInfo.InvariantCulture);

        List<string[]> ToolLifeRows(string file)
        {
            var path = Path.Combine(Store.Dir, file);
            if (!File.Exists(path)) return new List<string[]>();
            return File.ReadAllLines(path).Where(x => x.Trim().Length > 0 && !x.TrimStart().StartsWith("#"))
                .Select(x => x.Split(',').Select(c => c.Trim()).ToArray()).ToList();
        }
    }
}

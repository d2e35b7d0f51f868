// Stand-in for the server's workers' time of step 2B (GetAllWorkTimes): the time the workers worked while the machine was
// held, from the records that carry it: the working time of its pauses (process_pauses.csv, a Pause row, each counted to
// its own process) and of its stops between processes (process_stops.csv, a stop row, each counted to the process begun
// after it), of those started in the period, summed by process (part, process name, or the program alone when asked by
// program). A row is there when its workers' time is not 0.
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.KaizenApps.Graph2Bs;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAllWorkTimes", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAllWorkTimesResponse")]
        List<WorkerWorkTimes> GetAllWorkTimes(string loginKey, GetAllWorkTimesArgs args);
    }

    public partial class MainService
    {
        public List<WorkerWorkTimes> GetAllWorkTimes(string loginKey, GetAllWorkTimesArgs args)
        {
            var mcs = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            bool Asked(string mcId, System.DateTime start) => mcId == args.McId && mcs.Contains(mcId) && start >= args.Start && start <= args.End;
            var pauses = ReadRecords<ProcessPause>("process_pauses.csv").Where(p => Asked(p.McId, p.StartDate))
                .Select(p => (Process: ProcessKey(args.FilterType, p.WorkPartsNo, p.WorkPartsName, p.ProcessName, p.MainPrgNo), Time: p.WorkerLinkWorkingTime));
            var stops = ReadRecords<ProcessStop>("process_stops.csv").Where(s => Asked(s.McId, s.StartDate))
                .Select(s => (Process: ProcessKey(args.FilterType, s.NextWorkPartsNo, s.NextWorkPartsName, s.NextProcessName, s.NextMainPrgNo), Time: s.WorkerLinkWorkingTime));
            var list = new List<WorkerWorkTimes>();
            foreach (var (type, times) in new[] { (OperationType.Pause, pauses.ToList()), (OperationType.停止, stops.ToList()) })
            {
                if (times.Sum(x => x.Time) <= 0)
                    continue;
                list.Add(new WorkerWorkTimes
                {
                    Key = new WorkTimeOpeKey { OperationType = type },
                    ProcessTimes = times.GroupBy(x => x.Process).ToDictionary(g => g.Key, g => g.Sum(x => x.Time)),
                });
            }
            return list;
        }
    }
}

// Stand-in for the server's monthly cycle-time analysis history (SearchCycleTimeHistory), which the improvement-potential
// trend (013) and the improvement matrix (056) read: the rows of cycle_time_history.csv (one a machine, month and process, the potentials in seconds)
// of the asked machines that the session's user sees, whose month lies within the asked span.
// The power trend (030) reads the monthly energies of power_aggregates.csv (besides aggregates.csv) through
// SearchDwhAggregate2 (MainService.HistorySearch.cs).
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchCycleTimeHistory", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchCycleTimeHistoryResponse")]
        List<CycleTimeAnalysisHistoryData> SearchCycleTimeHistory(string loginKey, SearchCycleTimeHistoryArgs args);
    }

    public partial class MainService
    {
        public List<CycleTimeAnalysisHistoryData> SearchCycleTimeHistory(string loginKey, SearchCycleTimeHistoryArgs args)
        {
            var machines = Visible(Get(loginKey).User, false).Where(x => args.TargetMcIdList.Contains(x.McId)).ToDictionary(x => x.McId);
            var rows = ReadRecords<CycleTimeAnalysisHistoryData>("cycle_time_history.csv")
                .Where(x => machines.ContainsKey(x.McId) && x.AggregateMonth >= args.SearchStart && x.AggregateMonth <= args.SearchEnd)
                .ToList();
            foreach (var x in rows)
            {
                FillMachine(x, machines[x.McId]);
                x.MachineryName = machines[x.McId].Name;
            }
            return rows;
        }
    }
}

// Stand-in for the server's side of the cut result overlay (part 002): the process ends of one process
// (SearchDwhProcessEndTimes), from process_ends.csv, within the condition's period and machines (those listed, even
// with its machine filter off), narrowed to the
// process's part number, process name and main program where the process names them, oldest first, each with its
// running time.
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhProcessEndTimes", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhProcessEndTimesResponse")]
        List<ProcessEnd> SearchDwhProcessEndTimes(string loginKey, ProcessEndSearchCondition condition, PipeProcessInfo processInfo);
    }

    public partial class MainService
    {
        public List<ProcessEnd> SearchDwhProcessEndTimes(string loginKey, ProcessEndSearchCondition condition, PipeProcessInfo processInfo)
        {
            var ends = SearchHistory<ProcessEnd>(loginKey, "process_ends.csv", "StartDate", condition, int.MaxValue, 0, where: x => OfProcess(processInfo, x.WorkPartsNo, x.ProcessName, x.MainPrgNo)).ResultList
                .Where(x => (condition.SelectedMcIdList?.Count ?? 0) == 0 || condition.SelectedMcIdList.Contains(x.McId)).ToList();
            // The running time (minutes, as 002's list shows it): the run's span less its pauses (seconds)
            ends.ForEach(x => x.RunningTime = (x.Span.TotalSeconds - x.PauseTime) / 60);
            return ends;
        }

        /// <summary>The record is of the process (an empty part number, process or program matches any)</summary>
        static bool OfProcess(PipeProcessInfo p, string partsNo, string processName, string prgName) =>
            p == null || ((p.PartsNum == "" || p.PartsNum == partsNo) && (p.ProcessName == "" || p.ProcessName == processName) && (p.PrgName == "" || p.PrgName == prgName));
    }
}

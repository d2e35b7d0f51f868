// Stand-in for the server's alarm durations, which the Kaizen app's steps 2A (per machine) and 2C (per alarm) ask for:
// the seconds of the alarms of alarms.csv started in the period (its last day included), for each machine asked that the
// user sees (0 where it had none), summed as SearchKaizenAlarmInfos sums them.
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAlarmDuration", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAlarmDurationResponse")]
        Dictionary<string, Dictionary<string, double>> GetAlarmDuration(string loginKey, List<string> mcIds, DateTime start, DateTime end);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAlarmDurationFor2A", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAlarmDurationFor2AResponse")]
        Dictionary<string, double> GetAlarmDurationFor2A(string loginKey, List<string> mcIds, DateTime start, DateTime end);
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
    }
}

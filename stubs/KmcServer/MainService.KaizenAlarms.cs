// Stand-in for the server's Kaizen alarm infos, which the Kaizen app asks for its alarm step and its monthly alarm report
// (SearchKaizenAlarmInfos): for each machine asked that the user sees, the alarms of alarms.csv started in the period
// (its last day included), each alarm's total seconds and its count per day.
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using GalleVio.AzureDb;
using GalleVio.KaizenApps;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchKaizenAlarmInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchKaizenAlarmInfosResponse")]
        List<KaizenAlarmInfo> SearchKaizenAlarmInfos(string loginKey, SearchKaizenAlarmInfoArgs args);
    }

    public partial class MainService
    {
        public List<KaizenAlarmInfo> SearchKaizenAlarmInfos(string loginKey, SearchKaizenAlarmInfoArgs args)
        {
            var mcIds = Visible(Get(loginKey).User, false).Select(x => x.McId).Where(x => args.McIds?.Contains(x) == true).ToList();
            var alarms = ReadRecords<Alarm>("alarms.csv")
                .Where(a => mcIds.Contains(a.McId) && a.AlarmStartDate >= args.StartDate.Date && a.AlarmStartDate < args.EndDate.Date.AddDays(1));
            return alarms.GroupBy(a => a.McId).Select(g =>
            {
                var info = new KaizenAlarmInfo { McId = g.Key };
                foreach (var a in g)
                {
                    info.Duration.TryGetValue(a.AlarmContent, out var seconds);
                    info.Duration[a.AlarmContent] = seconds + (a.AlarmEndDate - a.AlarmStartDate).TotalSeconds;
                    if (!info.Occurrence.TryGetValue(a.AlarmContent, out var days))
                        info.Occurrence[a.AlarmContent] = days = new Dictionary<System.DateTime, int>();
                    days.TryGetValue(a.AlarmStartDate.Date, out var count);
                    days[a.AlarmStartDate.Date] = count + 1;
                }
                return info;
            }).ToList();
        }
    }
}

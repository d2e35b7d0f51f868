// Stand-in for the server's factory comparison (GetFactoryComparisonData): the operating-state times of the
// machines of the condition that the session's user sees (operating_times.csv, one row a machine and day, times in
// seconds), from the condition's first day to its last, summed per machine and period of its AggregateType
// (a day, a week from Sunday, a month).
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using GalleVio.AzureDb;
using GalleVio.Enums;
using GalleVio.FactoryComparison;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetFactoryComparisonData", ReplyAction = MainServiceNs.Ns + "/IMainService/GetFactoryComparisonDataResponse")]
        List<Aggregate> GetFactoryComparisonData(string loginKey, SearchCondition cond);
    }

    public partial class MainService
    {
        public List<Aggregate> GetFactoryComparisonData(string loginKey, SearchCondition cond)
        {
            var machines = Visible(Get(loginKey).User, false).Where(x => cond.TargetIds.Contains(x.McId)).ToDictionary(x => x.McId);
            var from = cond.SpanStart.Date;
            var to = cond.SpanEnd.Date.AddDays(1);
            return ReadRecords<Aggregate>("operating_times.csv")
                .Where(x => machines.ContainsKey(x.McId) && x.AggregateFrom >= from && x.AggregateFrom < to)
                .GroupBy(x => (x.McId, Start: PeriodStart(cond.AggregateType, x.AggregateFrom)))
                .Select(g =>
                {
                    var sum = new Aggregate
                    {
                        McId = g.Key.McId,
                        AggregateFrom = g.Key.Start,
                        AggregateTo = g.Max(x => x.AggregateTo),
                        RunningTime = g.Sum(x => x.RunningTime),
                        PowerOnTime = g.Sum(x => x.PowerOnTime),
                        CutTime = g.Sum(x => x.CutTime),
                        PauseTime = g.Sum(x => x.PauseTime),
                        StopTime = g.Sum(x => x.StopTime),
                    };
                    FillMachine(sum, machines[sum.McId]);
                    return sum;
                })
                .OrderBy(x => x.McId).ThenBy(x => x.AggregateFrom).ToList();
        }

        static DateTime PeriodStart(AggregateType type, DateTime date) => type switch
        {
            AggregateType.Weekly => date.Date.AddDays(-(int)date.DayOfWeek),
            AggregateType.Monthly => new DateTime(date.Year, date.Month, 1),
            _ => date.Date,
        };
    }
}

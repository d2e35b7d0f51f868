// Stand-in for the server's operations of the Kaizen app (part 018): the potential aggregates of the machines asked in the
// period asked (potential_aggregates.csv), and the consideration results the app saves, appended to
// kaizen_consider_results.csv, which SearchDwhKaizenConsiderResults reads.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.AzureDb;
using GalleVio.KaizenApps;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchPotentialAggregates", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchPotentialAggregatesResponse")]
        List<PotentialAggregate> SearchPotentialAggregates(string loginKey, PotentialAggregateSearchArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AddKaizenConsiderResults", ReplyAction = MainServiceNs.Ns + "/IMainService/AddKaizenConsiderResultsResponse")]
        void AddKaizenConsiderResults(string loginKey, List<KaizenConsiderResult> results);
    }

    public partial class MainService
    {
        // Id,McId,AggregatedMonth(yyyy/MM),PartsNum,PartsName,ProcessName,MainPrgName,ToolNo,PotentialItemType,ImpPotential
        public List<PotentialAggregate> SearchPotentialAggregates(string loginKey, PotentialAggregateSearchArgs args)
        {
            Get(loginKey);
            var from = new DateTime(args.SearchStart.Year, args.SearchStart.Month, 1);
            return ToolLifeRows("potential_aggregates.csv").Select(r => new PotentialAggregate
            {
                Id = r[0], McId = r[1], AggregatedMonth = DateTime.ParseExact(r[2], "yyyy/MM", CultureInfo.InvariantCulture),
                PartsNum = r[3], PartsName = r[4], ProcessName = r[5], MainPrgName = r[6], ToolNo = r[7],
                PotentialItemType = (PotentialItemType)Enum.Parse(typeof(PotentialItemType), r[8]), ImpPotential = Num(r[9]),
            }).Where(x => (args.McIdList ?? new List<string>()).Contains(x.McId) && x.AggregatedMonth >= from && x.AggregatedMonth <= args.SearchEnd).ToList();
        }

        public void AddKaizenConsiderResults(string loginKey, List<KaizenConsiderResult> results)
        {
            Get(loginKey);
            string Clean(string s) => (s ?? "").Replace(",", " ").Replace("\n", " ");
            lock (Store)
                File.AppendAllLines(Path.Combine(Store.Dir, "kaizen_consider_results.csv"), results.Select(x => string.Join(",",
                    Clean(x.Id), Clean(x.McId), Clean(x.Country), Clean(x.Company), Clean(x.Factory), Clean(x.Building), Clean(x.LineName),
                    Clean(x.MachineryName), (x.ConsideredDate == default ? DateTime.Now : x.ConsideredDate).ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture), Clean(x.PartsNum),
                    Clean(x.PartsName), Clean(x.ProcessName), Clean(x.MainPrgName), Clean(x.ToolNo), (int)x.PotentialItemType,
                    x.ImpPotential.ToString(CultureInfo.InvariantCulture), (int)x.ConsiderResultType,
                    x.ImpPerformance.ToString(CultureInfo.InvariantCulture), Clean(x.Remarks))));
        }
    }
}

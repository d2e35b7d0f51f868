// Stand-in for the server's Kaizen consideration results, which the Kaizen consideration history (part 015) searches
// (SearchDwhKaizenConsiderResults): the rows of kaizen_consider_results.csv whose machine is among those asked and whose
// consideration date lies in the period asked.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.ServiceModel;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhKaizenConsiderResults", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhKaizenConsiderResultsResponse")]
        List<KaizenConsiderResult> SearchDwhKaizenConsiderResults(string loginKey, KaizenConsiderResultSearchCondition condition);
    }

    public partial class MainService
    {
        // Id,McId,Country,Company,Factory,Building,LineName,MachineryName,ConsideredDate,PartsNum,PartsName,ProcessName,
        // MainPrgName,ToolNo,PotentialItemType,ImpPotential,ConsiderResultType,ImpPerformance,Remarks
        public List<KaizenConsiderResult> SearchDwhKaizenConsiderResults(string loginKey, KaizenConsiderResultSearchCondition condition)
        {
            Get(loginKey);
            var mcIds = condition.SelectedMcIdList ?? new List<string>();
            return ToolLifeRows("kaizen_consider_results.csv").Select(r => new KaizenConsiderResult
            {
                Id = r[0], McId = r[1], Country = r[2], Company = r[3], Factory = r[4], Building = r[5], LineName = r[6], MachineryName = r[7],
                ConsideredDate = DateTime.ParseExact(r[8], "yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture),
                PartsNum = r[9], PartsName = r[10], ProcessName = r[11], MainPrgName = r[12], ToolNo = r[13],
                PotentialItemType = (PotentialItemType)Enum.Parse(typeof(PotentialItemType), r[14]), ImpPotential = Num(r[15]),
                ConsiderResultType = (ConsiderResultType)Enum.Parse(typeof(ConsiderResultType), r[16]), ImpPerformance = Num(r[17]), Remarks = r[18],
            }).Where(x => mcIds.Contains(x.McId) && x.ConsideredDate >= condition.ConsideredFromDate && x.ConsideredDate < condition.ConsideredToDate).ToList();
        }
    }
}

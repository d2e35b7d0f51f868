// Stand-in for the server's breakdown search of the data warehouse (SearchDwhMcAccidents), which the maintenance
// dashboard (part 065) reads: the breakdowns in dwh_mc_accidents.csv (Id, McId, OccuredDate, EndDate, ImpactLevel,
// State, ActualManHours, Money, CurrencySymbol, McPartsName), of the asked machines the session's user sees, whose
// repair ended within the condition's period (and is completed when asked), per machine.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.McAccidentStatus;
using GalleVio.TimeBasedMaintenance;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhMcAccidents", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhMcAccidentsResponse")]
        Dictionary<string, List<McAccident>> SearchDwhMcAccidents(string loginKey, McAccidentSearchCondition condition);
    }

    public partial class MainService
    {
        /// <summary>Each asked machine the user sees, with its breakdowns that ended in the period (the end day counts whole)</summary>
        public Dictionary<string, List<McAccident>> SearchDwhMcAccidents(string loginKey, McAccidentSearchCondition condition)
        {
            var mcIds = Visible(Get(loginKey).User, false).Select(x => x.McId).Where(condition.SelectedMcIdList.Contains).ToList();
            var path = Path.Combine(Store.Dir, "dwh_mc_accidents.csv");
            var accidents = !File.Exists(path) ? new List<McAccident>() : File.ReadAllLines(path)
                .Where(x => x.Trim().Length > 0 && !x.StartsWith("#"))
                .Select(x => x.Split(','))
                .Select(r => new McAccident
                {
                    Id = r[0],
                    McId = r[1],
                    OccuredDate = DateTime.Parse(r[2], CultureInfo.InvariantCulture),
                    StartDate = DateTime.Parse(r[2], CultureInfo.InvariantCulture),
                    EndDate = DateTime.Parse(r[3], CultureInfo.InvariantCulture),
                    ImpactLevel = (ImpactLevel)Enum.Parse(typeof(ImpactLevel), r[4]),
                    State = (McAccidentState)Enum.Parse(typeof(McAccidentState), r[5]),
                    ActualManHours = double.Parse(r[6], CultureInfo.InvariantCulture),
                    Money = double.Parse(r[7], CultureInfo.InvariantCulture),
                    CurrencySymbol = r[8],
                    McPartsName = r[9],
                })
                .Where(x => x.EndDate >= condition.EndFromDate.Date && x.EndDate < condition.EndToDate.Date.AddDays(1))
                .Where(x => !condition.OnlyCompleted || x.State == McAccidentState.Completed)
                .ToList();
            return mcIds.ToDictionary(x => x, x => accidents.Where(a => a.McId == x).OrderBy(a => a.OccuredDate).ToList());
        }
    }
}

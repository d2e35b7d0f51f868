// Stand-in for the server's tool maker share data (GetAccessibleUsers, SearchLoggerTools): the users whose machines
// the session user may analyse (its company's users, and for a tool maker the users of the companies that disclose
// their tool data to it in data_disclosures.csv), and the loggers' tools of logger_tools.csv on the asked machines
// among those users' machines (all of them for IsAllUser).
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAccessibleUsers", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAccessibleUsersResponse")]
        List<AdminInfo> GetAccessibleUsers(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchLoggerTools", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchLoggerToolsResponse")]
        List<LoggerTool> SearchLoggerTools(string loginKey, ToolShareSearchArgs args);
    }

    public partial class MainService
    {
        /// <summary>The companies whose machines the user may analyse</summary>
        List<string> ShareCompanies(User user)
        {
            var r = new List<string> { user.Company };
            if (Store.SettingList("ToolMakers").Contains(user.Company))
                lock (AdminLock)
                    r.AddRange(CsvRows(DisclosuresPath).Where(x => x[1] == "Tool" && bool.Parse(x[4]) && (x[2] == user.Company || x[3] == user.Company)).Select(x => x[0]));
            return r;
        }

        public List<AdminInfo> GetAccessibleUsers(string loginKey)
        {
            var companies = ShareCompanies(Get(loginKey).User);
            return Store.Users.Where(x => companies.Contains(x.Company))
                .Select(u => new AdminInfo { OperationUser = u.Id, CompanyName = u.Company, CountryName = u.Country, LengthUnitType = u.LengthUnit }).ToList();
        }

        /// <summary>logger_tools.csv: McId, ToolNo, ToolName, ToolCategory, ToolSubCategory, Maker, ModelNo, Dia, PartsNo, ProcessName</summary>
        public List<LoggerTool> SearchLoggerTools(string loginKey, ToolShareSearchArgs args)
        {
            var companies = ShareCompanies(Get(loginKey).User);
            var mcIds = Store.Machines.Where(x => companies.Contains(x.Company)).Select(x => x.McId)
                .Where(x => args.IsAllUser || (args.McIdList ?? new List<string>()).Contains(x)).ToList();
            return CsvRows(Path.Combine(Store.Dir, "logger_tools.csv")).Where(r => mcIds.Contains(r[0])).Select((r, i) => new LoggerTool
            {
                ID = i + 1, McId = r[0], ToolNo = r[1], ToolName = r[2], ToolCategory = int.Parse(r[3]), ToolSubCategory = int.Parse(r[4]),
                Maker = int.Parse(r[5]), ModelNo = r[6], Dia = double.Parse(r[7], CultureInfo.InvariantCulture), PartsNo = r[8], ProcessName = r[9],
            }).ToList();
        }
    }
}

// Stand-in for the factory data server's MainService: sessions for logged-in users, and the answers of the
// operations IMainServiceContract lists, computed from DataStore (machines visible to the session's user, records
// filtered by machine and period).
using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

namespace KmcServer
{
    /// <summary>A refused login or an unknown session; the client relogs in on it.</summary>
    public class LoginException : Exception
    {
        public LoginException(string message)
            : base(message)
        {
        }
    }

    [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single, ConcurrencyMode = ConcurrencyMode.Multiple)]
    public partial class MainService : IMainServiceContract
    {
        public const string WrongPasswordMessage = "The user name or password is incorrect.";
        public const string WrongAdminPasswordMessage = "The administrator password is incorrect.";

        class Session
        {
            public User User;
            public LoginArgs Args;
            public int AccessLevel = 1;
        }

        readonly DataStore Store;
        readonly Dictionary<string, Session> Sessions = new Dictionary<string, Session>();

        public MainService(DataStore store)
        {
            Store = store;
        }

        Session Get(string loginKey)
        {
            lock (Sessions)
            {
                if (loginKey != null && Sessions.TryGetValue(loginKey, out var s))
                    return s;
            }
            throw new LoginException("Not logged in.");
        }

        string Open(User user, LoginArgs args)
        {
            var key = Guid.NewGuid().ToString("N");
            lock (Sessions)
                Sessions[key] = new Session { User = user, Args = args };
            Console.WriteLine("login " + user.Id + " from " + args?.PcName);
            return key;
        }

        public void TestCommunication()
        {
        }

        /// <summary>Anonymous login of an approved PC: the key is empty when the PC is not approved.</summary>
        public string Login(LoginArgs loginArgs)
        {
            if (loginArgs?.PcAuthenticationKey == null || !Store.Pcs.TryGetValue(loginArgs.PcAuthenticationKey, out var userId))
                return "";
            return Open(Store.Users.First(x => x.Id == userId), loginArgs);
        }

        public string LoginWithPassword(LoginArgs loginArgs, string password)
        {
            var user = Store.Users.FirstOrDefault(x => x.Id == loginArgs?.OperationUser);
            if (user == null || user.Password != password)
                throw new LoginException(WrongPasswordMessage);
            return Open(user, loginArgs);
        }

        public void Logout(string loginKey)
        {
            lock (Sessions)
                Sessions.Remove(loginKey ?? "");
        }

        public string GetDbMasterId(string loginKey)
        {
            Get(loginKey);
            return Store.Users.FirstOrDefault(x => x.IsMaster)?.Id ?? "";
        }

        public ServerInfo GetServerInfo(string loginKey)
        {
            var s = Get(loginKey);
            return new ServerInfo
            {
                AccessableMcExists = Visible(s.User, false).Any(),
                IsMachineMaker = Store.SettingList("MachineMakers").Contains(s.User.Company),
                IsToolMaker = Store.SettingList("ToolMakers").Contains(s.User.Company),
                DownloadSplitNum = int.TryParse(Store.Setting("DownloadSplitNum"), out var n) ? n : 1,
                LoadEqualizeTrendValueEqualErrorCount = int.TryParse(Store.Setting("LoadEqualizeTrendValueEqualErrorCount"), out var c) ? c : 10,
            };
        }

        public bool GetIsInternalConnection(string loginKey)
        {
            var ip = Get(loginKey).Args?.IpAddress ?? "";
            return Store.SettingList("InternalNetworks").Any(ip.StartsWith);
        }

        public AdminInfo GetUserLocation(string loginKey)
        {
            var u = Get(loginKey).User;
            return new AdminInfo { OperationUser = u.Id, CompanyName = u.Company, CountryName = u.Country, LengthUnitType = u.LengthUnit };
        }

        public void SetAccessLevel(string loginKey, AccessLevelSetInfo accessLevelSetInfo)
        {
            var s = Get(loginKey);
            // A level above 2 (the administrator's) needs the master user's password; the viewer drops back to 2 without it.
            // A wrong one is a plain fault: the session stays, as the client keeps it on faults that are not about login.
            if (accessLevelSetInfo.Level > 2 && Store.Users.FirstOrDefault(x => x.IsMaster)?.Password != accessLevelSetInfo.AdminPassword)
                throw new FaultException(WrongAdminPasswordMessage);
            s.AccessLevel = accessLevelSetInfo.Level;
        }

        /// <summary>A user sees the machines of their own company; a machine maker sees every machine unless myCompanyOnly.</summary>
        IEnumerable<MachineInfoKey> Visible(User user, bool myCompanyOnly)
        {
            var maker = !myCompanyOnly && Store.SettingList("MachineMakers").Contains(user.Company);
            return Store.Machines.Where(x => maker || x.Company == user.Company);
        }

        IEnumerable<MachineInfoKey> Select(string loginKey, bool myCompanyOnly, List<string> mcIds, List<MachineMajorType> majorTypes)
        {
            var mcs = Visible(Get(loginKey).User, myCompanyOnly);
            if (mcIds != null && mcIds.Any())
                return mcs.Where(x => mcIds.Contains(x.McId));
            if (majorTypes != null && majorTypes.Any() && !majorTypes.Contains(MachineMajorType.All))
                mcs = mcs.Where(x => majorTypes.Contains(x.MajorType));
            return mcs;
        }

        public List<MachineInfoKey> GetMcKeyListWithMcArgs(string loginKey, GetMcArgs args) =>
            Select(loginKey, args.MyCompanyOnly, args.McIds, args.MajorTypes).ToList();

        public List<MachineInfoLite> GetMcInfoLites(string loginKey, GetMcLiteArgs args) =>
            Select(loginKey, args.MyCompanyOnly, null, args.MajorTypes).Select(x => new MachineInfoLite
            {
                McId = x.McId,
                Name = x.Name,
                Country = x.Country,
                Company = x.Company,
                Factory = x.Factory,
                Building = x.Building,
                LineName = x.LineName,
                MajorType = x.MajorType,
                IsDisable = x.IsDisable,
            }).ToList();

        /// <summary>The records of the user's machines that started within the period, sorted, then paged.</summary>
        public SearchResult<ProcessRecord> SearchDwhProcessRecord(string loginKey, ProcessRecordSearchCondition condition, int limit, int offset)
        {
            var mcIds = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            List<ProcessRecord> records;
            lock (Store.Records)
                records = Store.Records.ToList();
            var q = records.Where(x => mcIds.Contains(x.McId) && x.StartDate >= condition.FromDate && x.StartDate <= condition.ToDate);
            if (condition.McIdFilterEnabled)
                q = q.Where(x => condition.SelectedMcIdList.Contains(x.McId));
            if (condition.ProcessNameFilterEnabled)
                q = q.Where(x => condition.SelectedProcessNameList.Contains(x.ProcessName));
            var prop = typeof(ProcessRecord).GetProperty(condition.SortColumn ?? "") ?? typeof(ProcessRecord).GetProperty(nameof(ProcessRecord.StartDate));
            q = condition.Acending ? q.OrderBy(x => prop.GetValue(x)) : q.OrderByDescending(x => prop.GetValue(x));
            return new SearchResult<ProcessRecord>(q.Skip(Math.Max(0, offset)).Take(Math.Max(0, limit)));
        }

        public void UpdateDwhProcessRecords(string loginKey, List<ProcessRecord> items)
        {
            var mcIds = Visible(Get(loginKey).User, false).Select(x => x.McId).ToList();
            Store.AddRecords(items.Where(x => mcIds.Contains(x.McId)));
        }

        /// <summary>The asked menu ids that disabled_menus.csv disables for the session user's company</summary>
        public List<string> GetDisableAppMenuIds2(string loginKey, List<string> menuIds)
        {
            var company = Get(loginKey).User.Company;
            var disabled = Store.DisabledMenus.Where(x => x.Key == company).Select(x => x.Value).ToList();
            return (menuIds ?? new List<string>()).Where(disabled.Contains).ToList();
        }
    }
}

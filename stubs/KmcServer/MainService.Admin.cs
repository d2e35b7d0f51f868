// Stand-in for the server's administrator operations that the viewer's administrator functions call: the company's
// administration record (GetEditAdmin/SetEditAdmin, kept in admins.xml, one AdminInfo per company; a company without
// one gets a fresh record), the approved PCs of pcs.csv (GetEditPcAuthenticationList, DeapprovePcAuthentication
// removes them from the file), the machinery share requests of machinery_shares.csv (RequestMachineryShare,
// GetMachineryRequestInfo, AcceptMachineryShare), the company's authorized mail domains (GetAuthorizedDomainList), the
// address a session's requests come from (GetLoginInfo) and the tool catalog's login test (ToolsUnitedApiTest: there
// is no tool catalog service here, the logins of settings.ini's ToolsUnitedAccounts stand for its accounts). Reading or changing the administration record and the PCs needs
// the administrator's access level (3, set by SetAccessLevel with the master user's password), as does accepting a
// share as the administrator.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using System.ServiceModel;
using System.ServiceModel.Channels;
using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetEditAdmin", ReplyAction = MainServiceNs.Ns + "/IMainService/GetEditAdminResponse")]
        AdminInfo GetEditAdmin(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SetEditAdmin", ReplyAction = MainServiceNs.Ns + "/IMainService/SetEditAdminResponse")]
        void SetEditAdmin(string loginKey, AdminInfo adminInfo);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetEditPcAuthenticationList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetEditPcAuthenticationListResponse")]
        List<PcAuthenticationInfo> GetEditPcAuthenticationList(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeapprovePcAuthentication", ReplyAction = MainServiceNs.Ns + "/IMainService/DeapprovePcAuthenticationResponse")]
        void DeapprovePcAuthentication(string loginKey, List<string> pcAuthenticationKeys);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/RequestMachineryShare", ReplyAction = MainServiceNs.Ns + "/IMainService/RequestMachineryShareResponse")]
        void RequestMachineryShare(string loginKey, string address, List<string> mcIds);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMachineryRequestInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMachineryRequestInfoResponse")]
        MachineryShareRequest GetMachineryRequestInfo(string loginKey, int id);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/AcceptMachineryShare", ReplyAction = MainServiceNs.Ns + "/IMainService/AcceptMachineryShareResponse")]
        void AcceptMachineryShare(string loginKey, int id, int userNo);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAuthorizedDomainList", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAuthorizedDomainListResponse")]
        List<string> GetAuthorizedDomainList(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetLoginInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/GetLoginInfoResponse")]
        PublicLoginInfo GetLoginInfo(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/ToolsUnitedApiTest", ReplyAction = MainServiceNs.Ns + "/IMainService/ToolsUnitedApiTestResponse")]
        void ToolsUnitedApiTest(string loginKey, ToolsUnitedApiTestArgs args);
    }

    public partial class MainService
    {
        readonly object AdminLock = new object();

        Session Admin(string loginKey)
        {
            var s = Get(loginKey);
            if (s.AccessLevel < 3)
                throw new FaultException("The administrator's access level is needed.");
            return s;
        }

        string AdminsPath => Path.Combine(Store.Dir, "admins.xml");

        List<AdminInfo> ReadAdmins()
        {
            if (!File.Exists(AdminsPath)) return new List<AdminInfo>();
            using (var stream = File.OpenRead(AdminsPath))
                return (List<AdminInfo>)new DataContractSerializer(typeof(List<AdminInfo>)).ReadObject(stream);
        }

        public AdminInfo GetEditAdmin(string loginKey)
        {
            var u = Admin(loginKey).User;
            lock (AdminLock)
                return ReadAdmins().FirstOrDefault(x => x.CompanyName == u.Company)
                    ?? new AdminInfo { OperationUser = u.Id, CompanyName = u.Company, CountryName = u.Country, LengthUnitType = u.LengthUnit };
        }

        /// <summary>Replaces the record of the session user's company (its company name cannot be changed)</summary>
        public void SetEditAdmin(string loginKey, AdminInfo adminInfo)
        {
            var u = Admin(loginKey).User;
            adminInfo.CompanyName = u.Company;
            lock (AdminLock)
            {
                var admins = ReadAdmins().Where(x => x.CompanyName != u.Company).ToList();
                admins.Add(adminInfo);
                using (var stream = File.Create(AdminsPath))
                    new DataContractSerializer(typeof(List<AdminInfo>)).WriteObject(stream, admins);
            }
        }

        string PcsPath => Path.Combine(Store.Dir, "pcs.csv");

        /// <summary>The approved PCs whose login runs as a user of the session user's company</summary>
        public List<PcAuthenticationInfo> GetEditPcAuthenticationList(string loginKey)
        {
            var company = Admin(loginKey).User.Company;
            lock (AdminLock)
            {
                return CsvRows(PcsPath)
                    .Select(r => (r, user: Store.Users.FirstOrDefault(x => x.Id == r[2])))
                    .Where(x => x.user?.Company == company)
                    .Select(x => new PcAuthenticationInfo
                    {
                        AuthenticationKey = x.r[0],
                        PcName = x.r[1],
                        OperationUser = x.r[2],
                        UserCompanyName = company,
                        Country = x.user.Country,
                    })
                    .ToList();
            }
        }

        /// <summary>Withdraws the approval of the PCs of these keys (of the session user's company): they leave pcs.csv</summary>
        public void DeapprovePcAuthentication(string loginKey, List<string> pcAuthenticationKeys)
        {
            var company = Admin(loginKey).User.Company;
            lock (AdminLock)
            {
                var keys = new HashSet<string>((pcAuthenticationKeys ?? new List<string>())
                    .Where(k => Store.Pcs.TryGetValue(k, out var id) && Store.Users.Any(u => u.Id == id && u.Company == company)));
                File.WriteAllLines(PcsPath, File.ReadAllLines(PcsPath).Where(x => !keys.Contains(x.Split(',')[0].Trim())));
                foreach (var k in keys)
                    Store.Pcs.Remove(k);
            }
        }

        string SharesPath => Path.Combine(Store.Dir, "machinery_shares.csv");
        const string SharesHeader = "# ID,User1,User1Address,User2,User2Address,AdminAddress,ShareMcIDs(|),RequestDate,User1Accept,User2Accept,AdminAccept";

        List<MachineryShareRequest> ReadShares() => CsvRows(SharesPath).Select(r => new MachineryShareRequest
        {
            ID = int.Parse(r[0], CultureInfo.InvariantCulture),
            User1 = r[1],
            User1Address = r[2],
            User2 = r[3],
            User2Address = r[4],
            AdminAddress = r[5],
            ShareMcIDs = r[6],
            RequestDate = DateTime.Parse(r[7], CultureInfo.InvariantCulture),
            User1Accept = bool.Parse(r[8]),
            User2Accept = bool.Parse(r[9]),
            AdminAccept = bool.Parse(r[10]),
        }).ToList();

        void WriteShares(IEnumerable<MachineryShareRequest> shares) =>
            File.WriteAllLines(SharesPath, new[] { SharesHeader }.Concat(shares.Select(x => string.Join(",",
                x.ID.ToString(CultureInfo.InvariantCulture), x.User1, x.User1Address, x.User2, x.User2Address, x.AdminAddress, x.ShareMcIDs,
                x.RequestDate.ToString("s", CultureInfo.InvariantCulture), x.User1Accept, x.User2Accept, x.AdminAccept))));

        /// <summary>
        /// A request of the session user to share machines of their company with the user of the mail address: the
        /// requester has accepted it; the partner and the company's administrator (its record's first mail address)
        /// have not yet.
        /// </summary>
        public void RequestMachineryShare(string loginKey, string address, List<string> mcIds)
        {
            var u = Get(loginKey).User;
            var own = Visible(u, true).Select(x => x.McId).ToList();
            if (string.IsNullOrWhiteSpace(address) || mcIds == null || mcIds.Count == 0 || mcIds.Any(x => !own.Contains(x)))
                throw new FaultException("A share needs the partner's address and machines of the requester's company.");
            lock (AdminLock)
            {
                var shares = ReadShares();
                var admin = ReadAdmins().FirstOrDefault(x => x.CompanyName == u.Company);
                shares.Add(new MachineryShareRequest
                {
                    ID = shares.Select(x => x.ID).DefaultIfEmpty(0).Max() + 1,
                    User1 = u.Id,
                    User1Address = "",
                    User2 = "",
                    User2Address = address.Trim(),
                    AdminAddress = admin?.MailAddresses.FirstOrDefault() ?? "",
                    ShareMcIdList = mcIds,
                    RequestDate = DateTime.Now,
                    User1Accept = true,
                });
                WriteShares(shares);
            }
        }

        /// <summary>The request of this number; null when there is none</summary>
        public MachineryShareRequest GetMachineryRequestInfo(string loginKey, int id)
        {
            Get(loginKey);
            lock (AdminLock)
                return ReadShares().FirstOrDefault(x => x.ID == id);
        }

        /// <summary>Accepts the request as party userNo: 1 the requester, 2 the partner (who becomes User2), 0 the requester's company's administrator</summary>
        public void AcceptMachineryShare(string loginKey, int id, int userNo)
        {
            var s = Get(loginKey);
            lock (AdminLock)
            {
                var shares = ReadShares();
                var request = shares.FirstOrDefault(x => x.ID == id) ?? throw new FaultException("There is no such request.");
                var requester = Store.Users.FirstOrDefault(x => x.Id == request.User1);
                if (userNo == 1 && request.User1 == s.User.Id)
                    request.User1Accept = true;
                else if (userNo == 2 && request.User1 != s.User.Id)
                {
                    request.User2 = s.User.Id;
                    request.User2Accept = true;
                }
                else if (userNo == 0 && s.AccessLevel >= 3 && requester?.Company == s.User.Company)
                    request.AdminAccept = true;
                else
                    throw new FaultException("The user cannot accept the request as this party.");
                WriteShares(shares);
            }
        }

        /// <summary>The mail domains of the session user's company's administration record</summary>
        public List<string> GetAuthorizedDomainList(string loginKey)
        {
            var company = Get(loginKey).User.Company;
            lock (AdminLock)
                return ReadAdmins().FirstOrDefault(x => x.CompanyName == company)?.AuthorizedDomainList ?? new List<string>();
        }

        /// <summary>The address the session's requests come from (the one its login reported when the channel does not tell)</summary>
        public PublicLoginInfo GetLoginInfo(string loginKey)
        {
            var s = Get(loginKey);
            var remote = OperationContext.Current != null && OperationContext.Current.IncomingMessageProperties.TryGetValue(RemoteEndpointMessageProperty.Name, out var p)
                ? (p as RemoteEndpointMessageProperty)?.Address : null;
            return new PublicLoginInfo { ClientIpAddress = remote ?? s.Args?.IpAddress ?? "" };
        }

        /// <summary>Refuses a tool catalog login that is not among settings.ini's ToolsUnitedAccounts (id:password)</summary>
        public void ToolsUnitedApiTest(string loginKey, ToolsUnitedApiTestArgs args)
        {
            Admin(loginKey);
            if (args == null || !Store.SettingList("ToolsUnitedAccounts").Contains(args.LoginId + ":" + args.LoginPass))
                throw new FaultException("The tool catalog refused the login.");
        }

        static IEnumerable<string[]> CsvRows(string path) => !File.Exists(path) ? Enumerable.Empty<string[]>() :
            File.ReadAllLines(path)
                .Where(x => x.Trim().Length > 0 && !x.TrimStart().StartsWith("#"))
                .Select(x => x.Split(',').Select(c => c.Trim()).ToArray())
                .ToList();
    }
}

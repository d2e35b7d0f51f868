// Stand-in for the server's tool catalog and tool data operations that the tool catalog plug-in calls: the catalog's
// addresses and the company's login there (GetCuttingToolCatalogInfo: the outside catalog site is not reachable, so
// its pages are the data folder's toolsunited_*.html on this server's own address, and its accounts are settings.ini's
// ToolsUnitedAccounts; the login is the CuttingToolCatalogId/Password of the company's administration record), the
// lock of a machine's tool management (ToolManageLocked, StartToolManageLock, EndToolManageLock: held by one session),
// and the upload of files (WriteFilesRedirect: stored under the data folder's files/ by their server path, for the
// machines the session's user sees; CompareAndReadFiles reads them back).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetCuttingToolCatalogInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/GetCuttingToolCatalogInfoResponse")]
        CuttingToolCatalogInfo GetCuttingToolCatalogInfo(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/ToolManageLocked", ReplyAction = MainServiceNs.Ns + "/IMainService/ToolManageLockedResponse")]
        bool ToolManageLocked(string loginKey, string mcId);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/StartToolManageLock", ReplyAction = MainServiceNs.Ns + "/IMainService/StartToolManageLockResponse")]
        void StartToolManageLock(string loginKey, string mcId);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/EndToolManageLock", ReplyAction = MainServiceNs.Ns + "/IMainService/EndToolManageLockResponse")]
        void EndToolManageLock(string loginKey, string mcId);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/WriteFilesRedirect", ReplyAction = MainServiceNs.Ns + "/IMainService/WriteFilesRedirectResponse")]
        ICollection<ServerFileInfo> WriteFilesRedirect(string loginKey, List<ServerFileWriteData> fileDataList, bool redirect);
    }

    public partial class MainService
    {
        public const string ToolCatalogAccountPage = "toolsunited_account.html";

        /// <summary>The session holding each machine's tool management lock</summary>
        readonly Dictionary<string, string> ToolManageLocks = new Dictionary<string, string>();

        public CuttingToolCatalogInfo GetCuttingToolCatalogInfo(string loginKey)
        {
            var company = Get(loginKey).User.Company;
            AdminInfo admin;
            lock (AdminLock)
                admin = ReadAdmins().FirstOrDefault(x => x.CompanyName == company);
            var pages = Address + WebPages.PagesPath;
            return new CuttingToolCatalogInfo
            {
                HomeUrl = pages + "toolsunited_home.html",
                StartUrl = pages + "toolsunited_start.html",
                ResultBaseUrl = pages + "toolsunited_result.html",
                Id = admin?.CuttingToolCatalogId ?? "",
                Password = admin?.CuttingToolCatalogPassword ?? "",
            };
        }

        /// <summary>Whether the catalog's login page may answer: the id and password are one of its accounts</summary>
        public bool IsToolCatalogAccount(string id, string password)
            => !string.IsNullOrEmpty(id) && Store.SettingList("ToolsUnitedAccounts").Contains(id + ":" + password);

        public bool ToolManageLocked(string loginKey, string mcId)
        {
            Get(loginKey);
            lock (ToolManageLocks)
                return ToolManageLocks.TryGetValue(mcId, out var holder) && holder != loginKey;
        }

        public void StartToolManageLock(string loginKey, string mcId)
        {
            Get(loginKey);
            lock (ToolManageLocks)
            {
                if (ToolManageLocks.TryGetValue(mcId, out var holder) && holder != loginKey)
                    throw new FaultException("The tool management of " + mcId + " is locked.");
                ToolManageLocks[mcId] = loginKey;
            }
        }

        public void EndToolManageLock(string loginKey, string mcId)
        {
            Get(loginKey);
            lock (ToolManageLocks)
                if (ToolManageLocks.TryGetValue(mcId, out var holder) && holder == loginKey)
                    ToolManageLocks.Remove(mcId);
        }

        /// <summary>Stores each file at files/&lt;its path&gt;; the path's first part is a machine the user sees</summary>
        public ICollection<ServerFileInfo> WriteFilesRedirect(string loginKey, List<ServerFileWriteData> fileDataList, bool redirect)
        {
            var mcIds = new HashSet<string>(Visible(Get(loginKey).User, false).Select(x => x.McId));
            var root = Path.GetFullPath(Path.Combine(Store.Dir, "files"));
            return (fileDataList ?? new List<ServerFileWriteData>()).Select(x =>
            {
                var parts = (x.Path ?? "").Replace('\\', '/').Split('/');
                var file = new FileInfo(Path.GetFullPath(Path.Combine(root, string.Join("/", parts))));
                if (!mcIds.Contains(parts[0]) || !file.FullName.StartsWith(root + Path.DirectorySeparatorChar))
                    throw new FaultException("No machine of yours: " + x.Path);
                file.Directory.Create();
                File.WriteAllBytes(file.FullName, x.Values ?? new byte[0]);
                file.Refresh();
                return new ServerFileInfo { Path = x.Path, Exists = true, Length = file.Length, LastWriteTime = file.LastWriteTime };
            }).ToList();
        }
    }
}

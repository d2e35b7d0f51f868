// Stand-in for the server's remote operation of a machine's PC (RequestRemoteDesktop, GetRemoteDesktopInfo,
// GetRemoteDesktopConfig): a request opens a new session of the machine (kept in remote_desktops.csv, one row a
// machine: McId,SessionId,StateMessage,UpdateDate). The machine's PC that would take the session up is not rebuilt:
// the session is ready at once. The remote operation page (remote_desktop.html of the data folder, served by
// WebPages) answers only for the machine's current session.
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetRemoteDesktopConfig", ReplyAction = MainServiceNs.Ns + "/IMainService/GetRemoteDesktopConfigResponse")]
        RemoteDesktopConfig GetRemoteDesktopConfig(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/RequestRemoteDesktop", ReplyAction = MainServiceNs.Ns + "/IMainService/RequestRemoteDesktopResponse")]
        void RequestRemoteDesktop(string loginKey, string mcId);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetRemoteDesktopInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/GetRemoteDesktopInfoResponse")]
        RemoteDesktopInfo GetRemoteDesktopInfo(string loginKey, string mcId);
    }

    public partial class MainService
    {
        const string RemoteDesktopsFile = "remote_desktops.csv";
        public const string RemoteDesktopPage = "remote_desktop.html";

        /// <summary>The address the server listens on (its web pages are under it)</summary>
        public string Address { get; set; } = "";

        public RemoteDesktopConfig GetRemoteDesktopConfig(string loginKey)
        {
            Get(loginKey);
            return new RemoteDesktopConfig { WebUrl = Address + WebPages.PagesPath + RemoteDesktopPage };
        }

        public void RequestRemoteDesktop(string loginKey, string mcId)
        {
            if (Select(loginKey, false, null, null).All(x => x.McId != mcId))
                throw new FaultException("The machine " + mcId + " is not one of the user's.");
            var path = Path.Combine(Store.Dir, RemoteDesktopsFile);
            lock (Store)
                File.WriteAllLines(path, new[] { "# McId,SessionId,StateMessage,UpdateDate" }
                    .Concat(CsvRows(path).Where(r => r[0] != mcId).Select(r => string.Join(",", r)))
                    .Concat(new[] { string.Join(",", mcId, Guid.NewGuid().ToString("N"), "Session ready", DateTimeOffset.Now.ToString("o")) }));
        }

        public RemoteDesktopInfo GetRemoteDesktopInfo(string loginKey, string mcId)
        {
            Get(loginKey);
            return RemoteDesktop(mcId) ?? new RemoteDesktopInfo { McId = mcId };
        }

        RemoteDesktopInfo RemoteDesktop(string mcId)
        {
            lock (Store)
                return CsvRows(Path.Combine(Store.Dir, RemoteDesktopsFile)).Where(r => r[0] == mcId)
                    .Select(r => new RemoteDesktopInfo { McId = r[0], SessionId = r[1], StateMessage = r[2], UpdateDate = DateTimeOffset.Parse(r[3], CultureInfo.InvariantCulture) })
                    .FirstOrDefault();
        }

        /// <summary>The page of a session answers while it is the machine's current one</summary>
        public bool IsRemoteDesktopSession(string mcId, string sessionId) => sessionId != "" && RemoteDesktop(mcId ?? "")?.SessionId == sessionId;
    }
}

// Stand-in for the server's web application as the viewer's remote view reaches it: GetWebAppUrlBase answers the
// address of the server's web pages (WebPages, under the server's own address), and the remote view's page
// (<base><language>/RealtimeOperatingStatus/RemoteOperationIndex?McId=…&LoginId=…&LoginKey=<hex of the key's UTF-8>)
// is made for a machine the logged-in user sees: its name and its in-machine cameras (remote_cameras.csv), or 404.
using System;
using System.Collections.Specialized;
using System.Linq;
using System.Net;
using System.ServiceModel;
using System.Text;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetWebAppUrlBase", ReplyAction = MainServiceNs.Ns + "/IMainService/GetWebAppUrlBaseResponse")]
        string GetWebAppUrlBase(string loginKey);
    }

    public partial class MainService
    {
        public const string RemoteViewPage = "RemoteOperationIndex";

        public string GetWebAppUrlBase(string loginKey)
        {
            Get(loginKey);
            return Address + WebPages.PagesPath;
        }

        /// <summary>The remote view's page of the machine the query names, for the session of its login key and id; null for none</summary>
        public string RemoteViewHtml(NameValueCollection query)
        {
            var hex = query["LoginKey"] ?? "";
            if (hex.Length % 2 != 0 || hex.Any(c => !Uri.IsHexDigit(c))) return null;
            var key = Encoding.UTF8.GetString(Enumerable.Range(0, hex.Length / 2).Select(i => Convert.ToByte(hex.Substring(i * 2, 2), 16)).ToArray());
            Session session;
            lock (Sessions)
                if (!Sessions.TryGetValue(key, out session) || session.User.Id != query["LoginId"]) return null;
            var mc = Visible(session.User, false).FirstOrDefault(x => x.McId == query["McId"]);
            if (mc == null) return null;
            var cameras = GetRemoteConfig(key, mc.McId).CameraConfig.Items.Select(x => "<li>" + WebUtility.HtmlEncode(x.Name) + "</li>");
            return "<html><head><title>" + WebUtility.HtmlEncode(mc.Name) + "</title></head><body><h1 id='mc'>" + WebUtility.HtmlEncode(mc.Name) +
                "</h1><ul id='cameras'>" + string.Concat(cameras) + "</ul></body></html>";
        }
    }
}

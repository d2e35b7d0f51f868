// Stand-in for the server's web pages: the .html files of the data folder (and the .js they load), served over HTTP under <address>/web/
// (on the server's own address, 127.0.0.1), for the viewer's browser views. A remote operation page answers only
// for a machine's current session (MainService.IsRemoteDesktopSession), the tool catalog's account page only for one of
// its accounts (MainService.IsToolCatalogAccount), the remote view's page (MainService.RemoteViewHtml) is made for its machine; others are 404.
using System;
using System.IO;
using System.Net;
using System.Text;
using System.Threading.Tasks;

namespace KmcServer
{
    public static class WebPages
    {
        public const string PagesPath = "/web/";

        /// <summary>Serves until the listener is stopped</summary>
        public static HttpListener Start(string address, DataStore store, MainService service)
        {
            var listener = new HttpListener();
            listener.Prefixes.Add(address + PagesPath);
            listener.Start();
            Task.Run(() =>
            {
                while (listener.IsListening)
                {
                    HttpListenerContext context;
                    try { context = listener.GetContext(); }
                    catch (Exception) { return; }
                    Answer(context, store, service);
                }
            });
            return listener;
        }

        static void Answer(HttpListenerContext context, DataStore store, MainService service)
        {
            using (var response = context.Response)
            {
                var name = Path.GetFileName(context.Request.Url.AbsolutePath);
                var path = Path.Combine(store.Dir, name);
                var query = context.Request.QueryString;
                var page = name == MainService.RemoteViewPage ? service.RemoteViewHtml(query) : null;
                var found = page != null || (name.EndsWith(".html") || name.EndsWith(".js")) && File.Exists(path)
                    && (name != MainService.RemoteDesktopPage || service.IsRemoteDesktopSession(query["McId"], query["SessionId"] ?? ""))
                    && (name != MainService.ToolCatalogAccountPage || service.IsToolCatalogAccount(query["Username"], query["Password"]));
                response.StatusCode = found ? 200 : 404;
                response.ContentType = (name.EndsWith(".js") ? "text/javascript" : "text/html") + "; charset=utf-8";
                var body = Encoding.UTF8.GetBytes(found ? page ?? File.ReadAllText(path) : "<html><body>Not found</body></html>");
                response.OutputStream.Write(body, 0, body.Length);
            }
        }
    }
}

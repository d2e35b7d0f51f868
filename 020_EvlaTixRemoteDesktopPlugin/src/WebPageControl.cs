using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using EvlaTix.KomMicsWebView2;
using GalleVio;
using Microsoft.Web.WebView2.Core;
using Newtonsoft.Json;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.RemoteDesktopPlugin
{
    /// <summary>
    /// The remote operation page of one session in the browser: StartConnect opens the page of the session
    /// (the config's address with McId and SessionId), Poll reads the page's state (its getStatus()), Disconnect
    /// ends the page's session (its disconnect()) and leaves the page. A page that does not answer raises
    /// OnWebCommuError.
    /// </summary>
    class WebPageControl
    {
        public class PageStatus
        {
            public bool IsConnected { get; set; }
            public bool IsErrStatus { get; set; }
            public string StatusMsg { get; set; } = "";
        }

        public event EventHandler OnWebCommuError = (s, e) => { };

        readonly KmWebView2 WebView;
        readonly RemoteDesktopConfig Config;
        TaskCompletionSource<bool> Loading;

        /// <summary>The previous and the newest reading, two empty ones before the first Poll</summary>
        List<PageStatus> StatList = new List<PageStatus> { new PageStatus(), new PageStatus() };

        public PageStatus Latest => StatList.Last();
        public PageStatus Prev => StatList.First();
        public bool IsConnected => Latest.IsConnected;
        public bool IsConnectionChanged => Prev.IsConnected != Latest.IsConnected;
        public bool IsStatusChanged => Prev.IsErrStatus != Latest.IsErrStatus || Prev.StatusMsg != Latest.StatusMsg;

        public WebPageControl(KmWebView2 webView, RemoteDesktopConfig config)
        {
            WebView = webView;
            Config = config;
            WebView.DocumentCompleted += (s, e) => Loading?.TrySetResult(e.IsSuccess);
        }

        /// <summary>Opens the page of the session; true once it has loaded</summary>
        public async Task<bool> StartConnect(RemoteDesktopInfo info)
        {
            StatList = new List<PageStatus> { new PageStatus(), new PageStatus() };
            var loading = Loading = new TaskCompletionSource<bool>();
            WebView.Navigate($"{Config.WebUrl}?McId={Uri.EscapeDataString(info.McId)}&SessionId={Uri.EscapeDataString(info.SessionId)}");
            return await Task.WhenAny(loading.Task, Task.Delay(30000)) == loading.Task && loading.Task.Result;
        }

        /// <summary>Reads the page's state; a page that does not answer raises OnWebCommuError</summary>
        public void Poll()
        {
            var json = RunScript("getStatus()");
            var status = json == null || json == "null" ? null : JsonConvert.DeserializeObject<PageStatus>(json);
            if (status == null)
            {
                OnWebCommuError(this, EventArgs.Empty);
                return;
            }
            StatList.Add(status);
            StatList.RemoveAt(0);
        }

        public async Task Disconnect()
        {
            await Task.Run(() => RunScript("typeof disconnect === 'function' && disconnect()"));
            StatList = new List<PageStatus> { new PageStatus(), new PageStatus() };
            WebView.Navigate("about:blank");
        }

        /// <summary>The script's value as JSON text, run on the browser's thread; null when the page gives none in 10 s</summary>
        string RunScript(string script)
        {
            Task<string> task = null;
            try
            {
                WebView.InvokeIfRequired(() => task = WebView.ExecuteScriptAsync(script));
                return task.Wait(10000) ? task.Result : null;
            }
            catch (Exception ex)
            {
                ViewerPluginBase.Program.SetErr(ex);
                return null;
            }
        }
    }
}

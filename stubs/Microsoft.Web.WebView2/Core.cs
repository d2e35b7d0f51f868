// Stand-in for Microsoft.Web.WebView2.Core (the browser engine's side of WebView2): the environment, the page's
// core with its navigation, script execution and events, and the events' arguments. Only the members the tree calls.
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Microsoft.Web.WebView2.Core
{
    public enum CoreWebView2WebErrorStatus
    {
        Unknown,
        ConnectionAborted,
        CannotConnect,
        HostNameNotResolved,
    }

    /// <summary>Where the browser keeps its data; the stand-in keeps none</summary>
    public class CoreWebView2Environment
    {
        public string UserDataFolder { get; private set; }

        public static Task<CoreWebView2Environment> CreateAsync(string browserExecutableFolder = null, string userDataFolder = null, CoreWebView2EnvironmentOptions options = null)
            => Task.FromResult(new CoreWebView2Environment { UserDataFolder = userDataFolder });
    }

    public class CoreWebView2EnvironmentOptions
    {
        public string AdditionalBrowserArguments { get; set; }
    }

    public class CoreWebView2CreationProperties
    {
    }

    public class CoreWebView2NavigationStartingEventArgs : EventArgs
    {
        public CoreWebView2NavigationStartingEventArgs(string uri, ulong navigationId)
        {
            Uri = uri;
            NavigationId = navigationId;
        }

        public string Uri { get; }
        public ulong NavigationId { get; }
        public bool Cancel { get; set; }
    }

    public class CoreWebView2NavigationCompletedEventArgs : EventArgs
    {
        public CoreWebView2NavigationCompletedEventArgs(bool isSuccess, CoreWebView2WebErrorStatus status, int httpStatusCode, ulong navigationId)
        {
            IsSuccess = isSuccess;
            WebErrorStatus = status;
            HttpStatusCode = httpStatusCode;
            NavigationId = navigationId;
        }

        public bool IsSuccess { get; }
        public CoreWebView2WebErrorStatus WebErrorStatus { get; }
        public int HttpStatusCode { get; }
        public ulong NavigationId { get; }
    }

    public class CoreWebView2NewWindowRequestedEventArgs : EventArgs
    {
        public CoreWebView2NewWindowRequestedEventArgs(string uri) => Uri = uri;

        public string Uri { get; }
        /// <summary>Set by a handler that opened the page itself (or blocks it)</summary>
        public bool Handled { get; set; }
    }

    public class CoreWebView2BasicAuthenticationResponse
    {
        public string UserName { get; set; }
        public string Password { get; set; }
    }

    public class CoreWebView2BasicAuthenticationRequestedEventArgs : EventArgs
    {
        public CoreWebView2BasicAuthenticationRequestedEventArgs(string uri) => Uri = uri;

        public string Uri { get; }
        public CoreWebView2BasicAuthenticationResponse Response { get; } = new CoreWebView2BasicAuthenticationResponse();
        public bool Cancel { get; set; }
    }

    /// <summary>The page of one WebView2 control</summary>
    public class CoreWebView2
    {
        readonly WinForms.WebView2 Owner;

        internal CoreWebView2(WinForms.WebView2 owner) => Owner = owner;

        /// <summary>Objects the page's scripts reach as chrome.webview.hostObjects.&lt;name&gt;</summary>
        internal Dictionary<string, object> HostObjects { get; } = new Dictionary<string, object>();

        public string Source => Owner.Source?.AbsoluteUri ?? "about:blank";
        public string DocumentTitle => Owner.DocumentTitle;

        public event EventHandler<CoreWebView2NewWindowRequestedEventArgs> NewWindowRequested;
        public event EventHandler<CoreWebView2BasicAuthenticationRequestedEventArgs> BasicAuthenticationRequested;

        public void Navigate(string uri) => Owner.NavigateTo(uri);

        public Task<string> ExecuteScriptAsync(string javaScript) => Owner.ExecuteScriptAsync(javaScript);

        public void AddHostObjectToScript(string name, object rawObject) => HostObjects[name] = rawObject;

        /// <summary>A page asked for a new window (window.open, a link with a target): false when no handler took it</summary>
        internal bool RaiseNewWindowRequested(string uri)
        {
            var e = new CoreWebView2NewWindowRequestedEventArgs(uri);
            NewWindowRequested?.Invoke(this, e);
            return e.Handled;
        }

        /// <summary>A server asked for a user and password; null when no handler answered</summary>
        internal CoreWebView2BasicAuthenticationResponse RaiseBasicAuthenticationRequested(string uri)
        {
            var e = new CoreWebView2BasicAuthenticationRequestedEventArgs(uri);
            BasicAuthenticationRequested?.Invoke(this, e);
            return e.Cancel || e.Response.UserName == null ? null : e.Response;
        }
    }
}

// Stand-in for Microsoft.Web.WebView2.WinForms.WebView2 (the WinForms browser control): it loads a page over HTTP(S)
// or from a file, builds its document and runs its scripts with AngleSharp.Js (Jint), runs the callers' scripts in
// that page and answers as WebView2 does (the result as JSON text), follows a page that sends itself elsewhere, keeps the back and forward history, raises the
// navigation events on the control's thread, and draws the page's title and text (its scripts left out).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;
using AngleSharp;
using AngleSharp.Dom;
using AngleSharp.Scripting;
using Microsoft.Web.WebView2.Core;

namespace Microsoft.Web.WebView2.WinForms
{
    public class WebView2 : Control, ISupportInitialize
    {
        readonly List<Uri> History = new List<Uri>();
        int HistoryIndex = -1;
        long NavigationCount;
        IBrowsingContext Context;
        IDocument Document;
        /// <summary>The address Document was loaded from</summary>
        Uri DocumentUri;
        JsScriptingService Js;
        readonly object PageLock = new object();

        public WebView2()
        {
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
        }

        public bool AllowExternalDrop { get; set; }
        public CoreWebView2CreationProperties CreationProperties { get; set; }
        public Color DefaultBackgroundColor { get => BackColor; set => BackColor = value; }
        public double ZoomFactor { get; set; } = 1;

        /// <summary>Null until EnsureCoreWebView2Async or the first navigation</summary>
        public CoreWebView2 CoreWebView2 { get; private set; }

        public event EventHandler<CoreWebView2NavigationStartingEventArgs> NavigationStarting;
        public event EventHandler<CoreWebView2NavigationCompletedEventArgs> NavigationCompleted;

        /// <summary>The page shown (the last navigation's); setting it navigates</summary>
        public Uri Source
        {
            get => HistoryIndex < 0 ? null : History[HistoryIndex];
            set => NavigateTo(value.AbsoluteUri);
        }

        public string DocumentTitle { get; private set; } = "";

        public bool CanGoBack => HistoryIndex > 0;
        public bool CanGoForward => HistoryIndex >= 0 && HistoryIndex < History.Count - 1;

        public Task EnsureCoreWebView2Async(CoreWebView2Environment environment = null)
        {
            if (CoreWebView2 == null) CoreWebView2 = new CoreWebView2(this);
            return Task.FromResult(0);
        }

        public void GoBack()
        {
            if (CanGoBack) Load(History[--HistoryIndex], false);
        }

        public void GoForward()
        {
            if (CanGoForward) Load(History[++HistoryIndex], false);
        }

        public void Reload()
        {
            if (Source != null) Load(Source, false);
        }

        internal void NavigateTo(string uri)
        {
            EnsureCoreWebView2Async();
            var target = new Uri(uri, UriKind.RelativeOrAbsolute);
            if (!target.IsAbsoluteUri) target = new Uri(Source ?? new Uri("about:blank"), uri);
            Load(target, true);
        }

        /// <summary>Starts the navigation; the page is read on a worker and handed back on the caller's thread</summary>
        void Load(Uri uri, bool addToHistory)
        {
            var id = (ulong)Interlocked.Increment(ref NavigationCount);
            var starting = new CoreWebView2NavigationStartingEventArgs(uri.AbsoluteUri, id);
            NavigationStarting?.Invoke(this, starting);
            if (starting.Cancel) return;
            if (addToHistory)
            {
                History.RemoveRange(HistoryIndex + 1, History.Count - HistoryIndex - 1);
                History.Add(uri);
                HistoryIndex = History.Count - 1;
            }
            var context = SynchronizationContext.Current;
            Task.Run(() => Open(uri)).ContinueWith(t =>
            {
                // A page that could not be built ends its navigation as failed, as the browser ends it
                var (doc, js, status, code) = t.IsFaulted
                    ? ((IDocument)null, (JsScriptingService)null, (CoreWebView2WebErrorStatus?)CoreWebView2WebErrorStatus.Unknown, 0) : t.Result;
                SendOrPostCallback done = _ =>
                {
                    // A later navigation has started meanwhile: this one is dropped, as the browser drops it
                    if (id != (ulong)Interlocked.Read(ref NavigationCount)) return;
                    lock (PageLock)
                    {
                        Document = doc;
                        DocumentUri = uri;
                        Js = js;
                    }
                    DocumentTitle = doc?.Title ?? "";
                    Invalidate();
                    NavigationCompleted?.Invoke(this, new CoreWebView2NavigationCompletedEventArgs(status == null, status ?? CoreWebView2WebErrorStatus.Unknown, code, id));
                };
                if (context != null) context.Post(done, null);
                else done(null);
            });
        }

        /// <summary>Reads the page and runs its scripts: the document, or the failure (status, or the HTTP error code)</summary>
        (IDocument, JsScriptingService, CoreWebView2WebErrorStatus?, int) Open(Uri uri)
        {
            string html;
            var code = 200;
            try
            {
                if (uri.IsFile) html = File.ReadAllText(uri.LocalPath);
                else if (uri.Scheme == "about") html = "<html><body></body></html>";
                else (html, code) = Fetch(uri, null);
            }
            catch (WebException ex) when (ex.Status == WebExceptionStatus.NameResolutionFailure)
            {
                return (null, null, CoreWebView2WebErrorStatus.HostNameNotResolved, 0);
            }
            catch (WebException ex) when (ex.Status == WebExceptionStatus.ConnectFailure)
            {
                return (null, null, CoreWebView2WebErrorStatus.CannotConnect, 0);
            }
            catch (Exception ex) when (ex is WebException || ex is IOException)
            {
                return (null, null, CoreWebView2WebErrorStatus.ConnectionAborted, 0);
            }
            var js = new JsScriptingService();
            var context = BrowsingContext.New(Configuration.Default.With(js).WithDefaultLoader(new AngleSharp.Io.LoaderOptions { IsResourceLoadingEnabled = true }));
            var doc = context.OpenAsync(r => r.Content(html).Address(uri.AbsoluteUri)).Result;
            var engine = js.GetOrCreateJint(doc);
            var hostObjects = new Jint.Native.JsObject(engine);
            foreach (var pair in CoreWebView2.HostObjects)
                hostObjects.Set(pair.Key, Jint.Native.JsValue.FromObject(engine, pair.Value));
            var webview = new Jint.Native.JsObject(engine);
            webview.Set("hostObjects", hostObjects);
            var chrome = new Jint.Native.JsObject(engine);
            chrome.Set("webview", webview);
            engine.SetValue("chrome", chrome);
            // window.open: the page asks for a new window; a handler that does not take it leaves the page as it is
            engine.SetValue("open", new Func<string, object>(u =>
            {
                BeginInvoke((Action)(() => CoreWebView2.RaiseNewWindowRequested(new Uri(uri, u).AbsoluteUri)));
                return null;
            }));
            return (doc, js, code >= 400 ? CoreWebView2WebErrorStatus.Unknown : (CoreWebView2WebErrorStatus?)null, code);
        }

        /// <summary>GET of the page; a server asking for a password asks the handlers once</summary>
        (string, int) Fetch(Uri uri, NetworkCredential credential)
        {
            var request = (HttpWebRequest)WebRequest.Create(uri);
            if (credential != null)
                request.Headers[HttpRequestHeader.Authorization] = "Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes(credential.UserName + ":" + credential.Password));
            try
            {
                using (var response = (HttpWebResponse)request.GetResponse())
                using (var reader = new StreamReader(response.GetResponseStream(), Encoding.UTF8))
                    return (reader.ReadToEnd(), (int)response.StatusCode);
            }
            catch (WebException ex) when (ex.Response is HttpWebResponse response)
            {
                if (response.StatusCode == HttpStatusCode.Unauthorized && credential == null)
                {
                    var answer = (CoreWebView2BasicAuthenticationResponse)Invoke(new Func<object>(() => CoreWebView2.RaiseBasicAuthenticationRequested(uri.AbsoluteUri)));
                    if (answer != null) return Fetch(uri, new NetworkCredential(answer.UserName, answer.Password));
                }
                using (var reader = new StreamReader(response.GetResponseStream(), Encoding.UTF8))
                    return (reader.ReadToEnd(), (int)response.StatusCode);
            }
        }

        /// <summary>Runs the script in the page shown; its value as JSON text ("null" when it has none, it throws, or no page is shown)</summary>
        public Task<string> ExecuteScriptAsync(string javaScript)
        {
            string result, moved;
            lock (PageLock)
            {
                if (Document == null) return Task.FromResult("null");
                // a script that throws answers "null", as WebView2 does
                result = Js.EvaluateScript(Document, "(function(){ try { var r = (0, eval)(" + Quote(javaScript) + "); return r === undefined ? 'null' : JSON.stringify(r); } catch (e) { return 'null'; } })()", "", "") as string;
                // the page sent itself elsewhere (location.href = …): the browser leaves it for that page
                moved = Document.Location?.Href;
                if (moved == null || moved.Split('#')[0] == DocumentUri.AbsoluteUri.Split('#')[0]) moved = null;
                else Document = null;
            }
            if (moved != null)
            {
                if (InvokeRequired) BeginInvoke((Action)(() => NavigateTo(moved)));
                else NavigateTo(moved);
            }
            return Task.FromResult(result ?? "null");
        }

        static string Quote(string s)
        {
            var sb = new StringBuilder("\"");
            foreach (var c in s)
            {
                if (c == '"' || c == '\\') sb.Append('\\').Append(c);
                else if (c < ' ' || c == '\u2028' || c == '\u2029') sb.AppendFormat("\\u{0:x4}", (int)c);
                else sb.Append(c);
            }
            return sb.Append('"').ToString();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            string text;
            lock (PageLock)
                text = Document?.Body == null ? "" : DocumentTitle + Environment.NewLine + Environment.NewLine + string.Join(Environment.NewLine,
                    Document.Body.Descendants<IText>().Where(x => !(x.ParentElement is AngleSharp.Html.Dom.IHtmlScriptElement || x.ParentElement is AngleSharp.Html.Dom.IHtmlStyleElement))
                        .Select(x => x.Data.Trim()).Where(x => x != ""));
            TextRenderer.DrawText(e.Graphics, text, Font, ClientRectangle, ForeColor, TextFormatFlags.WordBreak);
        }

        public void BeginInit() { }

        public void EndInit() { }
    }
}

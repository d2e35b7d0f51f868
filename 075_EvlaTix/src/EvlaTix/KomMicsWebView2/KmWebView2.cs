using System;
using System.ComponentModel;
using System.Drawing;
using System.Threading.Tasks;
using System.Windows.Forms;
using Microsoft.Web.WebView2.Core;
using Microsoft.Web.WebView2.WinForms;
using Ralvero.Common.UI;

namespace EvlaTix.KomMicsWebView2
{
    /// <summary>
    /// The viewer's browser control: the page (WebView2) shown once WebBrowserVisible is set, a loading ring in its
    /// place until then (CenterProgressEnabled), and the error message instead of both while one is set.
    /// </summary>
    public class KmWebView2 : UserControl
    {
        readonly WebView2 webView = new WebView2 { Dock = DockStyle.Fill };
        readonly ProgressRing progressRing = new ProgressRing { Dock = DockStyle.Fill, IsLoading = true };
        readonly Label lblError = new Label { Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleCenter, Visible = false };
        bool webBrowserVisible;
        string errorMessage = "";

        public KmWebView2()
        {
            Controls.Add(webView);
            Controls.Add(progressRing);
            Controls.Add(lblError);
            webView.NavigationCompleted += (s, e) => DocumentCompleted?.Invoke(this, e);
            Draw();
        }

        /// <summary>The page has loaded (or failed to)</summary>
        public event EventHandler<CoreWebView2NavigationCompletedEventArgs> DocumentCompleted;

        [DefaultValue(true)]
        public bool CenterProgressEnabled { get; set; } = true;
        public bool IgnoreNavigationCompVisible { get; set; }
        public string WebSiteName { get; set; } = "";
        public bool WebViewEnvConfigured { get; set; }
        public object ObjectForScripting { get; set; }
        /// <summary>The object the page reaches as "external"</summary>
        public object ScriptingObject { get; set; }

        public bool WebBrowserVisible
        {
            get => webBrowserVisible;
            set { webBrowserVisible = value; this.InvokeIfRequired(Draw); }
        }

        public string ErrorMessage
        {
            get => errorMessage;
            set { errorMessage = value ?? ""; this.InvokeIfRequired(Draw); }
        }

        /// <summary>The page shown</summary>
        public Uri Url => webView.Source;

        void Draw()
        {
            lblError.Text = ErrorMessage;
            lblError.Visible = ErrorMessage != "";
            webView.Visible = WebBrowserVisible && ErrorMessage == "";
            progressRing.Visible = CenterProgressEnabled && !WebBrowserVisible && ErrorMessage == "";
        }

        public void Navigate(string url)
        {
            this.InvokeIfRequired(() =>
            {
                if (webView.CoreWebView2 == null)
                {
                    webView.EnsureCoreWebView2Async(Program.CreateWebView2Option());
                    var obj = ScriptingObject ?? ObjectForScripting;
                    if (obj != null) webView.CoreWebView2.AddHostObjectToScript("external", obj);
                }
                webView.CoreWebView2.Navigate(url);
            });
        }

        /// <summary>Runs the script in the page: its value as JSON text</summary>
        public Task<string> ExecuteScriptAsync(string script) => webView.ExecuteScriptAsync(script);
    }
}

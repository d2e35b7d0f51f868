using System;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using EvlaTix.ViewerPluginBase;
using Microsoft.Web.WebView2.Core;
using Microsoft.Web.WebView2.WinForms;
using Ralvero.Common.UI;

namespace EvlaTix.KomMicsWebView2
{
    /// <summary>
    /// What one WebBrowserForm shows and how it reacts: its title and tool panel, its home page, the page's
    /// navigation events, and the page's scripts. The form hands its browser in with SetControl.
    /// </summary>
    public abstract class WebBrowserFormSeqBase : IWebBrowserFormSeq
    {
        public abstract string MenuId { get; }
        public virtual Icon Icon => null;
        public abstract string TitleText { get; }
        public virtual string TitleTextJp => TitleText;
        public virtual bool CanOutputShortcutFile => false;
        public virtual bool DisableToolPanel => false;
        /// <summary>The seq's own control in the tool panel</summary>
        public virtual UserControl ToolBarCustomControl => null;
        public virtual bool NavigationVisible => true;
        public virtual bool CenterProgressEnabled => true;
        /// <summary>False blocks the back button (a seq's start page)</summary>
        public virtual bool CanGoBack => true;
        /// <summary>The object the page reaches as "external"</summary>
        public virtual object ScriptingObject => null;

        /// <summary>Set once the page may be shown; the form shows its loading panel until then</summary>
        public bool WebBrowserVisible { get; set; }
        public string ErrorMessage { get; set; } = "";
        public string HomeUrl { get; set; } = "";

        public WebBrowserForm WebForm { get; private set; }
        WebView2 WebView;

        /// <summary>The page shown</summary>
        public Uri Url => WebView?.Source ?? new Uri("about:blank");

        internal void SetControl(WebBrowserForm form, WebView2 webView)
        {
            WebForm = form;
            WebView = webView;
        }

        public abstract void ShowHome();

        /// <summary>Goes to the url (relative to HomeUrl), on the form's thread</summary>
        public void Navigate(string url)
        {
            var uri = HomeUrl == "" ? new Uri(url) : new Uri(new Uri(HomeUrl), url);
            WebForm.InvokeIfRequired(() => WebView.Source = uri);
        }

        /// <summary>Runs the script in the page: its value as JSON text</summary>
        public async Task<object> ExecuteScriptAsync(string script) => await WebView.ExecuteScriptAsync(script);

        public async Task ExecuteScriptAsync(string[] scripts)
        {
            foreach (var script in scripts) await ExecuteScriptAsync(script);
        }

        public virtual void OnNewWindow(CoreWebView2NewWindowRequestedEventArgs e) { }
        public virtual void OnNavigating(CoreWebView2NavigationStartingEventArgs e) { }
        public virtual void OnDocumentCompleted(CoreWebView2NavigationCompletedEventArgs e) { }
        public virtual void OnFormClosed(FormClosedEventArgs e) { }
        public virtual void OutputShortcutFile() { }
    }
}

/*
 * ShowFrom wraps a dashboard sequence in AppWebBrowserSeq and opens it in a DashboardWebForm.
 * AppWebBrowserSeq saves the dashboard's WebBrowserUrl as its home address and handles browser
 * events passed on by its base. ShowHome navigates to that address. A successful navigation makes
 * the browser visible. Starting to navigate anywhere except home while hidden makes it visible
 * after three seconds.
 */
using EvlaTix.KMLib.AppDashBoards;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KomMicsWebView2;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase;
using Microsoft.Web.WebView2.Core;
using System;
using System.Drawing;

namespace EvlaTix.AppDashBoardPlugin.WerBrowserFunc
{
    class WebBrowserSeq
    {
        internal static Form ShowFrom(AppDashboardSeq appSeq)
        {
            return new DashboardWebForm(new AppWebBrowserSeq(appSeq));
        }
    }

    public class AppWebBrowserSeq : WebBrowserFormSeqBase
    {
        public AppWebBrowserSeq(AppDashboardSeq appSeq)
        {
            AppSeq = appSeq;
            // Saved once, so later changes to appSeq.WebBrowserUrl do not change where ShowHome
            // goes.
            _initialUrl = appSeq.WebBrowserUrl;
        }

        private readonly string _initialUrl;
        public AppDashboardSeq AppSeq { get; set; }

        /// <summary>
        /// Has no setter and is never assigned, so it is always null.
        /// </summary>
        public override Icon Icon { get; }

        public override string TitleText => ResStr(1);

        public override string TitleTextJp => "||Webブラウザ||".RemoveWPipe();

        public override bool CanOutputShortcutFile => false;

        public override string MenuId => "WebBrowser";

        public override void ShowHome()
        {
            Navigate(_initialUrl);
        }

        public override void OnDocumentCompleted(CoreWebView2NavigationCompletedEventArgs e)
        {
            try
            {
                // A failed navigation leaves the visibility flag unchanged, so the next line only
                // ever sets it to true.
                if(e.IsSuccess.Not()) return;
                this.WebBrowserVisible = e.IsSuccess;
            }
            catch (Exception ex)
            {
                // If WebForm is null, null == false is false, so the error is still shown. It is
                // suppressed only when the form exists and is hidden.
                if (WebForm?.Visible == false) return;
                Program.ShowErrMsgBox(ex);
            }
        }

        public override void OnNavigating(CoreWebView2NavigationStartingEventArgs e)
        {
            // Logs the current Url, not the target in e.Uri.
            Program.AddLog(this.Method(), Url.AbsoluteUri);
            // The comparison ignores case, so a home address differing only in letter case does
            // not start the delay.
            if(WebBrowserVisible.Not() && e.Uri.EqualsIgnoreCase(_initialUrl).Not())
                Skin.Async(() =>
                {
                    // The lambda passed to Skin.Async waits three seconds and then uses
                    // BeginInvoke, so the flag is set on the form's thread.
                    3.Sec().Sleep();
                    WebForm.BeginInvoke(new Func<bool>(() => WebBrowserVisible = true));
                });
        }

        /// <summary>
        /// nameof yields "WebBrowserSeq", so strings are looked up under that name, not under
        /// AppWebBrowserSeq.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(WebBrowserSeq), no);
        }
    }
}

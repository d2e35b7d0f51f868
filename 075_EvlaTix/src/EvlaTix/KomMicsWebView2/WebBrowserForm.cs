/*
 * Hosts a WebView2 browser in an MDI child form and hands its behaviour to the sequence object
 * given to the constructor, wiring toolbar buttons and WebView2 events through to it. Loading the
 * home page runs on a background task that polls the sequence's WebBrowserVisible and ErrorMessage
 * values. A 50 ms timer keeps calling Draw, which turns those values into control visibility and
 * enabled states. Draw also does one-time setup once CoreWebView2 exists, and a
 * basic-authentication handler supplies the configured proxy credentials.
 */
using System;
using System.Diagnostics;
using System.Threading.Tasks;
using System.Windows.Forms;
using Newtonsoft.Json;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using Microsoft.Web.WebView2.Core;

namespace EvlaTix.KomMicsWebView2
{
    public partial class WebBrowserForm : MdiChildFormBase
    {
        public override string MenuId => this.Seq.MenuId;

        /// <summary>
        /// Set once in the constructor; the visibility and error state shared between the
        /// background home task and Draw lives on this object.
        /// </summary>
        private WebBrowserFormSeqBase Seq { get; }

        /// <summary>
        /// Guards Draw's one-time setup so handlers and the host object are attached only once.
        /// </summary>
        private bool CoreWebView2Created { get; set; } = false;

        /// <summary>
        /// True from an uncancelled NavigationStarting until the next NavigationCompleted; drives
        /// the small toolbar progress ring.
        /// </summary>
        public bool IsNavigating { get; private set; }

        /// <summary>
        /// Times the current navigation; it is zeroed on completion, so it only passes 0.5 s during
        /// a slow navigation.
        /// </summary>
        private Stopwatch NavigateStopwatch { get; } = new Stopwatch();

        public WebBrowserForm()
        {
            // Construction without a sequence object is rejected.
            throw new InvalidOperationException();
        }

        public WebBrowserForm(WebBrowserFormSeqBase seq)
        {
            InitializeComponent();
            this.ChangeFont();
            Gui.Init(this);
            this.RefreshTabIndex();
            this.toolTip.SetToolTip(this.prevButton, ResStr(1));
            this.toolTip.SetToolTip(this.nextButton, ResStr(2));
            this.toolTip.SetToolTip(this.homeButton, ResStr(3));
            this.toolTip.SetToolTip(this.outputShortcutFileCtrl, ResStr(6));
            this.Text = ResStr(8);

            this.Seq = seq;
            // The sequence receives the form and browser before any of its properties are read
            // below.
            this.Seq.SetControl(this, this.webView);

            var customCtrl = this.Seq.ToolBarCustomControl;
            if (customCtrl != null)
            {
                // The custom control goes into pnlCustom, which is docked Fill between the left
                // buttons and the right progress panel; a control with no docking takes on that
                // fill too.
                if (customCtrl.Dock == DockStyle.None)
                    customCtrl.Dock = DockStyle.Fill;
                this.pnlCustom.Controls.Add(customCtrl);
            }
            this.ToolPanelVisible = !this.Seq.DisableToolPanel;

            prevButton.Visible = Seq.NavigationVisible;
            nextButton.Visible = Seq.NavigationVisible;
            homeButton.Visible = Seq.NavigationVisible;
            outputShortcutFileCtrl.Visible = Seq.CanOutputShortcutFile;

            this.Text = this.Seq.TitleText;
            this.ExInfo.TextJp = this.Seq.TitleTextJp;
            // Keeps the designer icon when the sequence supplies none.
            this.Icon = this.Seq.Icon ?? this.Icon;

            this.pnlLoadingRing.BackColor = Gui.DarkBackColor;
            this.pnlLoadingRing.BorderColor = Gui.LittleLightBackColor;

            // This is async void, so it returns at its first await and the constructor continues
            // before CoreWebView2 may exist; Draw checks for it later.
            this.InitializeWebView2();

            this.Draw();
        }

        private void CoreWebView2_NewWindowRequested(object sender, CoreWebView2NewWindowRequestedEventArgs e)
        {
            // The sequence decides first; if it leaves the request unhandled, a toast is shown and
            // Handled is set so WebView2 opens no window.
            this.Seq.OnNewWindow(e);
            if (e.Handled)
                return;

            Toast.Show(ResStr(4));
            e.Handled = true;
        }

        private void prevButton_Click(object sender, EventArgs e)
        {
            if (this.webView.CanGoBack.Not())
                return;
            this.webView.GoBack();
        }

        private void nextButton_Click(object sender, EventArgs e)
        {
            if (this.webView.CanGoForward.Not())
                return;
            this.webView.GoForward();
        }

        private void homeButton_Click(object sender, EventArgs e)
        {
            this.ShowHome();
        }

        private void outputShortcutFileCtrl_OutputShortcut(object sender, EventArgs e)
        {
            this.Seq.OutputShortcutFile();
        }

        private void WebBrowserForm_Load(object sender, EventArgs e)
        {
            this.ShowHome();
        }

        private async void InitializeWebView2()
        {
            var env = Program.CreateWebView2Option();
            // Skipped when no environment is returned or setup already succeeded; errors are
            // logged here because none can escape an async void method to a caller.
            if (env != null && this.WebViewEnvConfigured.Not())
            {
                try
                {
                    await Skin.Retry<Task>(5, async () =>
                    {
                        await this.webView.EnsureCoreWebView2Async(env);
                    });
                    // CoreWebView2 is only non-null after the await above, so the handler cannot
                    // be attached earlier.
                    this.webView.CoreWebView2.BasicAuthenticationRequested += this.CoreWebView2_BasicAuthenticationRequested;
                    this.WebViewEnvConfigured = true;
                }
                catch (Exception ex)
                {
                    Program.SetErr(ex);
                }
            }
        }

        private void CoreWebView2_BasicAuthenticationRequested(object sender, CoreWebView2BasicAuthenticationRequestedEventArgs e)
        {
            // Without a valid proxy configuration that has credentials, the challenge is left to
            // WebView2's default handling.
            if (Program.ProxyConfig.IsValid.Not())
                return;
            if (Program.ProxyConfig.HasCredential.Not())
                return;

            Program.AddLog(this.Method(), " uri=" + e.Uri);
            // Only a challenge from the proxy address gets the credentials; challenges from other
            // sites are not answered.
            if (e.Uri == Program.GetProxyHttp())
            {
                var cfg = Program.ProxyConfig;
                e.Response.UserName = cfg.Id;
                e.Response.Password = cfg.Pass;
                Program.AddLog(this.Method(), " Set Response");
            }
        }

        private bool WebViewEnvConfigured { get; set; }

        private void ShowHome()
        {
            // Clearing both values makes Draw hide the browser and error label and show the
            // loading panel.
            this.Seq.WebBrowserVisible = false;
            this.Seq.ErrorMessage = "";
            Skin.Async(() =>
            {
                try
                {
                    this.Seq.ShowHome();
                    var sw = Stopwatch.StartNew();
                    // Polls every 50 ms until the sequence reports the browser visible, sets an
                    // error, or 120 s pass; with no response that is about 2400 polls before the
                    // timeout text is set.
                    do
                    {
                        50.MSec().Sleep();
                        if (sw.Elapsed > 120.Sec())
                        {
                            this.Seq.ErrorMessage = ResStr(5);
                            break;
                        }
                        if (this.Seq.WebBrowserVisible)
                            break;
                    } while (this.Seq.ErrorMessage.IsNullOrEmpty());
                }
                catch (Exception ex)
                {
                    // A failure in Seq.ShowHome appears to the user as lblError text on the next
                    // Draw.
                    Program.SetErr(ex);
                    this.Seq.ErrorMessage = ex.Message;
                }
            });
        }

        private void timrRefresh_Tick(object sender, EventArgs e)
        {
            // The timer runs from creation, so state set on the background task shows within about
            // 50 ms.
            this.Draw();
        }

        private void Draw()
        {
            this.InvokeIfRequired(() =>
            {
                this.lblError.Text = this.Seq.ErrorMessage;
                this.lblError.Visible = this.Seq.ErrorMessage.IsNullOrEmpty().Not();
                // An error message hides the browser even if the sequence reports it visible.
                this.webView.Visible = this.Seq.WebBrowserVisible && this.Seq.ErrorMessage.IsNullOrEmpty();
                // Back also needs Seq.CanGoBack, which forward does not.
                this.prevButton.Enabled = this.webView.CanGoBack && this.Seq.WebBrowserVisible && this.Seq.CanGoBack;
                this.nextButton.Enabled = this.webView.CanGoForward && this.Seq.WebBrowserVisible;
                this.homeButton.Enabled = this.Seq.WebBrowserVisible;
                this.progressRing.Visible = this.IsNavigating;

                // Example: a 0.3 s navigation never shows the centre panel, but a 0.6 s one does
                // from the tick after 0.5 s; it also shows while the home page is pending without
                // error.
                var Visible = ((this.Seq.WebBrowserVisible.Not() && this.Seq.ErrorMessage.IsNullOrEmpty()) || this.NavigateStopwatch.Elapsed >= 0.5.Sec());
                if (this.Seq.CenterProgressEnabled.Not())
                    Visible = false;

                this.pnlLoadingRing.Visible = Visible;

                if (this.CoreWebView2Created.Not() && this.webView.CoreWebView2 != null)
                {
                    this.CoreWebView2Created = true;
                    this.webView.CoreWebView2.NewWindowRequested += this.CoreWebView2_NewWindowRequested;
                    var obj = this.Seq.ScriptingObject;
                    if (obj != null)
                    {
                        // The object becomes reachable from page script under the name "external".
                        this.webView.CoreWebView2.AddHostObjectToScript("external", obj);
                    }
                }
            });
        }

        private void webView_NavigationStarting(object sender, CoreWebView2NavigationStartingEventArgs e)
        {
            this.Seq.OnNavigating(e);
            // A navigation cancelled by the sequence leaves the progress indicators unchanged.
            if (e.Cancel)
                return;
            this.IsNavigating = true;
            this.NavigateStopwatch.Restart();
        }

        private void webView_NavigationCompleted(object sender, CoreWebView2NavigationCompletedEventArgs e)
        {
            this.IsNavigating = false;
            // Reset stops and zeroes the stopwatch, so the 0.5 s check in Draw turns false.
            this.NavigateStopwatch.Reset();
            this.Seq.OnDocumentCompleted(e);
        }

        private void WebBrowserForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            this.webView.Visible = false;
            this.Seq.OnFormClosed(e);
        }

        private static string ResStr(int no)
        {
            // Strings come from the "WebBrowserForm" section of the resource table, looked up by
            // number.
            return Program.ResStr.Get("WebBrowserForm", no);
        }

        private void WebBrowserForm_FormClosing(object sender, FormClosingEventArgs e)
        {
        }
    }
}

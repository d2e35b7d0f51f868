/*
 * Window for one remote desktop session, with Connect and Disconnect buttons, a status panel
 * holding a progress ring and a message, and a web view. Button clicks are forwarded to the
 * RemoteDesktopSeq passed to the constructor. The window redraws itself from that object's status
 * and message events, and each redraw runs on the UI thread through InvokeIfRequired. When first
 * shown it clicks Connect itself, so a machine picker opens straight away.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KomMicsWebView2;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.RemoteDesktopPlugin
{
    class RemoteDesktopForm : MdiChildFormBase
    {
        #region プロパティなど

        RemoteDesktopSeq Seq { get; }

        public KmWebView2 WebView { get => kmWebView2; }

        /// <summary>
        /// When true, Draw hides the status panel and keeps the web view visible, whatever the
        /// status.
        /// </summary>
        public bool DebugAlwaysWebDisplay { get; set; } = false;

        #endregion プロパティなど

        #region インスタンス生成、開始、終了に関する処理

        public RemoteDesktopForm(RemoteDesktopSeq seq)
        {
            InitializeComponent();

            // In design mode Seq stays unset and no events are wired, so only the designer layout
            // exists.
            if (Program.IsDesignMode)
            {
                return;
            }

            KMLib.Controls.Gui.Init(this);

            ControlMixIn.ChangeFont(this);

            ControlMixIn.RefreshTabIndex(this);

            btnConnect.Text = ResStr(1);

            btnDisconnect.Text = ResStr(2);

            Text = ResStr(3);

            Seq = seq;

            // These handlers may be raised off the UI thread. Draw and SetStatusMessage marshal
            // their work themselves.
            Seq.OnSeqStatusChanged += (_, type) => Draw(type);

            Seq.OnStatusMessage += (_, msg) => SetStatusMessage(msg);

            // Starts in Idle: Connect is enabled, Disconnect is disabled, and both the status
            // panel and the web view are hidden.
            Draw(RemoteDesktopSeq.StatusType.Idle);
        }

        public override string MenuId => ViewerPlugin.MenuId;

        private void RemoteDesktopForm_Shown(object sender, EventArgs e)
        {
            Program.AddLog(this.Method(), "");

            btnConnect.PerformClick();
        }

        private void btnConnect_Click(object sender, EventArgs e)
        {
            Program.AddLog(this.Method(), "");

            // The machine is picked before Connect. If the picker returns nothing, SelectedMc
            // becomes empty and Connect returns without changing the status.
            Seq.SelectMc(this);

            Seq.Connect();
        }

        private async void btnDisconnect_Click(object sender, EventArgs e)
        {
            Program.AddLog(this.Method(), "");

            await Seq.Disconnect();
        }

        #endregion インスタンス生成、開始、終了に関する処理

        #region ビュー

        /// <summary>
        /// Idle hides both panels and enables only Connect. Connecting shows the progress panel.
        /// CanRemoteOperation shows the web view. Disconnect is enabled in every state except Idle.
        /// </summary>
        private void Draw(RemoteDesktopSeq.StatusType type)
        {
            this.InvokeIfRequired(() =>
            {
                if (DebugAlwaysWebDisplay)
                {
                    pnlConnectStatus.Visible = false;

                    WebView.Visible = true;
                }
                else
                {
                    pnlConnectStatus.Visible = (type == RemoteDesktopSeq.StatusType.Connecting);

                    WebView.Visible = (type == RemoteDesktopSeq.StatusType.CanRemoteOperation);
                }
                // The designer creates the browser hidden, so every redraw turns it on inside the
                // web view.
                WebView.WebBrowserVisible = true;

                btnConnect.Enabled = (type == RemoteDesktopSeq.StatusType.Idle);

                btnDisconnect.Enabled = (type != RemoteDesktopSeq.StatusType.Idle);

                // The message is kept only while connecting, so old progress text does not stay on
                // screen once connected or idle.
                if (type != RemoteDesktopSeq.StatusType.Connecting)
                {
                    SetStatusMessage("");
                }
            });
        }

        private void SetStatusMessage(string msg)
        {
            this.InvokeIfRequired(() =>
            {
                lblConnectStatus.Text = msg;
            });
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(RemoteDesktopForm), no);

        #endregion ビュー

        #region Windows フォーム デザイナーで生成されたコード

        private IContainer components;
        private KmButton btnDisconnect;
        private KmButton btnConnect;
        private LinerPanel pnlConnectStatus;
        private Panel panel1;
        private Label lblConnectStatus;
        private ProgressRing progressRing1;
        private Timer timrRefresh;
        private KmWebView2 kmWebView2;

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new Container();
            ComponentResourceManager resources = new ComponentResourceManager(typeof(RemoteDesktopForm));
            this.btnConnect = new KmButton();
            this.btnDisconnect = new KmButton();
            this.pnlConnectStatus = new LinerPanel();
            this.panel1 = new Panel();
            this.progressRing1 = new ProgressRing();
            this.lblConnectStatus = new Label();
            this.timrRefresh = new Timer(this.components);
            this.kmWebView2 = new KmWebView2();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConnectStatus.SuspendLayout();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.btnDisconnect);
            this.pnlTool.Controls.Add(this.btnConnect);
            this.pnlTool.Size = new Size(1184, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlConnectStatus);
            this.pnlMain.Controls.Add(this.kmWebView2);
            this.pnlMain.Location = new Point(0, 38);
            this.pnlMain.Size = new Size(1184, 823);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new Point(0, 861);
            this.pnlBottom.Size = new Size(1184, 0);
            // 
            // btnConnect
            // 
            this.btnConnect.BackgroundImage = (Image)resources.GetObject("btnConnect.BackgroundImage");
            this.btnConnect.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnConnect.BackgroundSize = 0;
            this.btnConnect.DisabledImage = null;
            this.btnConnect.Dock = DockStyle.Left;
            this.btnConnect.EnabledImage = null;
            this.btnConnect.FillColor = Color.Transparent;
            this.btnConnect.FillColor2 = Color.Transparent;
            this.btnConnect.Location = new Point(2, 2);
            this.btnConnect.Name = "btnConnect";
            this.btnConnect.Size = new Size(150, 30);
            this.btnConnect.Style = ButtonStyle.Normal;
            this.btnConnect.TabIndex = 0;
            this.btnConnect.Text = "||接続||";
            this.btnConnect.UseVisualStyleBackColor = true;
            this.btnConnect.Click += new EventHandler(this.btnConnect_Click);
            // 
            // btnDisconnect
            // 
            this.btnDisconnect.BackgroundImage = (Image)resources.GetObject("btnDisconnect.BackgroundImage");
            this.btnDisconnect.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnDisconnect.BackgroundSize = 0;
            this.btnDisconnect.DisabledImage = null;
            this.btnDisconnect.Dock = DockStyle.Left;
            this.btnDisconnect.EnabledImage = null;
            this.btnDisconnect.FillColor = Color.Transparent;
            this.btnDisconnect.FillColor2 = Color.Transparent;
            this.btnDisconnect.Location = new Point(152, 2);
            this.btnDisconnect.Name = "btnDisconnect";
            this.btnDisconnect.Size = new Size(150, 30);
            this.btnDisconnect.Style = ButtonStyle.Normal;
            this.btnDisconnect.TabIndex = 1;
            this.btnDisconnect.Text = "||切断||";
            this.btnDisconnect.UseVisualStyleBackColor = true;
            this.btnDisconnect.Click += new EventHandler(this.btnDisconnect_Click);
            // 
            // pnlConnectStatus
            // 
            this.pnlConnectStatus.Controls.Add(this.panel1);
            this.pnlConnectStatus.Dock = DockStyle.Fill;
            this.pnlConnectStatus.Header.FontSize = 0F;
            this.pnlConnectStatus.Header.ForeColor = SystemColors.ControlText;
            this.pnlConnectStatus.Header.Padding = new Padding(0, 0, 4, 0);
            this.pnlConnectStatus.Header.Text = "";
            this.pnlConnectStatus.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.pnlConnectStatus.Header.Visible = false;
            this.pnlConnectStatus.Header.Width = 150;
            this.pnlConnectStatus.Location = new Point(0, 0);
            this.pnlConnectStatus.Name = "pnlConnectStatus";
            this.pnlConnectStatus.Size = new Size(1184, 823);
            this.pnlConnectStatus.TabIndex = 0;
            this.pnlConnectStatus.UnderlineColor = SystemColors.ControlDark;
            this.pnlConnectStatus.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.progressRing1);
            this.panel1.Controls.Add(this.lblConnectStatus);
            this.pnlConnectStatus.SetHorizontalDock(this.panel1, LinerPanelHorizontalDock.Fill);
            this.panel1.Location = new Point(0, 311);
            this.panel1.Name = "panel1";
            this.panel1.Size = new Size(1184, 200);
            this.panel1.TabIndex = 0;
            this.pnlConnectStatus.SetVerticalDock(this.panel1, LinerPanelVerticalDock.Center);
            // 
            // progressRing1
            // 
            this.progressRing1.AngleGap = 5D;
            this.progressRing1.Count = 16;
            this.progressRing1.Dock = DockStyle.Fill;
            this.progressRing1.Duration = 1.5D;
            this.progressRing1.IsLoading = true;
            this.progressRing1.Location = new Point(0, 0);
            this.progressRing1.Name = "progressRing1";
            this.progressRing1.RingFillColor = Color.FromArgb(0, 120, 215);
            this.progressRing1.RingRatio = 0.75D;
            this.progressRing1.RingStrokeColor = Color.FromArgb(0, 0, 0, 0);
            this.progressRing1.Size = new Size(1184, 100);
            this.progressRing1.TabIndex = 1;
            // 
            // lblConnectStatus
            // 
            this.lblConnectStatus.Dock = DockStyle.Bottom;
            this.lblConnectStatus.Font = new Font("MS UI Gothic", 18F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.lblConnectStatus.Location = new Point(0, 100);
            this.lblConnectStatus.Name = "lblConnectStatus";
            this.lblConnectStatus.Size = new Size(1184, 100);
            this.lblConnectStatus.TabIndex = 0;
            this.lblConnectStatus.Text = "***";
            this.lblConnectStatus.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // timrRefresh
            // 
            this.timrRefresh.Enabled = true;
            this.timrRefresh.Interval = 50;
            // 
            // kmWebView2
            // 
            this.kmWebView2.CenterProgressEnabled = true;
            this.kmWebView2.Dock = DockStyle.Fill;
            this.kmWebView2.ErrorMessage = "";
            this.kmWebView2.IgnoreNavigationCompVisible = false;
            this.kmWebView2.Location = new Point(0, 0);
            this.kmWebView2.Name = "kmWebView2";
            this.kmWebView2.ObjectForScripting = null;
            this.kmWebView2.ScriptingObject = null;
            this.kmWebView2.Size = new Size(1184, 823);
            this.kmWebView2.TabIndex = 1;
            this.kmWebView2.WebBrowserVisible = false;
            this.kmWebView2.WebSiteName = "";
            this.kmWebView2.WebViewEnvConfigured = false;
            // 
            // RemoteDesktopForm
            // 
            this.AutoScaleMode = AutoScaleMode.None;
            this.ClientSize = new Size(1184, 861);
            this.ConfigPanelVisible = false;
            this.Icon = (Icon)resources.GetObject("$this.Icon");
            this.Name = "RemoteDesktopForm";
            this.Text = "||エッジ端末遠隔操作||";
            this.Shown += new EventHandler(this.RemoteDesktopForm_Shown);
            this.pnlTool.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlConnectStatus.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion Windows フォーム デザイナーで生成されたコード
    }
}

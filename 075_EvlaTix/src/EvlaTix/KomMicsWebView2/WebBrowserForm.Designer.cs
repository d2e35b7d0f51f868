namespace EvlaTix.KomMicsWebView2
{
    partial class WebBrowserForm
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(WebBrowserForm));
            this.timrRefresh = new System.Windows.Forms.Timer(this.components);
            this.homeButton = new EvlaTix.KMLib.Controls.KmButton();
            this.nextButton = new EvlaTix.KMLib.Controls.KmButton();
            this.prevButton = new EvlaTix.KMLib.Controls.KmButton();
            this.toolTip = new System.Windows.Forms.ToolTip(this.components);
            this.progressRing = new Ralvero.Common.UI.ProgressRing();
            this.panel1 = new System.Windows.Forms.Panel();
            this.outputShortcutFileCtrl = new EvlaTix.KMLib.Controls.OutputShortcutFileCtrl();
            this.loadingRing = new Ralvero.Common.UI.ProgressRing();
            this.pnlLoading = new System.Windows.Forms.Panel();
            this.pnlLoadingRing = new Ralvero.Common.UI.PanelEx();
            this.label1 = new System.Windows.Forms.Label();
            this.lblError = new System.Windows.Forms.Label();
            this.webView = new Microsoft.Web.WebView2.WinForms.WebView2();
            this.pnlCustom = new System.Windows.Forms.Panel();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlLoading.SuspendLayout();
            this.pnlLoadingRing.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.webView)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.pnlCustom);
            this.pnlTool.Controls.Add(this.panel1);
            this.pnlTool.Controls.Add(this.outputShortcutFileCtrl);
            this.pnlTool.Controls.Add(this.homeButton);
            this.pnlTool.Controls.Add(this.nextButton);
            this.pnlTool.Controls.Add(this.prevButton);
            this.pnlTool.Size = new System.Drawing.Size(730, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.lblError);
            this.pnlMain.Controls.Add(this.pnlLoadingRing);
            this.pnlMain.Controls.Add(this.webView);
            this.pnlMain.Location = new System.Drawing.Point(0, 38);
            this.pnlMain.Size = new System.Drawing.Size(730, 443);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 481);
            this.pnlBottom.Size = new System.Drawing.Size(730, 0);
            // 
            // timrRefresh
            // 
            this.timrRefresh.Enabled = true;
            this.timrRefresh.Interval = 50;
            this.timrRefresh.Tick += new System.EventHandler(this.timrRefresh_Tick);
            // 
            // homeButton
            // 
            this.homeButton.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("homeButton.BackgroundImage")));
            this.homeButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.homeButton.BackgroundSize = 0;
            this.homeButton.DisabledImage = null;
            this.homeButton.Dock = System.Windows.Forms.DockStyle.Left;
            this.homeButton.EnabledImage = null;
            this.homeButton.FillColor = System.Drawing.Color.Transparent;
            this.homeButton.FillColor2 = System.Drawing.Color.Transparent;
            this.homeButton.FlatAppearance.BorderSize = 0;
            this.homeButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.homeButton.Image = ((System.Drawing.Image)(resources.GetObject("homeButton.Image")));
            this.homeButton.Location = new System.Drawing.Point(82, 2);
            this.homeButton.Name = "homeButton";
            this.homeButton.Size = new System.Drawing.Size(40, 30);
            this.homeButton.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.homeButton.TabIndex = 2;
            this.homeButton.UseVisualStyleBackColor = true;
            this.homeButton.Click += new System.EventHandler(this.homeButton_Click);
            // 
            // nextButton
            // 
            this.nextButton.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("nextButton.BackgroundImage")));
            this.nextButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.nextButton.BackgroundSize = 0;
            this.nextButton.DisabledImage = null;
            this.nextButton.Dock = System.Windows.Forms.DockStyle.Left;
            this.nextButton.EnabledImage = null;
            this.nextButton.FillColor = System.Drawing.Color.Transparent;
            this.nextButton.FillColor2 = System.Drawing.Color.Transparent;
            this.nextButton.FlatAppearance.BorderSize = 0;
            this.nextButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.nextButton.Image = ((System.Drawing.Image)(resources.GetObject("nextButton.Image")));
            this.nextButton.Location = new System.Drawing.Point(42, 2);
            this.nextButton.Name = "nextButton";
            this.nextButton.Size = new System.Drawing.Size(40, 30);
            this.nextButton.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.nextButton.TabIndex = 1;
            this.nextButton.UseVisualStyleBackColor = true;
            this.nextButton.Click += new System.EventHandler(this.nextButton_Click);
            // 
            // prevButton
            // 
            this.prevButton.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("prevButton.BackgroundImage")));
            this.prevButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.prevButton.BackgroundSize = 0;
            this.prevButton.DisabledImage = null;
            this.prevButton.Dock = System.Windows.Forms.DockStyle.Left;
            this.prevButton.EnabledImage = null;
            this.prevButton.FillColor = System.Drawing.Color.Transparent;
            this.prevButton.FillColor2 = System.Drawing.Color.Transparent;
            this.prevButton.FlatAppearance.BorderSize = 0;
            this.prevButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.prevButton.Image = ((System.Drawing.Image)(resources.GetObject("prevButton.Image")));
            this.prevButton.Location = new System.Drawing.Point(2, 2);
            this.prevButton.Name = "prevButton";
            this.prevButton.Size = new System.Drawing.Size(40, 30);
            this.prevButton.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.prevButton.TabIndex = 0;
            this.prevButton.UseVisualStyleBackColor = true;
            this.prevButton.Click += new System.EventHandler(this.prevButton_Click);
            // 
            // progressRing
            // 
            this.progressRing.AngleGap = 5D;
            this.progressRing.Count = 16;
            this.progressRing.Dock = System.Windows.Forms.DockStyle.Fill;
            this.progressRing.Duration = 1.5D;
            this.progressRing.IsLoading = true;
            this.progressRing.Location = new System.Drawing.Point(0, 0);
            this.progressRing.Margin = new System.Windows.Forms.Padding(303, 87, 303, 87);
            this.progressRing.Name = "progressRing";
            this.progressRing.RingFillColor = System.Drawing.Color.FromArgb(0, 120, 215);
            this.progressRing.RingRatio = 0.6D;
            this.progressRing.RingStrokeColor = System.Drawing.Color.FromArgb(0, 0, 0, 0);
            this.progressRing.Size = new System.Drawing.Size(80, 30);
            this.progressRing.TabIndex = 5;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.progressRing);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel1.Location = new System.Drawing.Point(648, 2);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(80, 30);
            this.panel1.TabIndex = 6;
            // 
            // outputShortcutFileCtrl
            // 
            this.outputShortcutFileCtrl.Dock = System.Windows.Forms.DockStyle.Left;
            this.outputShortcutFileCtrl.FlatButtonEnabled = true;
            this.outputShortcutFileCtrl.Location = new System.Drawing.Point(122, 2);
            this.outputShortcutFileCtrl.Name = "outputShortcutFileCtrl";
            this.outputShortcutFileCtrl.Size = new System.Drawing.Size(35, 30);
            this.outputShortcutFileCtrl.TabIndex = 7;
            this.outputShortcutFileCtrl.TextVisible = false;
            this.outputShortcutFileCtrl.OutputShortcut += new System.EventHandler(this.outputShortcutFileCtrl_OutputShortcut);
            // 
            // loadingRing
            // 
            this.loadingRing.AngleGap = 5D;
            this.loadingRing.Count = 16;
            this.loadingRing.Dock = System.Windows.Forms.DockStyle.Fill;
            this.loadingRing.Duration = 1.5D;
            this.loadingRing.IsLoading = true;
            this.loadingRing.Location = new System.Drawing.Point(20, 20);
            this.loadingRing.Margin = new System.Windows.Forms.Padding(303, 87, 303, 87);
            this.loadingRing.Name = "loadingRing";
            this.loadingRing.RingFillColor = System.Drawing.Color.FromArgb(0, 120, 215);
            this.loadingRing.RingRatio = 0.6D;
            this.loadingRing.RingStrokeColor = System.Drawing.Color.FromArgb(0, 0, 0, 0);
            this.loadingRing.Size = new System.Drawing.Size(120, 90);
            this.loadingRing.TabIndex = 6;
            // 
            // pnlLoading
            // 
            this.pnlLoading.Controls.Add(this.loadingRing);
            this.pnlLoading.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlLoading.Location = new System.Drawing.Point(20, 20);
            this.pnlLoading.Name = "pnlLoading";
            this.pnlLoading.Padding = new System.Windows.Forms.Padding(20);
            this.pnlLoading.Size = new System.Drawing.Size(160, 130);
            this.pnlLoading.TabIndex = 7;
            // 
            // pnlLoadingRing
            // 
            this.pnlLoadingRing.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.pnlLoadingRing.AutoScrollControlIntoView = true;
            this.pnlLoadingRing.BackColor = System.Drawing.SystemColors.ControlLight;
            this.pnlLoadingRing.BorderColor = System.Drawing.SystemColors.ControlDark;
            this.pnlLoadingRing.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlLoadingRing.BorderWidth = 1;
            this.pnlLoadingRing.Controls.Add(this.pnlLoading);
            this.pnlLoadingRing.Controls.Add(this.label1);
            this.pnlLoadingRing.Curvature = 0;
            this.pnlLoadingRing.Cutting = 0;
            this.pnlLoadingRing.FillColor = System.Drawing.Color.Transparent;
            this.pnlLoadingRing.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlLoadingRing.FillColor2Position = 0.5F;
            this.pnlLoadingRing.FillColor3 = System.Drawing.Color.Empty;
            this.pnlLoadingRing.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlLoadingRing.Location = new System.Drawing.Point(265, 121);
            this.pnlLoadingRing.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlLoadingRing.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlLoadingRing.MouseWheelEnabled = true;
            this.pnlLoadingRing.Name = "pnlLoadingRing";
            this.pnlLoadingRing.Padding = new System.Windows.Forms.Padding(20);
            this.pnlLoadingRing.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlLoadingRing.SeparatorWidth = 1;
            this.pnlLoadingRing.ShowHSeparator = false;
            this.pnlLoadingRing.ShowVSeparator = false;
            this.pnlLoadingRing.Size = new System.Drawing.Size(200, 200);
            this.pnlLoadingRing.TabIndex = 8;
            this.pnlLoadingRing.UseCurvatureLeftBottom = true;
            this.pnlLoadingRing.UseCurvatureLeftTop = true;
            this.pnlLoadingRing.UseCurvatureRightBottom = true;
            this.pnlLoadingRing.UseCurvatureRightTop = true;
            this.pnlLoadingRing.UseCuttingLeftBottom = true;
            this.pnlLoadingRing.UseCuttingLeftTop = true;
            this.pnlLoadingRing.UseCuttingRightBottom = true;
            this.pnlLoadingRing.UseCuttingRightTop = true;
            // 
            // label1
            // 
            this.label1.BackColor = System.Drawing.Color.Transparent;
            this.label1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(20, 150);
            this.label1.Margin = new System.Windows.Forms.Padding(15);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(160, 30);
            this.label1.TabIndex = 8;
            this.label1.Text = "Loading...";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblError
            // 
            this.lblError.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblError.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblError.Location = new System.Drawing.Point(0, 0);
            this.lblError.Margin = new System.Windows.Forms.Padding(0);
            this.lblError.Name = "lblError";
            this.lblError.Size = new System.Drawing.Size(730, 443);
            this.lblError.TabIndex = 9;
            this.lblError.Text = "***";
            this.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // webView
            // 
            this.webView.AllowExternalDrop = true;
            this.webView.CreationProperties = null;
            this.webView.DefaultBackgroundColor = System.Drawing.Color.White;
            this.webView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.webView.Location = new System.Drawing.Point(0, 0);
            this.webView.Name = "webView";
            this.webView.Size = new System.Drawing.Size(730, 443);
            this.webView.TabIndex = 10;
            this.webView.ZoomFactor = 1D;
            this.webView.NavigationStarting += new System.EventHandler<Microsoft.Web.WebView2.Core.CoreWebView2NavigationStartingEventArgs>(this.webView_NavigationStarting);
            this.webView.NavigationCompleted += new System.EventHandler<Microsoft.Web.WebView2.Core.CoreWebView2NavigationCompletedEventArgs>(this.webView_NavigationCompleted);
            // 
            // pnlCustom
            // 
            this.pnlCustom.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlCustom.Location = new System.Drawing.Point(157, 2);
            this.pnlCustom.Name = "pnlCustom";
            this.pnlCustom.Size = new System.Drawing.Size(491, 30);
            this.pnlCustom.TabIndex = 8;
            // 
            // WebBrowserForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.BackColor = System.Drawing.Color.White;
            this.ClientSize = new System.Drawing.Size(730, 481);
            this.ConfigPanelVisible = false;
            this.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "WebBrowserForm";
            this.Text = "||WEBブラウザ||";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.WebBrowserForm_FormClosing);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.WebBrowserForm_FormClosed);
            this.Load += new System.EventHandler(this.WebBrowserForm_Load);
            this.pnlTool.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.pnlLoading.ResumeLayout(false);
            this.pnlLoadingRing.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.webView)).EndInit();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Timer timrRefresh;
        private EvlaTix.KMLib.Controls.KmButton nextButton;
        private EvlaTix.KMLib.Controls.KmButton prevButton;
        private EvlaTix.KMLib.Controls.KmButton homeButton;
        private System.Windows.Forms.ToolTip toolTip;
        private Ralvero.Common.UI.ProgressRing progressRing;
        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.OutputShortcutFileCtrl outputShortcutFileCtrl;
        private System.Windows.Forms.Panel pnlLoading;
        private Ralvero.Common.UI.ProgressRing loadingRing;
        private Ralvero.Common.UI.PanelEx pnlLoadingRing;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label lblError;
        private Microsoft.Web.WebView2.WinForms.WebView2 webView;
        private System.Windows.Forms.Panel pnlCustom;
    }
}

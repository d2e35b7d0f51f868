namespace EvlaTix.ToolConsultingPlugin {
  partial class ConsultingForm {
    private System.ComponentModel.IContainer components = null;

    protected override void Dispose(bool disposing) {
      if (disposing && (components != null)) {
        components.Dispose();
      }
      base.Dispose(disposing);
    }

    private void InitializeComponent() {
      this.components = new System.ComponentModel.Container();
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ConsultingForm));
      this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
      this.subStepLabels = new EvlaTix.KMLib.Controls.HStepLabels();
      this.panel1 = new System.Windows.Forms.Panel();
      this.stepLabelsHost = new Ralvero.Common.UI.ElementHostEx();
      this.stepLabels = new EvlaTix.KMLib.Controls.HStepLabels2();
      this.navigationFrame = new Ralvero.Common.UI.NavigationFrame();
      this.btnStartPage = new EvlaTix.KMLib.Controls.KmButton();
      this.pnlInfo = new System.Windows.Forms.Panel();
      this.lblInfo = new System.Windows.Forms.Label();
      this.caption1 = new Ralvero.Common.UI.Caption();
      this.tmrRefresh = new System.Windows.Forms.Timer(this.components);
      this.pnlSubStepLabels = new System.Windows.Forms.Panel();
      this.panel2 = new System.Windows.Forms.Panel();
      this.pnlChat = new System.Windows.Forms.Panel();
      this.chatView = new EvlaTix.ToolConsultingPlugin.Guis.ChatView();
      this.caption2 = new Ralvero.Common.UI.Caption();
      this.pnlButtonMargin = new System.Windows.Forms.Panel();
      this.pnlConfig.SuspendLayout();
      this.pnlMain.SuspendLayout();
      this.linerPanel4.SuspendLayout();
      this.pnlInfo.SuspendLayout();
      this.pnlSubStepLabels.SuspendLayout();
      this.pnlChat.SuspendLayout();
      this.SuspendLayout();
      // 
      // pnlConfig
      // 
      this.pnlConfig.Controls.Add(this.pnlChat);
      this.pnlConfig.Controls.Add(this.pnlInfo);
      this.pnlConfig.Controls.Add(this.pnlButtonMargin);
      this.pnlConfig.Controls.Add(this.btnStartPage);
      this.pnlConfig.Location = new System.Drawing.Point(0, 0);
      this.pnlConfig.Size = new System.Drawing.Size(400, 961);
      // 
      // pnlMain
      // 
      this.pnlMain.Controls.Add(this.navigationFrame);
      this.pnlMain.Controls.Add(this.panel2);
      this.pnlMain.Controls.Add(this.pnlSubStepLabels);
      this.pnlMain.Controls.Add(this.stepLabelsHost);
      this.pnlMain.Location = new System.Drawing.Point(410, 0);
      this.pnlMain.Size = new System.Drawing.Size(1053, 961);
      // 
      // pnlBottom
      // 
      this.pnlBottom.Location = new System.Drawing.Point(0, 961);
      this.pnlBottom.Size = new System.Drawing.Size(1463, 0);
      // 
      // linerPanel4
      // 
      this.linerPanel4.Controls.Add(this.subStepLabels);
      this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
      this.linerPanel4.Header.FontSize = 0F;
      this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel4.Header.Text = "";
      this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.linerPanel4.Header.Visible = false;
      this.linerPanel4.Header.Width = 150;
      this.linerPanel4.Location = new System.Drawing.Point(0, 14);
      this.linerPanel4.Name = "linerPanel4";
      this.linerPanel4.Size = new System.Drawing.Size(1053, 45);
      this.linerPanel4.TabIndex = 15;
      this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel4.UnderlineVisible = false;
      // 
      // subStepLabels
      // 
      this.subStepLabels.AutoSize = true;
      this.subStepLabels.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.subStepLabels.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.linerPanel4.SetHorizontalDock(this.subStepLabels, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
      this.subStepLabels.LabelWidth = 150;
      this.subStepLabels.Location = new System.Drawing.Point(103, 0);
      this.subStepLabels.MaxNo = 5;
      this.subStepLabels.MinimumSize = new System.Drawing.Size(0, 45);
      this.subStepLabels.Name = "subStepLabels";
      this.subStepLabels.Names = ((System.Collections.Generic.List<string>)(resources.GetObject("subStepLabels.Names")));
      this.subStepLabels.No = 1;
      this.subStepLabels.Size = new System.Drawing.Size(846, 45);
      this.subStepLabels.TabIndex = 6;
      this.linerPanel4.SetVerticalDock(this.subStepLabels, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
      // 
      // panel1
      // 
      this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
      this.panel1.Location = new System.Drawing.Point(0, 0);
      this.panel1.Name = "panel1";
      this.panel1.Size = new System.Drawing.Size(1053, 14);
      this.panel1.TabIndex = 13;
      // 
      // stepLabelsHost
      // 
      this.stepLabelsHost.Dock = System.Windows.Forms.DockStyle.Top;
      this.stepLabelsHost.Location = new System.Drawing.Point(0, 0);
      this.stepLabelsHost.Name = "stepLabelsHost";
      this.stepLabelsHost.Size = new System.Drawing.Size(1053, 40);
      this.stepLabelsHost.TabIndex = 14;
      this.stepLabelsHost.Text = "elementHost1";
      this.stepLabelsHost.Child = this.stepLabels;
      // 
      // navigationFrame
      // 
      this.navigationFrame.Dock = System.Windows.Forms.DockStyle.Fill;
      this.navigationFrame.Location = new System.Drawing.Point(0, 107);
      this.navigationFrame.Margin = new System.Windows.Forms.Padding(0);
      this.navigationFrame.Name = "navigationFrame";
      this.navigationFrame.Size = new System.Drawing.Size(1053, 854);
      this.navigationFrame.TabIndex = 16;
      this.navigationFrame.Navigating += new System.EventHandler<Ralvero.Common.UI.NavigationFrame.NavigatingEventArgs>(this.navigationFrame_Navigating);
      this.navigationFrame.Navigated += new System.EventHandler(this.navigationFrame_Navigated);
      // 
      // btnStartPage
      // 
      this.btnStartPage.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnStartPage.BackgroundImage")));
      this.btnStartPage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnStartPage.BackgroundSize = 0;
      this.btnStartPage.DisabledImage = null;
      this.btnStartPage.Dock = System.Windows.Forms.DockStyle.Top;
      this.btnStartPage.EnabledImage = null;
      this.btnStartPage.FillColor = System.Drawing.Color.Transparent;
      this.btnStartPage.FillColor2 = System.Drawing.Color.Transparent;
      this.btnStartPage.FlatAppearance.BorderSize = 0;
      this.btnStartPage.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
      this.btnStartPage.Location = new System.Drawing.Point(6, 6);
      this.btnStartPage.Name = "btnStartPage";
      this.btnStartPage.Size = new System.Drawing.Size(388, 30);
      this.btnStartPage.Style = Ralvero.Common.UI.ButtonStyle.Normal;
      this.btnStartPage.TabIndex = 2;
      this.btnStartPage.Text = "||＜\u3000最初の画面に戻る||";
      this.btnStartPage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.btnStartPage.UseVisualStyleBackColor = true;
      this.btnStartPage.Click += new System.EventHandler(this.btnStartPage_Click);
      // 
      // pnlInfo
      // 
      this.pnlInfo.AutoSize = true;
      this.pnlInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.pnlInfo.Controls.Add(this.lblInfo);
      this.pnlInfo.Controls.Add(this.caption1);
      this.pnlInfo.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlInfo.Location = new System.Drawing.Point(6, 66);
      this.pnlInfo.Name = "pnlInfo";
      this.pnlInfo.Size = new System.Drawing.Size(388, 45);
      this.pnlInfo.TabIndex = 4;
      // 
      // lblInfo
      // 
      this.lblInfo.AutoSize = true;
      this.lblInfo.Dock = System.Windows.Forms.DockStyle.Top;
      this.lblInfo.Location = new System.Drawing.Point(0, 30);
      this.lblInfo.Name = "lblInfo";
      this.lblInfo.Size = new System.Drawing.Size(31, 15);
      this.lblInfo.TabIndex = 1;
      this.lblInfo.Text = "***";
      // 
      // caption1
      // 
      this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
      this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
      this.caption1.Location = new System.Drawing.Point(0, 0);
      this.caption1.Name = "caption1";
      this.caption1.Size = new System.Drawing.Size(388, 30);
      this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
      this.caption1.TabIndex = 0;
      this.caption1.TabStop = false;
      this.caption1.Text = "||情報||";
      // 
      // tmrRefresh
      // 
      this.tmrRefresh.Enabled = true;
      this.tmrRefresh.Interval = 200;
      this.tmrRefresh.Tick += new System.EventHandler(this.tmrRefresh_Tick);
      // 
      // pnlSubStepLabels
      // 
      this.pnlSubStepLabels.AutoSize = true;
      this.pnlSubStepLabels.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
      this.pnlSubStepLabels.Controls.Add(this.linerPanel4);
      this.pnlSubStepLabels.Controls.Add(this.panel1);
      this.pnlSubStepLabels.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlSubStepLabels.Location = new System.Drawing.Point(0, 40);
      this.pnlSubStepLabels.Name = "pnlSubStepLabels";
      this.pnlSubStepLabels.Size = new System.Drawing.Size(1053, 59);
      this.pnlSubStepLabels.TabIndex = 17;
      // 
      // panel2
      // 
      this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
      this.panel2.Location = new System.Drawing.Point(0, 99);
      this.panel2.Name = "panel2";
      this.panel2.Size = new System.Drawing.Size(1053, 8);
      this.panel2.TabIndex = 18;
      // 
      // pnlChat
      // 
      this.pnlChat.Controls.Add(this.chatView);
      this.pnlChat.Controls.Add(this.caption2);
      this.pnlChat.Dock = System.Windows.Forms.DockStyle.Fill;
      this.pnlChat.Location = new System.Drawing.Point(6, 111);
      this.pnlChat.Name = "pnlChat";
      this.pnlChat.Size = new System.Drawing.Size(388, 844);
      this.pnlChat.TabIndex = 5;
      // 
      // chatView
      // 
      this.chatView.Dock = System.Windows.Forms.DockStyle.Fill;
      this.chatView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.chatView.Location = new System.Drawing.Point(0, 30);
      this.chatView.Margin = new System.Windows.Forms.Padding(4);
      this.chatView.Name = "chatView";
      this.chatView.Size = new System.Drawing.Size(388, 814);
      this.chatView.TabIndex = 1;
      // 
      // caption2
      // 
      this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
      this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
      this.caption2.Location = new System.Drawing.Point(0, 0);
      this.caption2.Name = "caption2";
      this.caption2.Size = new System.Drawing.Size(388, 30);
      this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
      this.caption2.TabIndex = 0;
      this.caption2.TabStop = false;
      this.caption2.Text = "||チャット||";
      // 
      // pnlButtonMargin
      // 
      this.pnlButtonMargin.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlButtonMargin.Location = new System.Drawing.Point(6, 36);
      this.pnlButtonMargin.Name = "pnlButtonMargin";
      this.pnlButtonMargin.Size = new System.Drawing.Size(388, 30);
      this.pnlButtonMargin.TabIndex = 2;
      // 
      // ConsultingForm
      // 
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
      this.ClientSize = new System.Drawing.Size(1463, 961);
      this.ConfigPanelWidth = 400;
      this.ConfigTitleVisible = false;
      this.ConfigToolPanelVisible = false;
      this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
      this.Name = "ConsultingForm";
      this.Text = "||工具改善コンサル||";
      this.ToolPanelVisible = false;
      this.Load += new System.EventHandler(this.ConsultingForm_Load);
      this.pnlConfig.ResumeLayout(false);
      this.pnlConfig.PerformLayout();
      this.pnlMain.ResumeLayout(false);
      this.pnlMain.PerformLayout();
      this.linerPanel4.ResumeLayout(false);
      this.linerPanel4.PerformLayout();
      this.pnlInfo.ResumeLayout(false);
      this.pnlInfo.PerformLayout();
      this.pnlSubStepLabels.ResumeLayout(false);
      this.pnlChat.ResumeLayout(false);
      this.ResumeLayout(false);
    }

    private Ralvero.Common.UI.LinerPanel linerPanel4;
    private EvlaTix.KMLib.Controls.HStepLabels subStepLabels;
    private System.Windows.Forms.Panel panel1;
    private Ralvero.Common.UI.ElementHostEx stepLabelsHost;
    private EvlaTix.KMLib.Controls.HStepLabels2 stepLabels;
    private Ralvero.Common.UI.NavigationFrame navigationFrame;
    private EvlaTix.KMLib.Controls.KmButton btnStartPage;
    private System.Windows.Forms.Panel pnlInfo;
    private Ralvero.Common.UI.Caption caption1;
    private System.Windows.Forms.Label lblInfo;
    private System.Windows.Forms.Timer tmrRefresh;
    private System.Windows.Forms.Panel pnlSubStepLabels;
    private System.Windows.Forms.Panel panel2;
    private System.Windows.Forms.Panel pnlChat;
    private Ralvero.Common.UI.Caption caption2;
    private EvlaTix.ToolConsultingPlugin.Guis.ChatView chatView;
    private System.Windows.Forms.Panel pnlButtonMargin;
  }
}

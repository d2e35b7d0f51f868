namespace EvlaTix.ToolConsultingPlugin.Pages
{
    partial class ConsultingPage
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ConsultingPage));
            this.lblMsg = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.pnlMenu = new Ralvero.Common.UI.LinerPanel();
            this.btnPrimary = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.commonInfoView = new EvlaTix.ToolConsultingPlugin.Pages.CommonInfoView();
            this.selItemInfoViews = new Ralvero.Common.UI.Selector();
            this.pnlBottom = new System.Windows.Forms.Panel();
            this.pnlAddTool = new Ralvero.Common.UI.LinerPanel();
            this.btnAddTool = new EvlaTix.KMLib.Controls.KmButton();
            this.shareInfoView = new EvlaTix.ToolConsultingPlugin.Pages.ShareInfoView();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnRefresh = new EvlaTix.KMLib.Controls.KmButton();
            this.btnExcelWrite = new EvlaTix.KMLib.Controls.KmButton();
            this.btnRecipientMails = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.pnlMenu.SuspendLayout();
            this.pnlBottom.SuspendLayout();
            this.pnlAddTool.SuspendLayout();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.selItemInfoViews);
            this.pnlMain.Controls.Add(this.pnlBottom);
            this.pnlMain.Controls.Add(this.panel2);
            this.pnlMain.Controls.Add(this.commonInfoView);
            this.pnlMain.Controls.Add(this.shareInfoView);
            this.pnlMain.Controls.Add(this.panel1);
            this.pnlMain.Controls.Add(this.pnlMenu);
            this.pnlMain.Controls.Add(this.lblMsg);
            this.pnlMain.Controls.Add(this.panel5);
            this.pnlMain.TabIndex = 1;
            // 
            // lblMsg
            // 
            this.lblMsg.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblMsg.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMsg.Location = new System.Drawing.Point(0, 10);
            this.lblMsg.Name = "lblMsg";
            this.lblMsg.Size = new System.Drawing.Size(1100, 60);
            this.lblMsg.TabIndex = 8;
            this.lblMsg.Text = "***";
            this.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(1100, 10);
            this.panel5.TabIndex = 7;
            // 
            // pnlMenu
            // 
            this.pnlMenu.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.pnlMenu.Controls.Add(this.btnPrimary);
            this.pnlMenu.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlMenu.Header.FontSize = 0F;
            this.pnlMenu.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlMenu.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlMenu.Header.Text = "";
            this.pnlMenu.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlMenu.Header.Visible = false;
            this.pnlMenu.Header.Width = 150;
            this.pnlMenu.Location = new System.Drawing.Point(0, 945);
            this.pnlMenu.Name = "pnlMenu";
            this.pnlMenu.Size = new System.Drawing.Size(1100, 55);
            this.pnlMenu.TabIndex = 9;
            this.pnlMenu.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMenu.UnderlineVisible = false;
            // 
            // btnPrimary
            // 
            this.btnPrimary.BackColor = System.Drawing.Color.Transparent;
            this.btnPrimary.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnPrimary.BackgroundImage")));
            this.btnPrimary.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnPrimary.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMenu.SetHorizontalDock(this.btnPrimary, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnPrimary.Image = null;
            this.btnPrimary.Location = new System.Drawing.Point(390, 4);
            this.btnPrimary.Margin = new System.Windows.Forms.Padding(4);
            this.btnPrimary.Name = "btnPrimary";
            this.btnPrimary.Size = new System.Drawing.Size(320, 46);
            this.btnPrimary.TabIndex = 1;
            this.btnPrimary.Text = "***";
            this.pnlMenu.SetVerticalDock(this.btnPrimary, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnPrimary.Click += new System.EventHandler(this.btnPrimary_Click);
            // 
            // commonInfoView
            // 
            this.commonInfoView.AutoSize = true;
            this.commonInfoView.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.commonInfoView.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.commonInfoView.Dock = System.Windows.Forms.DockStyle.Top;
            this.commonInfoView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.commonInfoView.Location = new System.Drawing.Point(0, 179);
            this.commonInfoView.Margin = new System.Windows.Forms.Padding(6, 5, 6, 5);
            this.commonInfoView.MinimumSize = new System.Drawing.Size(500, 0);
            this.commonInfoView.Name = "commonInfoView";
            this.commonInfoView.Padding = new System.Windows.Forms.Padding(8);
            this.commonInfoView.Size = new System.Drawing.Size(1100, 144);
            this.commonInfoView.TabIndex = 10;
            // 
            // selItemInfoViews
            // 
            this.selItemInfoViews.Dock = System.Windows.Forms.DockStyle.Fill;
            this.selItemInfoViews.Font = new System.Drawing.Font("Meiryo UI", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.selItemInfoViews.ListBackColor = System.Drawing.Color.White;
            this.selItemInfoViews.ListBorderStyle = System.Windows.Forms.BorderStyle.None;
            this.selItemInfoViews.ListDock = System.Windows.Forms.DockStyle.Top;
            this.selItemInfoViews.ListEnabled = true;
            this.selItemInfoViews.ListForeColor = System.Drawing.SystemColors.ControlText;
            this.selItemInfoViews.ListItemHeight = 30;
            this.selItemInfoViews.ListItemWidth = 200;
            this.selItemInfoViews.ListSelectionBackColor = System.Drawing.SystemColors.Highlight;
            this.selItemInfoViews.ListSelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.selItemInfoViews.ListVisible = true;
            this.selItemInfoViews.ListWidth = 1100;
            this.selItemInfoViews.Location = new System.Drawing.Point(0, 353);
            this.selItemInfoViews.MinimumSize = new System.Drawing.Size(0, 10);
            this.selItemInfoViews.Name = "selItemInfoViews";
            this.selItemInfoViews.Size = new System.Drawing.Size(1100, 512);
            this.selItemInfoViews.SplitterSize = 0;
            this.selItemInfoViews.TabIndex = 6;
            this.selItemInfoViews.SelectionChanged += new System.EventHandler(this.selItemInfoViews_SelectionChanged);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Controls.Add(this.pnlAddTool);
            this.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlBottom.Location = new System.Drawing.Point(0, 865);
            this.pnlBottom.Name = "pnlBottom";
            this.pnlBottom.Padding = new System.Windows.Forms.Padding(14);
            this.pnlBottom.Size = new System.Drawing.Size(1100, 80);
            this.pnlBottom.TabIndex = 0;
            // 
            // pnlAddTool
            // 
            this.pnlAddTool.Controls.Add(this.btnAddTool);
            this.pnlAddTool.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlAddTool.Header.FontSize = 0F;
            this.pnlAddTool.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlAddTool.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlAddTool.Header.Text = "";
            this.pnlAddTool.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlAddTool.Header.Visible = false;
            this.pnlAddTool.Header.Width = 150;
            this.pnlAddTool.Location = new System.Drawing.Point(14, 16);
            this.pnlAddTool.Name = "pnlAddTool";
            this.pnlAddTool.Size = new System.Drawing.Size(1072, 50);
            this.pnlAddTool.TabIndex = 2;
            this.pnlAddTool.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlAddTool.UnderlineVisible = false;
            // 
            // btnAddTool
            // 
            this.btnAddTool.AutoSize = true;
            this.btnAddTool.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnAddTool.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAddTool.BackgroundImage")));
            this.btnAddTool.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAddTool.BackgroundSize = 0;
            this.btnAddTool.DisabledImage = null;
            this.btnAddTool.EnabledImage = null;
            this.btnAddTool.FillColor = System.Drawing.Color.Transparent;
            this.btnAddTool.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlAddTool.SetHorizontalDock(this.btnAddTool, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnAddTool.Image = global::EvlaTix.ToolConsultingPlugin.Properties.Resources.Add20;
            this.btnAddTool.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnAddTool.Location = new System.Drawing.Point(0, 2);
            this.btnAddTool.Name = "btnAddTool";
            this.btnAddTool.Padding = new System.Windows.Forms.Padding(10);
            this.btnAddTool.Size = new System.Drawing.Size(178, 46);
            this.btnAddTool.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAddTool.TabIndex = 1;
            this.btnAddTool.Text = "||別の工具も追加||";
            this.btnAddTool.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnAddTool.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnAddTool.UseVisualStyleBackColor = true;
            this.pnlAddTool.SetVerticalDock(this.btnAddTool, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnAddTool.Click += new System.EventHandler(this.btnAddTool_Click);
            // 
            // shareInfoView
            // 
            this.shareInfoView.AutoSize = true;
            this.shareInfoView.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.shareInfoView.Dock = System.Windows.Forms.DockStyle.Top;
            this.shareInfoView.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.shareInfoView.Location = new System.Drawing.Point(0, 100);
            this.shareInfoView.MinimumSize = new System.Drawing.Size(500, 0);
            this.shareInfoView.Name = "shareInfoView";
            this.shareInfoView.Padding = new System.Windows.Forms.Padding(8);
            this.shareInfoView.Size = new System.Drawing.Size(1100, 79);
            this.shareInfoView.TabIndex = 12;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.btnRefresh);
            this.panel1.Controls.Add(this.btnExcelWrite);
            this.panel1.Controls.Add(this.btnRecipientMails);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 70);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1100, 30);
            this.panel1.TabIndex = 13;
            // 
            // btnRefresh
            // 
            this.btnRefresh.AutoSize = true;
            this.btnRefresh.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnRefresh.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRefresh.BackgroundImage")));
            this.btnRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRefresh.BackgroundSize = 0;
            this.btnRefresh.DisabledImage = null;
            this.btnRefresh.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnRefresh.EnabledImage = null;
            this.btnRefresh.FillColor = System.Drawing.Color.Transparent;
            this.btnRefresh.FillColor2 = System.Drawing.Color.Transparent;
            this.btnRefresh.FlatAppearance.BorderSize = 0;
            this.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnRefresh.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnRefresh.Image = global::EvlaTix.ToolConsultingPlugin.Properties.Resources.Refresh20;
            this.btnRefresh.Location = new System.Drawing.Point(743, 0);
            this.btnRefresh.Name = "btnRefresh";
            this.btnRefresh.Padding = new System.Windows.Forms.Padding(6, 0, 6, 0);
            this.btnRefresh.Size = new System.Drawing.Size(87, 30);
            this.btnRefresh.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnRefresh.TabIndex = 12;
            this.btnRefresh.Text = "||更新||";
            this.btnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnRefresh.UseVisualStyleBackColor = true;
            this.btnRefresh.Click += new System.EventHandler(this.btnRefresh_Click);
            // 
            // btnExcelWrite
            // 
            this.btnExcelWrite.AutoSize = true;
            this.btnExcelWrite.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnExcelWrite.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExcelWrite.BackgroundImage")));
            this.btnExcelWrite.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnExcelWrite.BackgroundSize = 0;
            this.btnExcelWrite.DisabledImage = null;
            this.btnExcelWrite.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnExcelWrite.EnabledImage = null;
            this.btnExcelWrite.FillColor = System.Drawing.Color.Transparent;
            this.btnExcelWrite.FillColor2 = System.Drawing.Color.Transparent;
            this.btnExcelWrite.FlatAppearance.BorderSize = 0;
            this.btnExcelWrite.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnExcelWrite.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnExcelWrite.Image = global::EvlaTix.ToolConsultingPlugin.Properties.Resources.Excel20;
            this.btnExcelWrite.Location = new System.Drawing.Point(830, 0);
            this.btnExcelWrite.Name = "btnExcelWrite";
            this.btnExcelWrite.Padding = new System.Windows.Forms.Padding(6, 0, 6, 0);
            this.btnExcelWrite.Size = new System.Drawing.Size(125, 30);
            this.btnExcelWrite.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnExcelWrite.TabIndex = 11;
            this.btnExcelWrite.Text = "||EXCEL保存||";
            this.btnExcelWrite.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnExcelWrite.UseVisualStyleBackColor = true;
            this.btnExcelWrite.Click += new System.EventHandler(this.btnExcelWrite_Click);
            // 
            // btnRecipientMails
            // 
            this.btnRecipientMails.AutoSize = true;
            this.btnRecipientMails.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnRecipientMails.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRecipientMails.BackgroundImage")));
            this.btnRecipientMails.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRecipientMails.BackgroundSize = 0;
            this.btnRecipientMails.DisabledImage = null;
            this.btnRecipientMails.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnRecipientMails.EnabledImage = null;
            this.btnRecipientMails.FillColor = System.Drawing.Color.Transparent;
            this.btnRecipientMails.FillColor2 = System.Drawing.Color.Transparent;
            this.btnRecipientMails.FlatAppearance.BorderSize = 0;
            this.btnRecipientMails.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnRecipientMails.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnRecipientMails.Image = global::EvlaTix.ToolConsultingPlugin.Properties.Resources.Mails20;
            this.btnRecipientMails.Location = new System.Drawing.Point(955, 0);
            this.btnRecipientMails.Name = "btnRecipientMails";
            this.btnRecipientMails.Padding = new System.Windows.Forms.Padding(6, 0, 6, 0);
            this.btnRecipientMails.Size = new System.Drawing.Size(145, 30);
            this.btnRecipientMails.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnRecipientMails.TabIndex = 13;
            this.btnRecipientMails.Text = "||同報者メール設定||";
            this.btnRecipientMails.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnRecipientMails.UseVisualStyleBackColor = true;
            this.btnRecipientMails.Click += new System.EventHandler(this.btnRecipientMails_Click);
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 323);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(1100, 30);
            this.panel2.TabIndex = 2;
            // 
            // ConsultingPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.DoubleBuffered = true;
            this.Name = "ConsultingPage";
            this.Load += new System.EventHandler(this.ConsultingPage_Load);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.pnlMenu.ResumeLayout(false);
            this.pnlBottom.ResumeLayout(false);
            this.pnlAddTool.ResumeLayout(false);
            this.pnlAddTool.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Label lblMsg;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.LinerPanel pnlMenu;
        private EvlaTix.KMLib.Controls.PrimaryButton btnPrimary;
        private CommonInfoView commonInfoView;
        private System.Windows.Forms.Panel pnlBottom;
        private EvlaTix.KMLib.Controls.KmButton btnAddTool;
        private Ralvero.Common.UI.LinerPanel pnlAddTool;
        private ShareInfoView shareInfoView;
        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmButton btnExcelWrite;
        private EvlaTix.KMLib.Controls.KmButton btnRefresh;
        private Ralvero.Common.UI.Selector selItemInfoViews;
        private System.Windows.Forms.Panel panel2;
        private EvlaTix.KMLib.Controls.KmButton btnRecipientMails;
    }
}

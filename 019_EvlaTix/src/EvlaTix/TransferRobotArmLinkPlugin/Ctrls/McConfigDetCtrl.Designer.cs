namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls
{
    public partial class McConfigDetCtrl
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private Ralvero.Common.UI.Caption capName;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Label lblStopLinkEnabled;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.LinerPanel lpWaitStation;
        private System.Windows.Forms.Label lblStationNo;
        private System.Windows.Forms.Label label17;
        private System.Windows.Forms.Panel pnlStopInfo;
        private Ralvero.Common.UI.LinerPanel lpStopStyleNo;
        private System.Windows.Forms.Label lblStyleNo;
        private System.Windows.Forms.Label label6;
        private Ralvero.Common.UI.LinerPanel lpStopWorkSt;
        private System.Windows.Forms.Label lblProcessStation;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.LinerPanel lpStopTaskNo;
        private System.Windows.Forms.Label lblStopTaskNo;
        private System.Windows.Forms.Label label3;

        /// <summary> 
        /// 使用中のすべてのリソースをクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary> 
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
        /// コードエディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.capName = new Ralvero.Common.UI.Caption();
            this.panel1 = new System.Windows.Forms.Panel();
            this.pnlStopInfo = new System.Windows.Forms.Panel();
            this.lpStopStyleNo = new Ralvero.Common.UI.LinerPanel();
            this.lblStyleNo = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.lpStopWorkSt = new Ralvero.Common.UI.LinerPanel();
            this.lblProcessStation = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lblStopLinkEnabled = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.lpWaitStation = new Ralvero.Common.UI.LinerPanel();
            this.lblStationNo = new System.Windows.Forms.Label();
            this.label17 = new System.Windows.Forms.Label();
            this.lpStopTaskNo = new Ralvero.Common.UI.LinerPanel();
            this.lblStopTaskNo = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.panel1.SuspendLayout();
            this.pnlStopInfo.SuspendLayout();
            this.lpStopStyleNo.SuspendLayout();
            this.lpStopWorkSt.SuspendLayout();
            this.panel2.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.lpWaitStation.SuspendLayout();
            this.lpStopTaskNo.SuspendLayout();
            this.SuspendLayout();
            // 
            // capName
            // 
            this.capName.CaptionBackColor = System.Drawing.Color.Empty;
            this.capName.Dock = System.Windows.Forms.DockStyle.Top;
            this.capName.Location = new System.Drawing.Point(0, 0);
            this.capName.Name = "capName";
            this.capName.Size = new System.Drawing.Size(219, 20);
            this.capName.Style = Ralvero.Common.UI.CaptionStyle.Style1;
            this.capName.TabIndex = 0;
            this.capName.TabStop = false;
            this.capName.Text = "caption1";
            // 
            // panel1
            // 
            this.panel1.AutoSize = true;
            this.panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel1.Controls.Add(this.lpStopTaskNo);
            this.panel1.Controls.Add(this.pnlStopInfo);
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Controls.Add(this.lpWaitStation);
            this.panel1.Controls.Add(this.capName);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Padding = new System.Windows.Forms.Padding(0, 0, 0, 20);
            this.panel1.Size = new System.Drawing.Size(219, 185);
            this.panel1.TabIndex = 1;
            // 
            // pnlStopInfo
            // 
            this.pnlStopInfo.AutoSize = true;
            this.pnlStopInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlStopInfo.Controls.Add(this.lpStopStyleNo);
            this.pnlStopInfo.Controls.Add(this.lpStopWorkSt);
            this.pnlStopInfo.Controls.Add(this.panel2);
            this.pnlStopInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlStopInfo.Location = new System.Drawing.Point(0, 70);
            this.pnlStopInfo.Name = "pnlStopInfo";
            this.pnlStopInfo.Size = new System.Drawing.Size(219, 70);
            this.pnlStopInfo.TabIndex = 2;
            // 
            // lpStopStyleNo
            // 
            this.lpStopStyleNo.Controls.Add(this.lblStyleNo);
            this.lpStopStyleNo.Controls.Add(this.label6);
            this.lpStopStyleNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpStopStyleNo.Header.FontSize = 0F;
            this.lpStopStyleNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpStopStyleNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpStopStyleNo.Header.Text = "";
            this.lpStopStyleNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpStopStyleNo.Header.Visible = false;
            this.lpStopStyleNo.Header.Width = 150;
            this.lpStopStyleNo.Location = new System.Drawing.Point(0, 45);
            this.lpStopStyleNo.Name = "lpStopStyleNo";
            this.lpStopStyleNo.Size = new System.Drawing.Size(219, 25);
            this.lpStopStyleNo.TabIndex = 18;
            this.lpStopStyleNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpStopStyleNo.UnderlineVisible = false;
            // 
            // lblStyleNo
            // 
            this.lpStopStyleNo.SetHorizontalDock(this.lblStyleNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblStyleNo.Location = new System.Drawing.Point(125, 0);
            this.lblStyleNo.Name = "lblStyleNo";
            this.lblStyleNo.Size = new System.Drawing.Size(94, 25);
            this.lblStyleNo.TabIndex = 1;
            this.lblStyleNo.Text = "*";
            this.lblStyleNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpStopStyleNo.SetVerticalDock(this.lblStyleNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label6
            // 
            this.label6.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpStopStyleNo.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label6.Location = new System.Drawing.Point(0, 0);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(125, 25);
            this.label6.TabIndex = 0;
            this.label6.Text = "||実行するStyleNo||";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpStopStyleNo.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lpStopWorkSt
            // 
            this.lpStopWorkSt.Controls.Add(this.lblProcessStation);
            this.lpStopWorkSt.Controls.Add(this.label4);
            this.lpStopWorkSt.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpStopWorkSt.Header.FontSize = 0F;
            this.lpStopWorkSt.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpStopWorkSt.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpStopWorkSt.Header.Text = "";
            this.lpStopWorkSt.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpStopWorkSt.Header.Visible = false;
            this.lpStopWorkSt.Header.Width = 150;
            this.lpStopWorkSt.Location = new System.Drawing.Point(0, 20);
            this.lpStopWorkSt.Name = "lpStopWorkSt";
            this.lpStopWorkSt.Size = new System.Drawing.Size(219, 25);
            this.lpStopWorkSt.TabIndex = 17;
            this.lpStopWorkSt.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpStopWorkSt.UnderlineVisible = false;
            // 
            // lblProcessStation
            // 
            this.lpStopWorkSt.SetHorizontalDock(this.lblProcessStation, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblProcessStation.Location = new System.Drawing.Point(125, 0);
            this.lblProcessStation.Name = "lblProcessStation";
            this.lblProcessStation.Size = new System.Drawing.Size(94, 25);
            this.lblProcessStation.TabIndex = 1;
            this.lblProcessStation.Text = "*";
            this.lblProcessStation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpStopWorkSt.SetVerticalDock(this.lblProcessStation, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label4
            // 
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpStopWorkSt.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(125, 25);
            this.label4.TabIndex = 0;
            this.label4.Text = "||動作ステーション||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpStopWorkSt.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.caption1);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(219, 20);
            this.panel2.TabIndex = 20;
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(219, 20);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Style2;
            this.caption1.TabIndex = 19;
            this.caption1.TabStop = false;
            this.caption1.Text = "||工程間停止設定||";
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lblStopLinkEnabled);
            this.linerPanel1.Controls.Add(this.label2);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 45);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(219, 25);
            this.linerPanel1.TabIndex = 16;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lblStopLinkEnabled
            // 
            this.linerPanel1.SetHorizontalDock(this.lblStopLinkEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblStopLinkEnabled.Location = new System.Drawing.Point(125, 0);
            this.lblStopLinkEnabled.Name = "lblStopLinkEnabled";
            this.lblStopLinkEnabled.Size = new System.Drawing.Size(94, 25);
            this.lblStopLinkEnabled.TabIndex = 1;
            this.lblStopLinkEnabled.Text = "*";
            this.lblStopLinkEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel1.SetVerticalDock(this.lblStopLinkEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label2
            // 
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(125, 25);
            this.label2.TabIndex = 0;
            this.label2.Text = "||工程間停止時の連携||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel1.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lpWaitStation
            // 
            this.lpWaitStation.Controls.Add(this.lblStationNo);
            this.lpWaitStation.Controls.Add(this.label17);
            this.lpWaitStation.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpWaitStation.Header.FontSize = 0F;
            this.lpWaitStation.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpWaitStation.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpWaitStation.Header.Text = "";
            this.lpWaitStation.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpWaitStation.Header.Visible = false;
            this.lpWaitStation.Header.Width = 150;
            this.lpWaitStation.Location = new System.Drawing.Point(0, 20);
            this.lpWaitStation.Name = "lpWaitStation";
            this.lpWaitStation.Size = new System.Drawing.Size(219, 25);
            this.lpWaitStation.TabIndex = 15;
            this.lpWaitStation.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpWaitStation.UnderlineVisible = false;
            // 
            // lblStationNo
            // 
            this.lpWaitStation.SetHorizontalDock(this.lblStationNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblStationNo.Location = new System.Drawing.Point(125, 0);
            this.lblStationNo.Name = "lblStationNo";
            this.lblStationNo.Size = new System.Drawing.Size(94, 25);
            this.lblStationNo.TabIndex = 1;
            this.lblStationNo.Text = "*";
            this.lblStationNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpWaitStation.SetVerticalDock(this.lblStationNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label17
            // 
            this.label17.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpWaitStation.SetHorizontalDock(this.label17, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label17.Location = new System.Drawing.Point(0, 0);
            this.label17.Name = "label17";
            this.label17.Size = new System.Drawing.Size(125, 25);
            this.label17.TabIndex = 0;
            this.label17.Text = "||待機ステーション||";
            this.label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpWaitStation.SetVerticalDock(this.label17, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lpStopTaskNo
            // 
            this.lpStopTaskNo.Controls.Add(this.lblStopTaskNo);
            this.lpStopTaskNo.Controls.Add(this.label3);
            this.lpStopTaskNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpStopTaskNo.Header.FontSize = 0F;
            this.lpStopTaskNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpStopTaskNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpStopTaskNo.Header.Text = "";
            this.lpStopTaskNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpStopTaskNo.Header.Visible = false;
            this.lpStopTaskNo.Header.Width = 150;
            this.lpStopTaskNo.Location = new System.Drawing.Point(0, 140);
            this.lpStopTaskNo.Name = "lpStopTaskNo";
            this.lpStopTaskNo.Size = new System.Drawing.Size(219, 25);
            this.lpStopTaskNo.TabIndex = 19;
            this.lpStopTaskNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpStopTaskNo.UnderlineVisible = false;
            // 
            // lblStopTaskNo
            // 
            this.lpStopTaskNo.SetHorizontalDock(this.lblStopTaskNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblStopTaskNo.Location = new System.Drawing.Point(125, 0);
            this.lblStopTaskNo.Name = "lblStopTaskNo";
            this.lblStopTaskNo.Size = new System.Drawing.Size(94, 25);
            this.lblStopTaskNo.TabIndex = 1;
            this.lblStopTaskNo.Text = "*";
            this.lblStopTaskNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lpStopTaskNo.SetVerticalDock(this.lblStopTaskNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label3
            // 
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpStopTaskNo.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(0, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(125, 25);
            this.label3.TabIndex = 0;
            this.label3.Text = "||実行するタスクNo||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpStopTaskNo.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // McConfigDetCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.panel1);
            this.Name = "McConfigDetCtrl";
            this.Size = new System.Drawing.Size(219, 179);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.pnlStopInfo.ResumeLayout(false);
            this.lpStopStyleNo.ResumeLayout(false);
            this.lpStopWorkSt.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.lpWaitStation.ResumeLayout(false);
            this.lpStopTaskNo.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
    }
}

namespace EvlaTix.WorkerLinkagePlugin
{
    partial class ManMachineForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

         #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ManMachineForm));
            this.pnlStepBase = new System.Windows.Forms.Panel();
            this.navigationFrame = new Ralvero.Common.UI.NavigationFrame();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.elementHost1 = new System.Windows.Forms.Integration.ElementHost();
            this.hStepLabels2 = new EvlaTix.KMLib.Controls.HStepLabels2();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.pnlPeriod = new EvlaTix.KMV.Controls.CheckablePanel();
            this.lblPeriod = new System.Windows.Forms.Label();
            this.pnlWorkUnits = new EvlaTix.KMV.Controls.CheckablePanel();
            this.lblWorkUnits = new System.Windows.Forms.Label();
            this.pnlClosingTime = new EvlaTix.KMV.Controls.CheckablePanel();
            this.lblClosingTime = new System.Windows.Forms.Label();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlStepBase.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlPeriod.SuspendLayout();
            this.pnlWorkUnits.SuspendLayout();
            this.pnlClosingTime.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.pnlClosingTime);
            this.pnlConfig.Controls.Add(this.pnlWorkUnits);
            this.pnlConfig.Controls.Add(this.pnlPeriod);
            this.pnlConfig.Size = new System.Drawing.Size(250, 731);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.linerPanel2);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlStepBase);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Location = new System.Drawing.Point(260, 0);
            this.pnlMain.Size = new System.Drawing.Size(724, 761);
            // 
            // pnlStepBase
            // 
            this.pnlStepBase.Controls.Add(this.navigationFrame);
            this.pnlStepBase.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlStepBase.Location = new System.Drawing.Point(0, 45);
            this.pnlStepBase.Name = "pnlStepBase";
            this.pnlStepBase.Size = new System.Drawing.Size(724, 716);
            this.pnlStepBase.TabIndex = 4;
            // 
            // navigationFrame
            // 
            this.navigationFrame.Dock = System.Windows.Forms.DockStyle.Fill;
            this.navigationFrame.Location = new System.Drawing.Point(0, 0);
            this.navigationFrame.Name = "navigationFrame";
            this.navigationFrame.Size = new System.Drawing.Size(724, 716);
            this.navigationFrame.TabIndex = 0;
            this.navigationFrame.Navigated += new System.EventHandler(this.navigationFrame_Navigated);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.elementHost1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(724, 45);
            this.linerPanel1.TabIndex = 5;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // elementHost1
            // 
            this.linerPanel1.SetHorizontalDock(this.elementHost1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.elementHost1.Location = new System.Drawing.Point(0, 0);
            this.elementHost1.Name = "elementHost1";
            this.elementHost1.Size = new System.Drawing.Size(724, 45);
            this.elementHost1.TabIndex = 0;
            this.elementHost1.Text = "elementHost1";
            this.linerPanel1.SetVerticalDock(this.elementHost1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.elementHost1.Child = this.hStepLabels2;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(2, 2);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(980, 30);
            this.linerPanel2.TabIndex = 1;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // pnlPeriod
            // 
            this.pnlPeriod.AutoSize = true;
            this.pnlPeriod.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlPeriod.Controls.Add(this.lblPeriod);
            this.pnlPeriod.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPeriod.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlPeriod.Location = new System.Drawing.Point(6, 6);
            this.pnlPeriod.Margin = new System.Windows.Forms.Padding(0);
            this.pnlPeriod.Name = "pnlPeriod";
            this.pnlPeriod.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlPeriod.Size = new System.Drawing.Size(238, 47);
            this.pnlPeriod.TabIndex = 9;
            this.pnlPeriod.Text = "||対象日||";
            this.pnlPeriod.TitleCheckBoxVisible = false;
            this.pnlPeriod.TitleChecked = true;
            // 
            // lblPeriod
            // 
            this.lblPeriod.AutoSize = true;
            this.lblPeriod.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblPeriod.Location = new System.Drawing.Point(10, 32);
            this.lblPeriod.Name = "lblPeriod";
            this.lblPeriod.Size = new System.Drawing.Size(31, 15);
            this.lblPeriod.TabIndex = 4;
            this.lblPeriod.Text = "***";
            this.lblPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // pnlWorkUnits
            // 
            this.pnlWorkUnits.AutoSize = true;
            this.pnlWorkUnits.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlWorkUnits.Controls.Add(this.lblWorkUnits);
            this.pnlWorkUnits.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWorkUnits.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlWorkUnits.Location = new System.Drawing.Point(6, 53);
            this.pnlWorkUnits.Margin = new System.Windows.Forms.Padding(0);
            this.pnlWorkUnits.Name = "pnlWorkUnits";
            this.pnlWorkUnits.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlWorkUnits.Size = new System.Drawing.Size(238, 47);
            this.pnlWorkUnits.TabIndex = 10;
            this.pnlWorkUnits.Text = "||作業単位||";
            this.pnlWorkUnits.TitleCheckBoxVisible = false;
            this.pnlWorkUnits.TitleChecked = true;
            // 
            // lblWorkUnits
            // 
            this.lblWorkUnits.AutoSize = true;
            this.lblWorkUnits.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblWorkUnits.Location = new System.Drawing.Point(10, 32);
            this.lblWorkUnits.Name = "lblWorkUnits";
            this.lblWorkUnits.Size = new System.Drawing.Size(31, 15);
            this.lblWorkUnits.TabIndex = 4;
            this.lblWorkUnits.Text = "***";
            this.lblWorkUnits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // pnlClosingTime
            // 
            this.pnlClosingTime.AutoSize = true;
            this.pnlClosingTime.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlClosingTime.Controls.Add(this.lblClosingTime);
            this.pnlClosingTime.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlClosingTime.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlClosingTime.Location = new System.Drawing.Point(6, 100);
            this.pnlClosingTime.Margin = new System.Windows.Forms.Padding(0);
            this.pnlClosingTime.Name = "pnlClosingTime";
            this.pnlClosingTime.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlClosingTime.Size = new System.Drawing.Size(238, 47);
            this.pnlClosingTime.TabIndex = 11;
            this.pnlClosingTime.Text = "||作業者連携データ補完||";
            this.pnlClosingTime.TitleCheckBoxVisible = false;
            this.pnlClosingTime.TitleChecked = true;
            // 
            // lblClosingTime
            // 
            this.lblClosingTime.AutoSize = true;
            this.lblClosingTime.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblClosingTime.Location = new System.Drawing.Point(10, 32);
            this.lblClosingTime.Name = "lblClosingTime";
            this.lblClosingTime.Size = new System.Drawing.Size(31, 15);
            this.lblClosingTime.TabIndex = 4;
            this.lblClosingTime.Text = "***";
            this.lblClosingTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // ManMachineForm
            // 
            this.ClientSize = new System.Drawing.Size(984, 761);
            this.ConfigTitle = "||条件||";
            this.ConfigToolPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ManMachineForm";
            this.Text = "||マンマシンチャート||";
            this.ToolPanelVisible = false;
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlStepBase.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.pnlPeriod.ResumeLayout(false);
            this.pnlPeriod.PerformLayout();
            this.pnlWorkUnits.ResumeLayout(false);
            this.pnlWorkUnits.PerformLayout();
            this.pnlClosingTime.ResumeLayout(false);
            this.pnlClosingTime.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
        private System.Windows.Forms.Panel pnlStepBase;
        private Ralvero.Common.UI.NavigationFrame navigationFrame;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Integration.ElementHost elementHost1;
        private KMLib.Controls.HStepLabels2 hStepLabels2;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private KMV.Controls.CheckablePanel pnlPeriod;
        private System.Windows.Forms.Label lblPeriod;
        private KMV.Controls.CheckablePanel pnlWorkUnits;
        private System.Windows.Forms.Label lblWorkUnits;
        private KMV.Controls.CheckablePanel pnlClosingTime;
        private System.Windows.Forms.Label lblClosingTime;
    }
}

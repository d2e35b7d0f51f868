namespace EvlaTix.AbnormalDetectionAiPlugin
{
    partial class PageHeader
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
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
        /// デザイナー サポートに必要なメソッドです。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(PageHeader));
            this.pnlSubStep = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.subStepLabels = new EvlaTix.KMLib.Controls.HStepLabels();
            this.panel1 = new System.Windows.Forms.Panel();
            this.stepLabelsHost = new Ralvero.Common.UI.ElementHostEx();
            this.stepLabels = new EvlaTix.KMLib.Controls.HStepLabels2();
            this.pnlSubStep.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlSubStep
            // 
            this.pnlSubStep.AutoSize = true;
            this.pnlSubStep.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlSubStep.Controls.Add(this.linerPanel4);
            this.pnlSubStep.Controls.Add(this.panel1);
            this.pnlSubStep.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSubStep.Location = new System.Drawing.Point(0, 34);
            this.pnlSubStep.Name = "pnlSubStep";
            this.pnlSubStep.Size = new System.Drawing.Size(600, 57);
            this.pnlSubStep.TabIndex = 15;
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
            this.linerPanel4.Location = new System.Drawing.Point(0, 12);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(600, 45);
            this.linerPanel4.TabIndex = 12;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // subStepLabels
            // 
            this.subStepLabels.AutoSize = true;
            this.subStepLabels.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.subStepLabels.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.subStepLabels, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.subStepLabels.LabelWidth = 130;
            this.subStepLabels.Location = new System.Drawing.Point(75, 0);
            this.subStepLabels.MaxNo = 3;
            this.subStepLabels.MinimumSize = new System.Drawing.Size(0, 45);
            this.subStepLabels.Name = "subStepLabels";
            this.subStepLabels.Names = ((System.Collections.Generic.List<string>)(resources.GetObject("subStepLabels.Names")));
            this.subStepLabels.No = 1;
            this.subStepLabels.Size = new System.Drawing.Size(450, 45);
            this.subStepLabels.TabIndex = 6;
            this.linerPanel4.SetVerticalDock(this.subStepLabels, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel1
            // 
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(600, 12);
            this.panel1.TabIndex = 1;
            // 
            // stepLabelsHost
            // 
            this.stepLabelsHost.Dock = System.Windows.Forms.DockStyle.Top;
            this.stepLabelsHost.Location = new System.Drawing.Point(0, 0);
            this.stepLabelsHost.Name = "stepLabelsHost";
            this.stepLabelsHost.Size = new System.Drawing.Size(600, 34);
            this.stepLabelsHost.TabIndex = 1;
            this.stepLabelsHost.Text = "elementHost1";
            this.stepLabelsHost.Child = this.stepLabels;
            // 
            // PageHeader
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSize = true;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.pnlSubStep);
            this.Controls.Add(this.stepLabelsHost);
            this.MinimumSize = new System.Drawing.Size(600, 0);
            this.Name = "PageHeader";
            this.Size = new System.Drawing.Size(600, 91);
            this.pnlSubStep.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private Ralvero.Common.UI.ElementHostEx stepLabelsHost;
        private EvlaTix.KMLib.Controls.HStepLabels2 stepLabels;
        private System.Windows.Forms.Panel pnlSubStep;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private EvlaTix.KMLib.Controls.HStepLabels subStepLabels;
        private System.Windows.Forms.Panel panel1;
    }
}

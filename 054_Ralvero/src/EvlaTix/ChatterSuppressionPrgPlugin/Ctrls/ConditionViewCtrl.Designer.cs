namespace EvlaTix.ChatterSuppressionPrgPlugin.Ctrls
{
    partial class ConditionViewCtrl
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true、破棄しない場合は false です。</param>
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
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.pnlProcessInfo = new System.Windows.Forms.Panel();
            this.pnlProcessStr = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.lblProcessName = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel6 = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.lblEndDate = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.kmPictureBox1 = new EvlaTix.KMLib.Controls.KmPictureBox();
            this.panel4 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.lblStartDate = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.panel5 = new System.Windows.Forms.Panel();
            this.lblMcInfo = new System.Windows.Forms.Label();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.pnlOutFormat = new System.Windows.Forms.Panel();
            this.lblOutFormatStr = new System.Windows.Forms.Label();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.panel7 = new System.Windows.Forms.Panel();
            this.pnlProcessInfo.SuspendLayout();
            this.pnlProcessStr.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.kmPictureBox1)).BeginInit();
            this.linerPanel2.SuspendLayout();
            this.pnlOutFormat.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlProcessInfo
            // 
            this.pnlProcessInfo.AutoSize = true;
            this.pnlProcessInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlProcessInfo.Controls.Add(this.pnlProcessStr);
            this.pnlProcessInfo.Controls.Add(this.panel6);
            this.pnlProcessInfo.Controls.Add(this.linerPanel4);
            this.pnlProcessInfo.Controls.Add(this.linerPanel5);
            this.pnlProcessInfo.Controls.Add(this.linerPanel2);
            this.pnlProcessInfo.Controls.Add(this.label1);
            this.pnlProcessInfo.Controls.Add(this.caption2);
            this.pnlProcessInfo.Controls.Add(this.panel5);
            this.pnlProcessInfo.Controls.Add(this.lblMcInfo);
            this.pnlProcessInfo.Controls.Add(this.caption1);
            this.pnlProcessInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProcessInfo.Location = new System.Drawing.Point(0, 0);
            this.pnlProcessInfo.Name = "pnlProcessInfo";
            this.pnlProcessInfo.Size = new System.Drawing.Size(324, 180);
            this.pnlProcessInfo.TabIndex = 1;
            // 
            // pnlProcessStr
            // 
            this.pnlProcessStr.AutoSize = true;
            this.pnlProcessStr.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlProcessStr.Controls.Add(this.linerPanel3);
            this.pnlProcessStr.Controls.Add(this.label2);
            this.pnlProcessStr.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProcessStr.Location = new System.Drawing.Point(0, 147);
            this.pnlProcessStr.Name = "pnlProcessStr";
            this.pnlProcessStr.Size = new System.Drawing.Size(324, 33);
            this.pnlProcessStr.TabIndex = 4;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.lblProcessName);
            this.linerPanel3.Controls.Add(this.panel3);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // linerPanel3.Header
            // 
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 12);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(324, 21);
            this.linerPanel3.TabIndex = 4;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // lblProcessName
            // 
            this.lblProcessName.AutoSize = true;
            this.linerPanel3.SetHorizontalDock(this.lblProcessName, Ralvero.Common.UI.LinerPanelHorizontalDock.Negative);
            this.lblProcessName.Location = new System.Drawing.Point(10, 4);
            this.lblProcessName.Name = "lblProcessName";
            this.lblProcessName.Size = new System.Drawing.Size(17, 12);
            this.lblProcessName.TabIndex = 2;
            this.lblProcessName.Text = "**";
            this.linerPanel3.SetVerticalDock(this.lblProcessName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel3
            // 
            this.linerPanel3.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Negative);
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(10, 21);
            this.panel3.TabIndex = 4;
            this.linerPanel3.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Negative);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(65, 12);
            this.label2.TabIndex = 1;
            this.label2.Text = "||工程情報||";
            // 
            // panel6
            // 
            this.panel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel6.Location = new System.Drawing.Point(0, 137);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(324, 10);
            this.panel6.TabIndex = 7;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.lblEndDate);
            this.linerPanel4.Controls.Add(this.panel2);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // linerPanel4.Header
            // 
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 116);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(324, 21);
            this.linerPanel4.TabIndex = 5;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // lblEndDate
            // 
            this.lblEndDate.AutoSize = true;
            this.linerPanel4.SetHorizontalDock(this.lblEndDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Negative);
            this.lblEndDate.Location = new System.Drawing.Point(10, 4);
            this.lblEndDate.Name = "lblEndDate";
            this.lblEndDate.Size = new System.Drawing.Size(17, 12);
            this.lblEndDate.TabIndex = 2;
            this.lblEndDate.Text = "**";
            this.linerPanel4.SetVerticalDock(this.lblEndDate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel2
            // 
            this.linerPanel4.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Negative);
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(10, 21);
            this.panel2.TabIndex = 4;
            this.linerPanel4.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Negative);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.kmPictureBox1);
            this.linerPanel5.Controls.Add(this.panel4);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // linerPanel5.Header
            // 
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 95);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(324, 21);
            this.linerPanel5.TabIndex = 6;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // kmPictureBox1
            // 
            this.kmPictureBox1.DarkModeImageInvert = true;
            this.linerPanel5.SetHorizontalDock(this.kmPictureBox1, Ralvero.Common.UI.LinerPanelHorizontalDock.Negative);
            this.kmPictureBox1.Image = global::EvlaTix.ChatterSuppressionPrgPlugin.Properties.Resources.ArrowBottom14B;
            this.kmPictureBox1.Location = new System.Drawing.Point(84, 3);
            this.kmPictureBox1.Name = "kmPictureBox1";
            this.kmPictureBox1.Size = new System.Drawing.Size(14, 14);
            this.kmPictureBox1.TabIndex = 6;
            this.kmPictureBox1.TabStop = false;
            this.linerPanel5.SetVerticalDock(this.kmPictureBox1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel4
            // 
            this.linerPanel5.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Negative);
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(84, 21);
            this.panel4.TabIndex = 7;
            this.linerPanel5.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Negative);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.lblStartDate);
            this.linerPanel2.Controls.Add(this.panel1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // linerPanel2.Header
            // 
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 74);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(324, 21);
            this.linerPanel2.TabIndex = 3;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // lblStartDate
            // 
            this.lblStartDate.AutoSize = true;
            this.linerPanel2.SetHorizontalDock(this.lblStartDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Negative);
            this.lblStartDate.Location = new System.Drawing.Point(10, 4);
            this.lblStartDate.Name = "lblStartDate";
            this.lblStartDate.Size = new System.Drawing.Size(17, 12);
            this.lblStartDate.TabIndex = 2;
            this.lblStartDate.Text = "**";
            this.linerPanel2.SetVerticalDock(this.lblStartDate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel1
            // 
            this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Negative);
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 21);
            this.panel1.TabIndex = 4;
            this.linerPanel2.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Negative);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Location = new System.Drawing.Point(0, 62);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(41, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "||日時||";
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 42);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(324, 20);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Angle;
            this.caption2.TabIndex = 2;
            this.caption2.TabStop = false;
            this.caption2.Text = "||対象工程||";
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 32);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(324, 10);
            this.panel5.TabIndex = 1;
            // 
            // lblMcInfo
            // 
            this.lblMcInfo.AutoSize = true;
            this.lblMcInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblMcInfo.Location = new System.Drawing.Point(0, 20);
            this.lblMcInfo.Name = "lblMcInfo";
            this.lblMcInfo.Size = new System.Drawing.Size(17, 12);
            this.lblMcInfo.TabIndex = 1;
            this.lblMcInfo.Text = "**";
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(324, 20);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Angle;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||対象設備||";
            // 
            // pnlOutFormat
            // 
            this.pnlOutFormat.AutoSize = true;
            this.pnlOutFormat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlOutFormat.Controls.Add(this.lblOutFormatStr);
            this.pnlOutFormat.Controls.Add(this.caption3);
            this.pnlOutFormat.Controls.Add(this.panel7);
            this.pnlOutFormat.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlOutFormat.Location = new System.Drawing.Point(0, 180);
            this.pnlOutFormat.Name = "pnlOutFormat";
            this.pnlOutFormat.Size = new System.Drawing.Size(324, 42);
            this.pnlOutFormat.TabIndex = 3;
            // 
            // lblOutFormatStr
            // 
            this.lblOutFormatStr.AutoSize = true;
            this.lblOutFormatStr.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblOutFormatStr.Location = new System.Drawing.Point(0, 30);
            this.lblOutFormatStr.Name = "lblOutFormatStr";
            this.lblOutFormatStr.Size = new System.Drawing.Size(17, 12);
            this.lblOutFormatStr.TabIndex = 4;
            this.lblOutFormatStr.Text = "**";
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 10);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(324, 20);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Angle;
            this.caption3.TabIndex = 3;
            this.caption3.TabStop = false;
            this.caption3.Text = "||出力形式||";
            // 
            // panel7
            // 
            this.panel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel7.Location = new System.Drawing.Point(0, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(324, 10);
            this.panel7.TabIndex = 0;
            // 
            // ConditionViewCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSize = true;
            this.Controls.Add(this.pnlOutFormat);
            this.Controls.Add(this.pnlProcessInfo);
            this.Name = "ConditionViewCtrl";
            this.Size = new System.Drawing.Size(324, 232);
            this.pnlProcessInfo.ResumeLayout(false);
            this.pnlProcessInfo.PerformLayout();
            this.pnlProcessStr.ResumeLayout(false);
            this.pnlProcessStr.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.linerPanel5.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.kmPictureBox1)).EndInit();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.pnlOutFormat.ResumeLayout(false);
            this.pnlOutFormat.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
        private System.Windows.Forms.Panel pnlProcessInfo;
        private System.Windows.Forms.Panel pnlProcessStr;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Label lblProcessName;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel6;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label lblEndDate;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private KMLib.Controls.KmPictureBox kmPictureBox1;
        private System.Windows.Forms.Panel panel4;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label lblStartDate;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.Caption caption2;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Label lblMcInfo;
        private Ralvero.Common.UI.Caption caption1;
        private System.Windows.Forms.Panel pnlOutFormat;
        private System.Windows.Forms.Label lblOutFormatStr;
        private Ralvero.Common.UI.Caption caption3;
        private System.Windows.Forms.Panel panel7;
    }
}

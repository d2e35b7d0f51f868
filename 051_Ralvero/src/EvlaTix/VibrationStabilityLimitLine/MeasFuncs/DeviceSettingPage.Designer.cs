namespace EvlaTix.VibrationStabilityLimitLine.MeasFuncs
{
    partial class DeviceSettingPage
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
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.lblDetail = new System.Windows.Forms.Label();
            this.panel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.numHammer = new Ralvero.Common.UI.NumericBox();
            this.label3 = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.numAccSensitive = new Ralvero.Common.UI.NumericBox();
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlMain.SuspendLayout();
            this.panel1.SuspendLayout();
            this.panel5.SuspendLayout();
            this.panel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.linerPanel2.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.panel1);
            this.pnlMain.Controls.Add(this.lblDetail);
            this.pnlMain.Size = new System.Drawing.Size(881, 785);
            this.pnlMain.TabIndex = 1;
            // 
            // lblDetail
            // 
            this.lblDetail.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblDetail.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblDetail.Location = new System.Drawing.Point(0, 0);
            this.lblDetail.Name = "lblDetail";
            this.lblDetail.Size = new System.Drawing.Size(881, 57);
            this.lblDetail.TabIndex = 5;
            this.lblDetail.Text = "||測定デバイス(VT-IEPE-2G05)の設定を行ってください。\r\nデバイスの接続、センサの接続等を行いNextを押してください。||";
            this.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.panel5);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Header.FontSize = 0F;
            this.panel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.panel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.panel1.Header.Text = "";
            this.panel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.panel1.Header.Visible = false;
            this.panel1.Header.Width = 150;
            this.panel1.Location = new System.Drawing.Point(0, 57);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(881, 728);
            this.panel1.TabIndex = 6;
            this.panel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.panel1.UnderlineVisible = false;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.panel2);
            this.panel5.Controls.Add(this.caption1);
            this.panel5.Controls.Add(this.linerPanel2);
            this.panel5.Controls.Add(this.linerPanel1);
            this.panel5.Controls.Add(this.label1);
            this.panel5.Controls.Add(this.caption2);
            this.panel1.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.MaximumSize = new System.Drawing.Size(881, 0);
            this.panel5.Name = "panel5";
            this.panel5.Padding = new System.Windows.Forms.Padding(3);
            this.panel5.Size = new System.Drawing.Size(881, 728);
            this.panel5.TabIndex = 8;
            this.panel1.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel2
            // 
            this.panel2.AutoScroll = true;
            this.panel2.Controls.Add(this.pictureBox1);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(3, 171);
            this.panel2.Name = "panel2";
            this.panel2.Padding = new System.Windows.Forms.Padding(3);
            this.panel2.Size = new System.Drawing.Size(875, 554);
            this.panel2.TabIndex = 1;
            // 
            // pictureBox1
            // 
            this.pictureBox1.Dock = System.Windows.Forms.DockStyle.Top;
            this.pictureBox1.Image = global::EvlaTix.VibrationStabilityLimitLine.Properties.Resources.VtSetting;
            this.pictureBox1.Location = new System.Drawing.Point(3, 3);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(852, 900);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.pictureBox1.TabIndex = 0;
            this.pictureBox1.TabStop = false;
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(3, 151);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(875, 20);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||VT設定方法||";
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.numHammer);
            this.linerPanel2.Controls.Add(this.label3);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(3, 106);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(10, 0, 0, 1);
            this.linerPanel2.Size = new System.Drawing.Size(875, 45);
            this.linerPanel2.TabIndex = 4;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // numHammer
            // 
            this.linerPanel2.SetHorizontalDock(this.numHammer, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numHammer.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numHammer.Location = new System.Drawing.Point(298, 11);
            this.numHammer.Name = "numHammer";
            this.numHammer.Size = new System.Drawing.Size(100, 23);
            this.numHammer.TabIndex = 1;
            this.numHammer.Text = "0";
            this.numHammer.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel2.SetVerticalDock(this.numHammer, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numHammer.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // label3
            // 
            this.linerPanel2.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.label3.Location = new System.Drawing.Point(10, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(288, 44);
            this.label3.TabIndex = 0;
            this.label3.Text = "||インパクトハンマ変換係数[mV/N]||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.numAccSensitive);
            this.linerPanel1.Controls.Add(this.label2);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(3, 61);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(10, 0, 0, 1);
            this.linerPanel1.Size = new System.Drawing.Size(875, 45);
            this.linerPanel1.TabIndex = 3;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // numAccSensitive
            // 
            this.linerPanel1.SetHorizontalDock(this.numAccSensitive, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numAccSensitive.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numAccSensitive.Location = new System.Drawing.Point(298, 11);
            this.numAccSensitive.Name = "numAccSensitive";
            this.numAccSensitive.Size = new System.Drawing.Size(100, 23);
            this.numAccSensitive.TabIndex = 1;
            this.numAccSensitive.Text = "0";
            this.numAccSensitive.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel1.SetVerticalDock(this.numAccSensitive, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numAccSensitive.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // label2
            // 
            this.linerPanel1.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.label2.Location = new System.Drawing.Point(10, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(288, 44);
            this.label2.TabIndex = 0;
            this.label2.Text = "||加速度センサ変換係数[mV/(m/s^2)]||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Location = new System.Drawing.Point(3, 23);
            this.label1.Name = "label1";
            this.label1.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.label1.Size = new System.Drawing.Size(875, 38);
            this.label1.TabIndex = 2;
            this.label1.Text = "||ChAには加速度センサ ChBにはインパクトハンマを接続してください。||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(3, 3);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(875, 20);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption2.TabIndex = 1;
            this.caption2.TabStop = false;
            this.caption2.Text = "||センサー設定||";
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // DeviceSettingPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "DeviceSettingPage";
            this.Size = new System.Drawing.Size(981, 785);
            this.Load += new System.EventHandler(this.DeviceSettingPage_Load);
            this.pnlMain.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Label lblDetail;
        private Ralvero.Common.UI.LinerPanel panel1;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.PictureBox pictureBox1;
        private Ralvero.Common.UI.Caption caption1;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.Caption caption2;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.NumericBox numAccSensitive;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private Ralvero.Common.UI.NumericBox numHammer;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.Editor editor;
    }
}

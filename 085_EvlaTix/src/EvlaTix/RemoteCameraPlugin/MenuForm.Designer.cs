using Common = Ralvero.Common;
namespace EvlaTix.RemoteCameraPlugin
{
    partial class MenuForm
	{
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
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

		#region Windows フォーム デザイナーで生成されたコード

		/// <summary>
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MenuForm));
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnToolWear = new EvlaTix.KMLib.Controls.KmButton();
            this.btnPhoto = new EvlaTix.KMLib.Controls.KmButton();
            this.btnChipDetection = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanelSeparator3 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.linerPanelSeparator2 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.btnAiAlarm = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Controls.Add(this.label1);
            this.pnlMain.Location = new System.Drawing.Point(0, 0);
            this.pnlMain.Size = new System.Drawing.Size(1210, 773);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 773);
            this.pnlBottom.Size = new System.Drawing.Size(1210, 0);
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(1210, 200);
            this.label1.TabIndex = 1;
            this.label1.Text = "||行いたい作業を選択してください。||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.linerPanel2);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 200);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(1210, 150);
            this.linerPanel1.TabIndex = 4;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnChipDetection);
            this.linerPanel2.Controls.Add(this.linerPanelSeparator3);
            this.linerPanel2.Controls.Add(this.btnToolWear);
            this.linerPanel2.Controls.Add(this.linerPanelSeparator2);
            this.linerPanel2.Controls.Add(this.btnAiAlarm);
            this.linerPanel2.Controls.Add(this.linerPanelSeparator1);
            this.linerPanel2.Controls.Add(this.btnPhoto);
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel1.SetHorizontalDock(this.linerPanel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel2.Location = new System.Drawing.Point(155, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(900, 150);
            this.linerPanel2.TabIndex = 3;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            this.linerPanel1.SetVerticalDock(this.linerPanel2, Ralvero.Common.UI.LinerPanelVerticalDock.None);
            // 
            // btnToolWear
            // 
            this.btnToolWear.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnToolWear.BackgroundImage")));
            this.btnToolWear.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnToolWear.BackgroundSize = Ralvero.Common.UI.ButtonExBackgroundSize.Fit;
            this.btnToolWear.DisabledImage = null;
            this.btnToolWear.EnabledImage = null;
            this.btnToolWear.FillColor = System.Drawing.Color.Transparent;
            this.btnToolWear.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnToolWear, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnToolWear.Location = new System.Drawing.Point(454, 0);
            this.btnToolWear.Margin = new System.Windows.Forms.Padding(10);
            this.btnToolWear.Name = "btnToolWear";
            this.btnToolWear.Size = new System.Drawing.Size(218, 150);
            this.btnToolWear.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnToolWear.TabIndex = 1;
            this.btnToolWear.Text = "||工具摩耗監視||";
            this.btnToolWear.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnToolWear, Ralvero.Common.UI.LinerPanelVerticalDock.None);
            this.btnToolWear.Click += new System.EventHandler(this.btnToolWear_Click);
            // 
            // btnPhoto
            // 
            this.btnPhoto.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnPhoto.BackgroundImage")));
            this.btnPhoto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnPhoto.BackgroundSize = Ralvero.Common.UI.ButtonExBackgroundSize.Fit;
            this.btnPhoto.DisabledImage = null;
            this.btnPhoto.EnabledImage = null;
            this.btnPhoto.FillColor = System.Drawing.Color.Transparent;
            this.btnPhoto.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnPhoto, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnPhoto.Location = new System.Drawing.Point(0, 0);
            this.btnPhoto.Margin = new System.Windows.Forms.Padding(10);
            this.btnPhoto.Name = "btnPhoto";
            this.btnPhoto.Size = new System.Drawing.Size(217, 150);
            this.btnPhoto.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnPhoto.TabIndex = 0;
            this.btnPhoto.Text = "||機内写真||";
            this.btnPhoto.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnPhoto, Ralvero.Common.UI.LinerPanelVerticalDock.None);
            this.btnPhoto.Click += new System.EventHandler(this.btnPhoto_Click);
            // 
            // btnChipDetection
            // 
            this.btnChipDetection.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnChipDetection.BackgroundImage")));
            this.btnChipDetection.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnChipDetection.BackgroundSize = Ralvero.Common.UI.ButtonExBackgroundSize.Fit;
            this.btnChipDetection.DisabledImage = null;
            this.btnChipDetection.EnabledImage = null;
            this.btnChipDetection.FillColor = System.Drawing.Color.Transparent;
            this.btnChipDetection.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnChipDetection, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnChipDetection.Location = new System.Drawing.Point(682, 0);
            this.btnChipDetection.Margin = new System.Windows.Forms.Padding(10);
            this.btnChipDetection.Name = "btnChipDetection";
            this.btnChipDetection.Size = new System.Drawing.Size(218, 150);
            this.btnChipDetection.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnChipDetection.TabIndex = 2;
            this.btnChipDetection.Text = "||切屑検知\r\n(エッジ検出)||";
            this.btnChipDetection.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnChipDetection, Ralvero.Common.UI.LinerPanelVerticalDock.None);
            this.btnChipDetection.Click += new System.EventHandler(this.btnChipDetection_Click);
            // 
            // linerPanelSeparator3
            // 
            this.linerPanel2.SetHorizontalDock(this.linerPanelSeparator3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator3.Location = new System.Drawing.Point(672, 0);
            this.linerPanelSeparator3.Name = "linerPanelSeparator3";
            this.linerPanelSeparator3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator3.SeparatorWidth = 0;
            this.linerPanelSeparator3.Size = new System.Drawing.Size(10, 150);
            this.linerPanelSeparator3.TabIndex = 6;
            this.linerPanel2.SetVerticalDock(this.linerPanelSeparator3, Ralvero.Common.UI.LinerPanelVerticalDock.None);
            // 
            // linerPanelSeparator2
            // 
            this.linerPanel2.SetHorizontalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator2.Location = new System.Drawing.Point(444, 0);
            this.linerPanelSeparator2.Name = "linerPanelSeparator2";
            this.linerPanelSeparator2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator2.SeparatorWidth = 0;
            this.linerPanelSeparator2.Size = new System.Drawing.Size(10, 150);
            this.linerPanelSeparator2.TabIndex = 5;
            this.linerPanel2.SetVerticalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelVerticalDock.None);
            // 
            // btnAiAlarm
            // 
            this.btnAiAlarm.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAiAlarm.BackgroundImage")));
            this.btnAiAlarm.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAiAlarm.BackgroundSize = Ralvero.Common.UI.ButtonExBackgroundSize.Fit;
            this.btnAiAlarm.DisabledImage = null;
            this.btnAiAlarm.EnabledImage = null;
            this.btnAiAlarm.FillColor = System.Drawing.Color.Transparent;
            this.btnAiAlarm.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnAiAlarm, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnAiAlarm.Location = new System.Drawing.Point(227, 0);
            this.btnAiAlarm.Margin = new System.Windows.Forms.Padding(10);
            this.btnAiAlarm.Name = "btnAiAlarm";
            this.btnAiAlarm.Size = new System.Drawing.Size(217, 150);
            this.btnAiAlarm.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAiAlarm.TabIndex = 3;
            this.btnAiAlarm.Text = "||画像の異常検知AI||";
            this.btnAiAlarm.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnAiAlarm, Ralvero.Common.UI.LinerPanelVerticalDock.None);
            this.btnAiAlarm.Click += new System.EventHandler(this.btnAiAlarm_Click);
            // 
            // linerPanelSeparator1
            // 
            this.linerPanel2.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(217, 0);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 0;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(10, 150);
            this.linerPanelSeparator1.TabIndex = 4;
            this.linerPanel2.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.None);
            // 
            // MenuForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1210, 773);
            this.ConfigPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "MenuForm";
            this.Text = "||機内撮影||";
            this.ToolPanelVisible = false;
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Label label1;
        private Common.UI.LinerPanel linerPanel1;
        private KMLib.Controls.KmButton btnPhoto;
        private KMLib.Controls.KmButton btnToolWear;
        private Common.UI.LinerPanel linerPanel2;
        private KMLib.Controls.KmButton btnChipDetection;
        private KMLib.Controls.KmButton btnAiAlarm;
        private Common.UI.LinerPanelSeparator linerPanelSeparator3;
        private Common.UI.LinerPanelSeparator linerPanelSeparator2;
        private Common.UI.LinerPanelSeparator linerPanelSeparator1;
    }
}

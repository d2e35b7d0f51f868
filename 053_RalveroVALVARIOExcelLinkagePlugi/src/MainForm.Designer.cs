namespace EvlaTix.ExcelLinkagePlugin
{
	partial class MainForm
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.btnTest = new EvlaTix.KMLib.Controls.KmButton();
			this.panel1 = new System.Windows.Forms.Panel();
			this.label1 = new System.Windows.Forms.Label();
			this.caption1 = new Ralvero.Common.UI.Caption();
			this.caption2 = new Ralvero.Common.UI.Caption();
			this.pictureBox1 = new System.Windows.Forms.PictureBox();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.btnInstall = new EvlaTix.KMLib.Controls.KmButton();
			this.panel2 = new System.Windows.Forms.Panel();
			this.label2 = new System.Windows.Forms.Label();
			this.pnlMain.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.panel1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
			this.linerPanel2.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlMain
			// 
			this.pnlMain.AutoScroll = true;
			this.pnlMain.Controls.Add(this.pictureBox1);
			this.pnlMain.Controls.Add(this.label2);
			this.pnlMain.Controls.Add(this.caption2);
			this.pnlMain.Controls.Add(this.panel2);
			this.pnlMain.Controls.Add(this.linerPanel2);
			this.pnlMain.Controls.Add(this.caption1);
			this.pnlMain.Controls.Add(this.panel1);
			this.pnlMain.Location = new System.Drawing.Point(0, 0);
			this.pnlMain.Padding = new System.Windows.Forms.Padding(10);
			this.pnlMain.Size = new System.Drawing.Size(1066, 784);
			// 
			// pnlBottom
			// 
			this.pnlBottom.Location = new System.Drawing.Point(0, 784);
			this.pnlBottom.Size = new System.Drawing.Size(1066, 0);
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.btnTest);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(0, 744);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(1066, 40);
			this.linerPanel1.TabIndex = 7;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// btnTest
			// 
			this.btnTest.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnTest.BackgroundImage")));
			this.btnTest.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnTest.BackgroundSize = 0;
			this.btnTest.DisabledImage = null;
			this.btnTest.EnabledImage = null;
			this.btnTest.FillColor = System.Drawing.Color.Transparent;
			this.btnTest.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel1.SetHorizontalDock(this.btnTest, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnTest.Location = new System.Drawing.Point(0, 0);
			this.btnTest.Name = "btnTest";
			this.btnTest.Size = new System.Drawing.Size(150, 40);
			this.btnTest.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnTest.TabIndex = 0;
			this.btnTest.Text = "Debug";
			this.btnTest.UseVisualStyleBackColor = true;
			this.linerPanel1.SetVerticalDock(this.btnTest, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnTest.Click += new System.EventHandler(this.btnTest_Click);
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.label1);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel1.Location = new System.Drawing.Point(10, 10);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(1046, 60);
			this.panel1.TabIndex = 0;
			// 
			// label1
			// 
			this.label1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.label1.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label1.Location = new System.Drawing.Point(0, 0);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(1046, 60);
			this.label1.TabIndex = 0;
			this.label1.Text = "||EXCEL連携の使用方法||";
			this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// caption1
			// 
			this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption1.Location = new System.Drawing.Point(10, 70);
			this.caption1.Name = "caption1";
			this.caption1.Size = new System.Drawing.Size(1046, 40);
			this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption1.TabIndex = 1;
			this.caption1.TabStop = false;
			this.caption1.Text = "||1. EXCELアドインをインストール||";
			// 
			// caption2
			// 
			this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption2.Location = new System.Drawing.Point(10, 220);
			this.caption2.Name = "caption2";
			this.caption2.Size = new System.Drawing.Size(1046, 40);
			this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption2.TabIndex = 2;
			this.caption2.TabStop = false;
			this.caption2.Text = "||2. EXCELを起動し、検索条件を作成||";
			// 
			// pictureBox1
			// 
			this.pictureBox1.Dock = System.Windows.Forms.DockStyle.Top;
			this.pictureBox1.Image = global::EvlaTix.ExcelLinkagePlugin.Properties.Resources.Hint;
			this.pictureBox1.Location = new System.Drawing.Point(10, 320);
			this.pictureBox1.Name = "pictureBox1";
			this.pictureBox1.Size = new System.Drawing.Size(1046, 336);
			this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
			this.pictureBox1.TabIndex = 3;
			this.pictureBox1.TabStop = false;
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.btnInstall);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(10, 110);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Size = new System.Drawing.Size(1046, 80);
			this.linerPanel2.TabIndex = 4;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// btnInstall
			// 
			this.btnInstall.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnInstall.BackgroundImage")));
			this.btnInstall.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnInstall.BackgroundSize = 0;
			this.btnInstall.DisabledImage = null;
			this.btnInstall.EnabledImage = null;
			this.btnInstall.FillColor = System.Drawing.Color.Transparent;
			this.btnInstall.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel2.SetHorizontalDock(this.btnInstall, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.btnInstall.Location = new System.Drawing.Point(373, 10);
			this.btnInstall.Name = "btnInstall";
			this.btnInstall.Size = new System.Drawing.Size(300, 60);
			this.btnInstall.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnInstall.TabIndex = 0;
			this.btnInstall.Text = "||インストール||";
			this.btnInstall.UseVisualStyleBackColor = true;
			this.linerPanel2.SetVerticalDock(this.btnInstall, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnInstall.Click += new System.EventHandler(this.btnInstall_Click);
			// 
			// panel2
			// 
			this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel2.Location = new System.Drawing.Point(10, 190);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(1046, 30);
			this.panel2.TabIndex = 5;
			// 
			// label2
			// 
			this.label2.Dock = System.Windows.Forms.DockStyle.Top;
			this.label2.Location = new System.Drawing.Point(10, 260);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(1046, 60);
			this.label2.TabIndex = 6;
			this.label2.Text = "||EXCELを起動し、[KOM-MICS]リボンの[検索条件編集]ボタンをクリックします。\r\n設定した条件のデータがEXCELシートに出力されます。||";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// MainForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(1066, 784);
			this.ConfigPanelVisible = false;
			this.Controls.Add(this.linerPanel1);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "MainForm";
			this.Text = "||EXCEL連携||";
			this.ToolPanelVisible = false;
			this.Load += new System.EventHandler(this.MainForm_Load);
			this.Controls.SetChildIndex(this.pnlBottom, 0);
			this.Controls.SetChildIndex(this.pnlMain, 0);
			this.Controls.SetChildIndex(this.linerPanel1, 0);
			this.pnlMain.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.panel1.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
			this.linerPanel2.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private EvlaTix.KMLib.Controls.KmButton btnTest;
		private Ralvero.Common.UI.Caption caption2;
		private Ralvero.Common.UI.Caption caption1;
		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.PictureBox pictureBox1;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private EvlaTix.KMLib.Controls.KmButton btnInstall;
		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.Label label2;
	}
}

namespace EvlaTix.ObjectAiLearnPlugin.Pages
{
	partial class UploadPage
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
			if( disposing && (this.components != null) )
			{
				this.components.Dispose();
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(UploadPage));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.btnUpload = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.panelEx2 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
            this.pnlMoviePickup = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.numPickup = new Ralvero.Common.UI.NumericBox();
            this.label3 = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.pnlDataType = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.bolIsMovie = new Ralvero.Common.UI.BoolBox();
            this.label1 = new System.Windows.Forms.Label();
            this.panel6 = new System.Windows.Forms.Panel();
            this.pnlName = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.btnSelectFolder = new EvlaTix.KMLib.Controls.KmButton();
            this.txtFolder = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.panel8 = new System.Windows.Forms.Panel();
            this.imagfeListCtl = new EvlaTix.ObjectAiLearnPlugin.ImageListCtl();
            this.panel9 = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.pnlMoviePickup.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.pnlDataType.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.pnlName.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.panel8.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.panel8);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(800, 600);
            this.pnlMain.TabIndex = 1;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.panel1);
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
            this.linerPanel1.Size = new System.Drawing.Size(800, 389);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.AutoSize = true;
            this.panel1.Controls.Add(this.linerPanel5);
            this.panel1.Controls.Add(this.panelEx2);
            this.panel1.Controls.Add(this.linerPanel12);
            this.panel1.Controls.Add(this.pnlMoviePickup);
            this.panel1.Controls.Add(this.pnlDataType);
            this.panel1.Controls.Add(this.panel6);
            this.panel1.Controls.Add(this.pnlName);
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(100, 0);
            this.panel1.MaximumSize = new System.Drawing.Size(600, 0);
            this.panel1.MinimumSize = new System.Drawing.Size(600, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(600, 389);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.btnUpload);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 279);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(600, 50);
            this.linerPanel5.TabIndex = 26;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // btnUpload
            // 
            this.btnUpload.BackColor = System.Drawing.Color.Transparent;
            this.btnUpload.Font = new System.Drawing.Font("Meiryo UI", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.SetHorizontalDock(this.btnUpload, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnUpload.Image = null;
            this.btnUpload.Location = new System.Drawing.Point(175, 0);
            this.btnUpload.Name = "btnUpload";
            this.btnUpload.Size = new System.Drawing.Size(250, 50);
            this.btnUpload.TabIndex = 2;
            this.btnUpload.Text = "||アップロードを実行||";
            this.linerPanel5.SetVerticalDock(this.btnUpload, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnUpload.Click += new System.EventHandler(this.btnUpload_Click);
            // 
            // panelEx2
            // 
            this.panelEx2.AutoScrollControlIntoView = true;
            this.panelEx2.BorderColor = System.Drawing.Color.Black;
            this.panelEx2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx2.BorderWidth = 0;
            this.panelEx2.Curvature = 0;
            this.panelEx2.Cutting = 0;
            this.panelEx2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panelEx2.FillColor = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2Position = 0.5F;
            this.panelEx2.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx2.Location = new System.Drawing.Point(0, 329);
            this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new System.Drawing.Size(600, 40);
            this.panelEx2.TabIndex = 21;
            this.panelEx2.UseCurvatureLeftBottom = true;
            this.panelEx2.UseCurvatureLeftTop = true;
            this.panelEx2.UseCurvatureRightBottom = true;
            this.panelEx2.UseCurvatureRightTop = true;
            this.panelEx2.UseCuttingLeftBottom = true;
            this.panelEx2.UseCuttingLeftTop = true;
            this.panelEx2.UseCuttingRightBottom = true;
            this.panelEx2.UseCuttingRightTop = true;
            // 
            // linerPanel12
            // 
            this.linerPanel12.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("linerPanel12.BackgroundImage")));
            this.linerPanel12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.linerPanel12.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel12.Header.FontSize = 0F;
            this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel12.Header.Text = "";
            this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.Header.Visible = false;
            this.linerPanel12.Header.Width = 150;
            this.linerPanel12.Location = new System.Drawing.Point(0, 369);
            this.linerPanel12.Name = "linerPanel12";
            this.linerPanel12.Size = new System.Drawing.Size(600, 20);
            this.linerPanel12.TabIndex = 28;
            this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel12.UnderlineVisible = false;
            // 
            // pnlMoviePickup
            // 
            this.pnlMoviePickup.AutoSize = true;
            this.pnlMoviePickup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMoviePickup.Controls.Add(this.linerPanel4);
            this.pnlMoviePickup.Controls.Add(this.label3);
            this.pnlMoviePickup.Controls.Add(this.panel2);
            this.pnlMoviePickup.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMoviePickup.Location = new System.Drawing.Point(0, 202);
            this.pnlMoviePickup.Name = "pnlMoviePickup";
            this.pnlMoviePickup.Size = new System.Drawing.Size(600, 71);
            this.pnlMoviePickup.TabIndex = 23;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.numPickup);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 26);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(600, 45);
            this.linerPanel4.TabIndex = 19;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // numPickup
            // 
            this.numPickup.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.linerPanel4.SetHorizontalDock(this.numPickup, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numPickup.Location = new System.Drawing.Point(0, 11);
            this.numPickup.Name = "numPickup";
            this.numPickup.Size = new System.Drawing.Size(100, 23);
            this.numPickup.TabIndex = 21;
            this.numPickup.Text = "10";
            this.numPickup.Value = new decimal(new int[] {
            10,
            0,
            0,
            0});
            this.linerPanel4.SetVerticalDock(this.numPickup, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.numPickup.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Dock = System.Windows.Forms.DockStyle.Top;
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label3.Location = new System.Drawing.Point(0, 10);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(217, 16);
            this.label3.TabIndex = 16;
            this.label3.Text = "||動画一本あたりのピックアップ数||";
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(600, 10);
            this.panel2.TabIndex = 24;
            // 
            // pnlDataType
            // 
            this.pnlDataType.AutoSize = true;
            this.pnlDataType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlDataType.Controls.Add(this.linerPanel2);
            this.pnlDataType.Controls.Add(this.label1);
            this.pnlDataType.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlDataType.Location = new System.Drawing.Point(0, 141);
            this.pnlDataType.Name = "pnlDataType";
            this.pnlDataType.Size = new System.Drawing.Size(600, 61);
            this.pnlDataType.TabIndex = 22;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.bolIsMovie);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 16);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(600, 45);
            this.linerPanel2.TabIndex = 19;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // bolIsMovie
            // 
            this.bolIsMovie.FalseText = "||画像(jpg)||";
            this.linerPanel2.SetHorizontalDock(this.bolIsMovie, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolIsMovie.IsVertical = false;
            this.bolIsMovie.Location = new System.Drawing.Point(0, 0);
            this.bolIsMovie.Name = "bolIsMovie";
            this.bolIsMovie.ReversArrange = false;
            this.bolIsMovie.Size = new System.Drawing.Size(300, 45);
            this.bolIsMovie.Style = Ralvero.Common.UI.BoolBoxStyle.Radio;
            this.bolIsMovie.TabIndex = 20;
            this.bolIsMovie.TrueText = "||動画(mp4)||";
            this.bolIsMovie.Value = true;
            this.linerPanel2.SetVerticalDock(this.bolIsMovie, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.bolIsMovie.ValueChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(105, 16);
            this.label1.TabIndex = 16;
            this.label1.Text = "||データの種類||";
            // 
            // panel6
            // 
            this.panel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel6.Location = new System.Drawing.Point(0, 131);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(600, 10);
            this.panel6.TabIndex = 25;
            // 
            // pnlName
            // 
            this.pnlName.AutoSize = true;
            this.pnlName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlName.Controls.Add(this.linerPanel3);
            this.pnlName.Controls.Add(this.label4);
            this.pnlName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlName.Location = new System.Drawing.Point(0, 70);
            this.pnlName.Name = "pnlName";
            this.pnlName.Size = new System.Drawing.Size(600, 61);
            this.pnlName.TabIndex = 20;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.btnSelectFolder);
            this.linerPanel3.Controls.Add(this.txtFolder);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 16);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(600, 45);
            this.linerPanel3.TabIndex = 19;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // btnSelectFolder
            // 
            this.btnSelectFolder.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectFolder.BackgroundImage")));
            this.btnSelectFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelectFolder.BackgroundSize = 0;
            this.btnSelectFolder.DisabledImage = null;
            this.btnSelectFolder.EnabledImage = null;
            this.btnSelectFolder.FillColor = System.Drawing.Color.Transparent;
            this.btnSelectFolder.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel3.SetHorizontalDock(this.btnSelectFolder, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnSelectFolder.Location = new System.Drawing.Point(520, 6);
            this.btnSelectFolder.Name = "btnSelectFolder";
            this.btnSelectFolder.Size = new System.Drawing.Size(80, 32);
            this.btnSelectFolder.Style = Ralvero.Common.UI.ButtonStyle.Design;
            this.btnSelectFolder.TabIndex = 19;
            this.btnSelectFolder.Text = "||選択||";
            this.linerPanel3.SetVerticalDock(this.btnSelectFolder, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.btnSelectFolder.Click += new System.EventHandler(this.btnSelectFolder_Click);
            // 
            // txtFolder
            // 
            this.linerPanel3.SetHorizontalDock(this.txtFolder, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtFolder.Location = new System.Drawing.Point(0, 11);
            this.txtFolder.Name = "txtFolder";
            this.txtFolder.Size = new System.Drawing.Size(520, 23);
            this.txtFolder.TabIndex = 18;
            this.linerPanel3.SetVerticalDock(this.txtFolder, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.txtFolder.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(209, 16);
            this.label4.TabIndex = 16;
            this.label4.Text = "||アップロードデータ格納フォルダ||";
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(0, 50);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(600, 20);
            this.panel3.TabIndex = 4;
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 20);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(600, 30);
            this.label2.TabIndex = 3;
            this.label2.Text = "||データのアップロードを行ってください。||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(600, 20);
            this.panel5.TabIndex = 9;
            // 
            // panel8
            // 
            this.panel8.Controls.Add(this.imagfeListCtl);
            this.panel8.Controls.Add(this.panel9);
            this.panel8.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel8.Location = new System.Drawing.Point(0, 389);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(800, 211);
            this.panel8.TabIndex = 29;
            // 
            // imagfeListCtl
            // 
            this.imagfeListCtl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.imagfeListCtl.IsSimpleMode = false;
            this.imagfeListCtl.Location = new System.Drawing.Point(0, 0);
            this.imagfeListCtl.Name = "imagfeListCtl";
            this.imagfeListCtl.SelectedItem = null;
            this.imagfeListCtl.Size = new System.Drawing.Size(800, 211);
            this.imagfeListCtl.TabIndex = 25;
            // 
            // panel9
            // 
            this.panel9.AutoSize = true;
            this.panel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel9.Location = new System.Drawing.Point(0, 0);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(800, 0);
            this.panel9.TabIndex = 24;
            // 
            // UploadPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "UploadPage";
            this.Size = new System.Drawing.Size(900, 600);
            this.Load += new System.EventHandler(this.UploadPage_Load);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.linerPanel5.ResumeLayout(false);
            this.pnlMoviePickup.ResumeLayout(false);
            this.pnlMoviePickup.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.pnlDataType.ResumeLayout(false);
            this.pnlDataType.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.pnlName.ResumeLayout(false);
            this.pnlName.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.panel8.ResumeLayout(false);
            this.panel8.PerformLayout();
            this.ResumeLayout(false);

		}

		#endregion

		private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.TextBox txtFolder;
		private System.Windows.Forms.Panel pnlName;
		private KMLib.Controls.KmButton btnSelectFolder;
        private Ralvero.Common.UI.PanelEx panelEx2;
        private System.Windows.Forms.Panel pnlDataType;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.BoolBox bolIsMovie;
        private System.Windows.Forms.Panel pnlMoviePickup;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Panel panel6;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private KMLib.Controls.PrimaryButton btnUpload;
        private Ralvero.Common.UI.LinerPanel linerPanel12;
        private Ralvero.Common.UI.NumericBox numPickup;
		private System.Windows.Forms.Panel panel8;
        private System.Windows.Forms.Panel panel9;
        private ImageListCtl imagfeListCtl;
    }
}

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
	partial class DetailResultPage
	{
		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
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

		#region コンポーネント デザイナで生成されたコード

		/// <summary>
		/// デザイナ サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			this.panel13 = new System.Windows.Forms.Panel();
			this.panel18 = new System.Windows.Forms.Panel();
			this.lblJudge = new System.Windows.Forms.Label();
			this.label15 = new System.Windows.Forms.Label();
			this.panel17 = new System.Windows.Forms.Panel();
			this.lblGroup = new System.Windows.Forms.Label();
			this.label13 = new System.Windows.Forms.Label();
			this.pnlFile = new System.Windows.Forms.Panel();
			this.pnlFileInner = new Ralvero.Common.UI.LinerPanel();
			this.lblFile = new System.Windows.Forms.Label();
			this.label3 = new System.Windows.Forms.Label();
			this.pnlSpan = new System.Windows.Forms.Panel();
			this.lblSpan = new System.Windows.Forms.Label();
			this.label11 = new System.Windows.Forms.Label();
			this.pnlEndDate = new System.Windows.Forms.Panel();
			this.lblEndDate = new System.Windows.Forms.Label();
			this.label9 = new System.Windows.Forms.Label();
			this.pnlStartDate = new System.Windows.Forms.Panel();
			this.lblStartDate = new System.Windows.Forms.Label();
			this.label2 = new System.Windows.Forms.Label();
			this.panelEx2 = new Ralvero.Common.UI.PanelEx();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.cboSort = new System.Windows.Forms.ComboBox();
			this.label16 = new System.Windows.Forms.Label();
			this.panelEx3 = new Ralvero.Common.UI.PanelEx();
			this.pnlTrendList = new System.Windows.Forms.Panel();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.pnlTrendScroll = new System.Windows.Forms.Panel();
			this.lblMaxMsg = new System.Windows.Forms.Label();
			this.pnlMain.SuspendLayout();
			this.panel13.SuspendLayout();
			this.panel18.SuspendLayout();
			this.panel17.SuspendLayout();
			this.pnlFile.SuspendLayout();
			this.pnlSpan.SuspendLayout();
			this.pnlEndDate.SuspendLayout();
			this.pnlStartDate.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.pnlTrendScroll.SuspendLayout();
			this.pnlFileInner.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.pnlTrendScroll);
			this.pnlMain.Controls.Add(this.panelEx3);
			this.pnlMain.Controls.Add(this.linerPanel3);
			this.pnlMain.Controls.Add(this.panelEx2);
			this.pnlMain.Controls.Add(this.panel13);
			this.pnlMain.Size = new System.Drawing.Size(1100, 600);
			this.pnlMain.TabIndex = 1;
			// 
			// panel13
			// 
			this.panel13.Controls.Add(this.panel18);
			this.panel13.Controls.Add(this.panel17);
			this.panel13.Controls.Add(this.pnlFile);
			this.panel13.Controls.Add(this.pnlSpan);
			this.panel13.Controls.Add(this.pnlEndDate);
			this.panel13.Controls.Add(this.pnlStartDate);
			this.panel13.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel13.Location = new System.Drawing.Point(0, 0);
			this.panel13.Name = "panel13";
			this.panel13.Size = new System.Drawing.Size(1100, 50);
			this.panel13.TabIndex = 7;
			// 
			// panel18
			// 
			this.panel18.Controls.Add(this.lblJudge);
			this.panel18.Controls.Add(this.label15);
			this.panel18.Dock = System.Windows.Forms.DockStyle.Left;
			this.panel18.Location = new System.Drawing.Point(900, 0);
			this.panel18.Name = "panel18";
			this.panel18.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
			this.panel18.Size = new System.Drawing.Size(120, 50);
			this.panel18.TabIndex = 4;
			// 
			// lblJudge
			// 
			this.lblJudge.Dock = System.Windows.Forms.DockStyle.Fill;
			this.lblJudge.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblJudge.Location = new System.Drawing.Point(0, 20);
			this.lblJudge.Name = "lblJudge";
			this.lblJudge.Size = new System.Drawing.Size(115, 30);
			this.lblJudge.TabIndex = 1;
			this.lblJudge.Text = "***";
			this.lblJudge.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// label15
			// 
			this.label15.Dock = System.Windows.Forms.DockStyle.Top;
			this.label15.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label15.Location = new System.Drawing.Point(0, 0);
			this.label15.Name = "label15";
			this.label15.Size = new System.Drawing.Size(115, 20);
			this.label15.TabIndex = 0;
			this.label15.Text = "||判定結果||";
			this.label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// panel17
			// 
			this.panel17.Controls.Add(this.lblGroup);
			this.panel17.Controls.Add(this.label13);
			this.panel17.Dock = System.Windows.Forms.DockStyle.Left;
			this.panel17.Location = new System.Drawing.Point(780, 0);
			this.panel17.Name = "panel17";
			this.panel17.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
			this.panel17.Size = new System.Drawing.Size(120, 50);
			this.panel17.TabIndex = 3;
			// 
			// lblGroup
			// 
			this.lblGroup.Dock = System.Windows.Forms.DockStyle.Fill;
			this.lblGroup.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblGroup.Location = new System.Drawing.Point(0, 20);
			this.lblGroup.Name = "lblGroup";
			this.lblGroup.Size = new System.Drawing.Size(115, 30);
			this.lblGroup.TabIndex = 1;
			this.lblGroup.Text = "***";
			this.lblGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// label13
			// 
			this.label13.Dock = System.Windows.Forms.DockStyle.Top;
			this.label13.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label13.Location = new System.Drawing.Point(0, 0);
			this.label13.Name = "label13";
			this.label13.Size = new System.Drawing.Size(115, 20);
			this.label13.TabIndex = 0;
			this.label13.Text = "||分類結果||";
			this.label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// pnlFile
			// 
			this.pnlFile.Controls.Add(this.pnlFileInner);
			this.pnlFile.Controls.Add(this.label3);
			this.pnlFile.Dock = System.Windows.Forms.DockStyle.Left;
			this.pnlFile.Location = new System.Drawing.Point(480, 0);
			this.pnlFile.Name = "pnlFile";
			this.pnlFile.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
			this.pnlFile.Size = new System.Drawing.Size(300, 50);
			this.pnlFile.TabIndex = 5;
			// 
			// pnlFileInner
			// 
			this.pnlFileInner.AutoSize = true;
			this.pnlFileInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlFileInner.Controls.Add(this.lblFile);
			this.pnlFileInner.Dock = System.Windows.Forms.DockStyle.Left;
			this.pnlFileInner.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.pnlFileInner.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.pnlFileInner.Header.Text = "";
			this.pnlFileInner.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.pnlFileInner.Header.Visible = false;
			this.pnlFileInner.Header.Width = 150;
			this.pnlFileInner.Location = new System.Drawing.Point(0, 20);
			this.pnlFileInner.Name = "pnlFileInner";
			this.pnlFileInner.Size = new System.Drawing.Size(115, 30);
			this.pnlFileInner.TabIndex = 2;
			this.pnlFileInner.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.pnlFileInner.UnderlineVisible = false;
			// 
			// lblFile
			// 
			this.lblFile.AutoSize = true;
			this.lblFile.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.pnlFileInner.SetHorizontalDock(this.lblFile, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.lblFile.Location = new System.Drawing.Point(0, 7);
			this.lblFile.Name = "lblFile";
			this.lblFile.Size = new System.Drawing.Size(112, 16);
			this.lblFile.TabIndex = 1;
			this.lblFile.Text = "*************";
			this.lblFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.pnlFileInner.SetVerticalDock(this.lblFile, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			// 
			// label3
			// 
			this.label3.Dock = System.Windows.Forms.DockStyle.Top;
			this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label3.Location = new System.Drawing.Point(0, 0);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(295, 20);
			this.label3.TabIndex = 0;
			this.label3.Text = "||ファイル名||";
			this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// pnlSpan
			// 
			this.pnlSpan.Controls.Add(this.lblSpan);
			this.pnlSpan.Controls.Add(this.label11);
			this.pnlSpan.Dock = System.Windows.Forms.DockStyle.Left;
			this.pnlSpan.Location = new System.Drawing.Point(360, 0);
			this.pnlSpan.Name = "pnlSpan";
			this.pnlSpan.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
			this.pnlSpan.Size = new System.Drawing.Size(120, 50);
			this.pnlSpan.TabIndex = 2;
			// 
			// lblSpan
			// 
			this.lblSpan.Dock = System.Windows.Forms.DockStyle.Fill;
			this.lblSpan.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblSpan.Location = new System.Drawing.Point(0, 20);
			this.lblSpan.Name = "lblSpan";
			this.lblSpan.Size = new System.Drawing.Size(115, 30);
			this.lblSpan.TabIndex = 1;
			this.lblSpan.Text = "***";
			this.lblSpan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// label11
			// 
			this.label11.Dock = System.Windows.Forms.DockStyle.Top;
			this.label11.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label11.Location = new System.Drawing.Point(0, 0);
			this.label11.Name = "label11";
			this.label11.Size = new System.Drawing.Size(115, 20);
			this.label11.TabIndex = 0;
			this.label11.Text = "||工程期間||";
			this.label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// pnlEndDate
			// 
			this.pnlEndDate.Controls.Add(this.lblEndDate);
			this.pnlEndDate.Controls.Add(this.label9);
			this.pnlEndDate.Dock = System.Windows.Forms.DockStyle.Left;
			this.pnlEndDate.Location = new System.Drawing.Point(180, 0);
			this.pnlEndDate.Name = "pnlEndDate";
			this.pnlEndDate.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
			this.pnlEndDate.Size = new System.Drawing.Size(180, 50);
			this.pnlEndDate.TabIndex = 1;
			// 
			// lblEndDate
			// 
			this.lblEndDate.Dock = System.Windows.Forms.DockStyle.Fill;
			this.lblEndDate.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblEndDate.Location = new System.Drawing.Point(0, 20);
			this.lblEndDate.Name = "lblEndDate";
			this.lblEndDate.Size = new System.Drawing.Size(175, 30);
			this.lblEndDate.TabIndex = 1;
			this.lblEndDate.Text = "***";
			this.lblEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// label9
			// 
			this.label9.Dock = System.Windows.Forms.DockStyle.Top;
			this.label9.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label9.Location = new System.Drawing.Point(0, 0);
			this.label9.Name = "label9";
			this.label9.Size = new System.Drawing.Size(175, 20);
			this.label9.TabIndex = 0;
			this.label9.Text = "||工程終了日時||";
			this.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// pnlStartDate
			// 
			this.pnlStartDate.Controls.Add(this.lblStartDate);
			this.pnlStartDate.Controls.Add(this.label2);
			this.pnlStartDate.Dock = System.Windows.Forms.DockStyle.Left;
			this.pnlStartDate.Location = new System.Drawing.Point(0, 0);
			this.pnlStartDate.Name = "pnlStartDate";
			this.pnlStartDate.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
			this.pnlStartDate.Size = new System.Drawing.Size(180, 50);
			this.pnlStartDate.TabIndex = 0;
			// 
			// lblStartDate
			// 
			this.lblStartDate.Dock = System.Windows.Forms.DockStyle.Fill;
			this.lblStartDate.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblStartDate.Location = new System.Drawing.Point(0, 20);
			this.lblStartDate.Name = "lblStartDate";
			this.lblStartDate.Size = new System.Drawing.Size(175, 30);
			this.lblStartDate.TabIndex = 1;
			this.lblStartDate.Text = "***";
			this.lblStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// label2
			// 
			this.label2.Dock = System.Windows.Forms.DockStyle.Top;
			this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label2.Location = new System.Drawing.Point(0, 0);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(175, 20);
			this.label2.TabIndex = 0;
			this.label2.Text = "||工程開始日時||";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// panelEx2
			// 
			this.panelEx2.AutoScrollControlIntoView = true;
			this.panelEx2.BackColor = System.Drawing.Color.Transparent;
			this.panelEx2.BorderColor = System.Drawing.Color.Black;
			this.panelEx2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.panelEx2.BorderWidth = 0;
			this.panelEx2.Curvature = 0;
			this.panelEx2.Cutting = 0;
			this.panelEx2.Dock = System.Windows.Forms.DockStyle.Top;
			this.panelEx2.FillColor = System.Drawing.Color.Transparent;
			this.panelEx2.FillColor2 = System.Drawing.Color.Transparent;
			this.panelEx2.FillColor2Position = 0.5F;
			this.panelEx2.FillColor3 = System.Drawing.Color.Empty;
			this.panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.panelEx2.Location = new System.Drawing.Point(0, 50);
			this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx2.MouseWheelEnabled = true;
			this.panelEx2.Name = "panelEx2";
			this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx2.SeparatorWidth = 1;
			this.panelEx2.ShowHSeparator = true;
			this.panelEx2.ShowVSeparator = false;
			this.panelEx2.Size = new System.Drawing.Size(1100, 15);
			this.panelEx2.TabIndex = 8;
			this.panelEx2.UseCurvatureLeftBottom = true;
			this.panelEx2.UseCurvatureLeftTop = true;
			this.panelEx2.UseCurvatureRightBottom = true;
			this.panelEx2.UseCurvatureRightTop = true;
			this.panelEx2.UseCuttingLeftBottom = true;
			this.panelEx2.UseCuttingLeftTop = true;
			this.panelEx2.UseCuttingRightBottom = true;
			this.panelEx2.UseCuttingRightTop = true;
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.cboSort);
			this.linerPanel3.Controls.Add(this.label16);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(0, 65);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(1100, 30);
			this.linerPanel3.TabIndex = 9;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// cboSort
			// 
			this.cboSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboSort.FormattingEnabled = true;
			this.linerPanel3.SetHorizontalDock(this.cboSort, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.cboSort.Location = new System.Drawing.Point(54, 3);
			this.cboSort.Name = "cboSort";
			this.cboSort.Size = new System.Drawing.Size(320, 24);
			this.cboSort.TabIndex = 2;
			this.linerPanel3.SetVerticalDock(this.cboSort, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			this.cboSort.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
			// 
			// label16
			// 
			this.label16.AutoSize = true;
			this.label16.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel3.SetHorizontalDock(this.label16, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label16.Location = new System.Drawing.Point(0, 9);
			this.label16.Name = "label16";
			this.label16.Padding = new System.Windows.Forms.Padding(0, 0, 5, 0);
			this.label16.Size = new System.Drawing.Size(54, 13);
			this.label16.TabIndex = 1;
			this.label16.Text = "||ソート||";
			this.label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.SetVerticalDock(this.label16, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			// 
			// panelEx3
			// 
			this.panelEx3.AutoScrollControlIntoView = true;
			this.panelEx3.BackColor = System.Drawing.Color.Transparent;
			this.panelEx3.BorderColor = System.Drawing.Color.Black;
			this.panelEx3.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.panelEx3.BorderWidth = 0;
			this.panelEx3.Curvature = 0;
			this.panelEx3.Cutting = 0;
			this.panelEx3.Dock = System.Windows.Forms.DockStyle.Top;
			this.panelEx3.FillColor = System.Drawing.Color.Transparent;
			this.panelEx3.FillColor2 = System.Drawing.Color.Transparent;
			this.panelEx3.FillColor2Position = 0.5F;
			this.panelEx3.FillColor3 = System.Drawing.Color.Empty;
			this.panelEx3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.panelEx3.Location = new System.Drawing.Point(0, 95);
			this.panelEx3.MouseDownBackColor = System.Drawing.Color.Empty;
			this.panelEx3.MouseOverBackColor = System.Drawing.Color.Empty;
			this.panelEx3.MouseWheelEnabled = true;
			this.panelEx3.Name = "panelEx3";
			this.panelEx3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.panelEx3.SeparatorWidth = 1;
			this.panelEx3.ShowHSeparator = true;
			this.panelEx3.ShowVSeparator = false;
			this.panelEx3.Size = new System.Drawing.Size(1100, 15);
			this.panelEx3.TabIndex = 10;
			this.panelEx3.UseCurvatureLeftBottom = true;
			this.panelEx3.UseCurvatureLeftTop = true;
			this.panelEx3.UseCurvatureRightBottom = true;
			this.panelEx3.UseCurvatureRightTop = true;
			this.panelEx3.UseCuttingLeftBottom = true;
			this.panelEx3.UseCuttingLeftTop = true;
			this.panelEx3.UseCuttingRightBottom = true;
			this.panelEx3.UseCuttingRightTop = true;
			// 
			// pnlTrendList
			// 
			this.pnlTrendList.AutoSize = true;
			this.pnlTrendList.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.pnlTrendList.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlTrendList.Location = new System.Drawing.Point(0, 0);
			this.pnlTrendList.Name = "pnlTrendList";
			this.pnlTrendList.Size = new System.Drawing.Size(1100, 0);
			this.pnlTrendList.TabIndex = 11;
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			// 
			// pnlTrendScroll
			// 
			this.pnlTrendScroll.AutoScroll = true;
			this.pnlTrendScroll.Controls.Add(this.pnlTrendList);
			this.pnlTrendScroll.Controls.Add(this.lblMaxMsg);
			this.pnlTrendScroll.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlTrendScroll.Location = new System.Drawing.Point(0, 110);
			this.pnlTrendScroll.Name = "pnlTrendScroll";
			this.pnlTrendScroll.Size = new System.Drawing.Size(1100, 490);
			this.pnlTrendScroll.TabIndex = 12;
			// 
			// lblMaxMsg
			// 
			this.lblMaxMsg.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.lblMaxMsg.Location = new System.Drawing.Point(0, 470);
			this.lblMaxMsg.Name = "lblMaxMsg";
			this.lblMaxMsg.Size = new System.Drawing.Size(1100, 20);
			this.lblMaxMsg.TabIndex = 12;
			this.lblMaxMsg.Text = "***";
			this.lblMaxMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// DetailResultPage
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Name = "DetailResultPage";
			this.Size = new System.Drawing.Size(1200, 600);
			this.pnlMain.ResumeLayout(false);
			this.panel13.ResumeLayout(false);
			this.panel18.ResumeLayout(false);
			this.panel17.ResumeLayout(false);
			this.pnlFile.ResumeLayout(false);
			this.pnlFile.PerformLayout();
			this.pnlSpan.ResumeLayout(false);
			this.pnlEndDate.ResumeLayout(false);
			this.pnlStartDate.ResumeLayout(false);
			this.linerPanel3.ResumeLayout(false);
			this.linerPanel3.PerformLayout();
			this.pnlTrendScroll.ResumeLayout(false);
			this.pnlTrendScroll.PerformLayout();
			this.pnlFileInner.ResumeLayout(false);
			this.pnlFileInner.PerformLayout();
			this.ResumeLayout(false);

		}

		#endregion

		private System.Windows.Forms.Panel panel13;
		private System.Windows.Forms.Panel panel18;
		private System.Windows.Forms.Label lblJudge;
		private System.Windows.Forms.Label label15;
		private System.Windows.Forms.Panel panel17;
		private System.Windows.Forms.Label lblGroup;
		private System.Windows.Forms.Label label13;
		private System.Windows.Forms.Panel pnlSpan;
		private System.Windows.Forms.Label lblSpan;
		private System.Windows.Forms.Label label11;
		private System.Windows.Forms.Panel pnlEndDate;
		private System.Windows.Forms.Label lblEndDate;
		private System.Windows.Forms.Label label9;
		private System.Windows.Forms.Panel pnlStartDate;
		private System.Windows.Forms.Label lblStartDate;
		private System.Windows.Forms.Label label2;
		private Ralvero.Common.UI.PanelEx panelEx2;
		private Ralvero.Common.UI.LinerPanel linerPanel3;
		private System.Windows.Forms.ComboBox cboSort;
		private System.Windows.Forms.Label label16;
		private Ralvero.Common.UI.PanelEx panelEx3;
		private System.Windows.Forms.Panel pnlTrendList;
		private System.Windows.Forms.Panel pnlFile;
		private System.Windows.Forms.Label lblFile;
		private System.Windows.Forms.Label label3;
		private Ralvero.Common.UI.Editor editor;
		private System.Windows.Forms.Panel pnlTrendScroll;
		private System.Windows.Forms.Label lblMaxMsg;
		private Ralvero.Common.UI.LinerPanel pnlFileInner;
	}
}

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
	partial class RunningPage
	{
		private System.ComponentModel.IContainer components = null;

		protected override void Dispose(bool disposing)
		{
			if(disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(RunningPage));
			this.panel4 = new System.Windows.Forms.Panel();
			this.progressRing = new Ralvero.Common.UI.ProgressRing();
			this.panel11 = new System.Windows.Forms.Panel();
			this.lblRunning = new System.Windows.Forms.Label();
			this.label6 = new System.Windows.Forms.Label();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
			this.panel7 = new System.Windows.Forms.Panel();
			this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
			this.panel5 = new System.Windows.Forms.Panel();
			this.pnlEpoch = new Ralvero.Common.UI.LinerPanel();
			this.label3 = new System.Windows.Forms.Label();
			this.lblEpoch = new System.Windows.Forms.Label();
			this.pnlRemainingTime = new Ralvero.Common.UI.LinerPanel();
			this.label7 = new System.Windows.Forms.Label();
			this.lblRemainingTime = new System.Windows.Forms.Label();
			this.pnlElapsedTime = new Ralvero.Common.UI.LinerPanel();
			this.label4 = new System.Windows.Forms.Label();
			this.lblElapsedTime = new System.Windows.Forms.Label();
			this.pnlLeanCount = new Ralvero.Common.UI.LinerPanel();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.label5 = new System.Windows.Forms.Label();
			this.lblLeanCount = new System.Windows.Forms.Label();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.panel1 = new System.Windows.Forms.Panel();
			this.pnlMain.SuspendLayout();
			this.panel4.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.panel7.SuspendLayout();
			this.linerPanel6.SuspendLayout();
			this.panel5.SuspendLayout();
			this.pnlEpoch.SuspendLayout();
			this.pnlRemainingTime.SuspendLayout();
			this.pnlElapsedTime.SuspendLayout();
			this.pnlLeanCount.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.linerPanel1);
			this.pnlMain.Size = new System.Drawing.Size(1100, 600);
			this.pnlMain.TabIndex = 1;
			// 
			// panel4
			// 
			this.panel4.Controls.Add(this.progressRing);
			this.panel4.Controls.Add(this.panel11);
			this.panel4.Controls.Add(this.lblRunning);
			this.panel4.Controls.Add(this.label6);
			this.panel4.Controls.Add(this.linerPanel2);
			this.panel4.Controls.Add(this.panel7);
			this.linerPanel1.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.panel4.Location = new System.Drawing.Point(115, 0);
			this.panel4.Name = "panel4";
			this.panel4.Size = new System.Drawing.Size(870, 370);
			this.panel4.TabIndex = 0;
			this.linerPanel1.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// progressRing
			// 
			this.progressRing.AngleGap = 5D;
			this.progressRing.Count = 16;
			this.progressRing.Dock = System.Windows.Forms.DockStyle.Fill;
			this.progressRing.Duration = 1.5D;
			this.progressRing.IsLoading = true;
			this.progressRing.Location = new System.Drawing.Point(0, 120);
			this.progressRing.Margin = new System.Windows.Forms.Padding(6, 5, 6, 5);
			this.progressRing.Name = "progressRing";
			this.progressRing.RingFillColor = System.Drawing.Color.FromArgb(((int)(((byte)(51)))), ((int)(((byte)(153)))), ((int)(((byte)(255)))));
			this.progressRing.RingRatio = 0.75D;
			this.progressRing.RingStrokeColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
			this.progressRing.Size = new System.Drawing.Size(870, 75);
			this.progressRing.TabIndex = 5;
			// 
			// panel11
			// 
			this.panel11.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.panel11.Location = new System.Drawing.Point(0, 195);
			this.panel11.Name = "panel11";
			this.panel11.Size = new System.Drawing.Size(870, 10);
			this.panel11.TabIndex = 12;
			// 
			// lblRunning
			// 
			this.lblRunning.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.lblRunning.Font = new System.Drawing.Font("MS UI Gothic", 21.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblRunning.Location = new System.Drawing.Point(0, 205);
			this.lblRunning.Name = "lblRunning";
			this.lblRunning.Size = new System.Drawing.Size(870, 50);
			this.lblRunning.TabIndex = 1;
			this.lblRunning.Text = "||AI実行中...||";
			this.lblRunning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// label6
			// 
			this.label6.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.label6.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label6.Location = new System.Drawing.Point(0, 255);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(870, 35);
			this.label6.TabIndex = 2;
			this.label6.Text = "||結果は処理完了後に表示されます。||";
			this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.btnCancel);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(0, 290);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Padding = new System.Windows.Forms.Padding(0, 0, 0, 3);
			this.linerPanel2.Size = new System.Drawing.Size(870, 80);
			this.linerPanel2.TabIndex = 13;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = true;
			// 
			// btnCancel
			// 
			this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
			this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnCancel.BackgroundSize = 0;
			this.btnCancel.DisabledImage = null;
			this.btnCancel.EnabledImage = null;
			this.btnCancel.FillColor = System.Drawing.Color.Transparent;
			this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
			this.btnCancel.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel2.SetHorizontalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnCancel.Image = global::EvlaTix.AbnormalDetectionAiPlugin.Properties.Resources.Cancel15;
			this.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnCancel.Location = new System.Drawing.Point(730, 37);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(140, 40);
			this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnCancel.TabIndex = 0;
			this.btnCancel.Text = "||学習キャンセル||";
			this.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.btnCancel.UseVisualStyleBackColor = true;
			this.linerPanel2.SetVerticalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
			this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
			// 
			// panel7
			// 
			this.panel7.Controls.Add(this.linerPanel6);
			this.panel7.Controls.Add(this.panel1);
			this.panel7.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel7.Location = new System.Drawing.Point(0, 0);
			this.panel7.Name = "panel7";
			this.panel7.Size = new System.Drawing.Size(870, 120);
			this.panel7.TabIndex = 11;
			// 
			// linerPanel6
			// 
			this.linerPanel6.Controls.Add(this.panel5);
			this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel6.Header.FontSize = 0F;
			this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel6.Header.Text = "";
			this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel6.Header.Visible = false;
			this.linerPanel6.Header.Width = 150;
			this.linerPanel6.Location = new System.Drawing.Point(0, 20);
			this.linerPanel6.Name = "linerPanel6";
			this.linerPanel6.Size = new System.Drawing.Size(870, 120);
			this.linerPanel6.TabIndex = 8;
			this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel6.UnderlineVisible = false;
			// 
			// panel5
			// 
			this.panel5.Controls.Add(this.pnlEpoch);
			this.panel5.Controls.Add(this.pnlRemainingTime);
			this.panel5.Controls.Add(this.pnlElapsedTime);
			this.panel5.Controls.Add(this.pnlLeanCount);
			this.panel5.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel6.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.panel5.Location = new System.Drawing.Point(0, 0);
			this.panel5.Name = "panel5";
			this.panel5.Size = new System.Drawing.Size(870, 90);
			this.panel5.TabIndex = 0;
			this.linerPanel6.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// pnlEpoch
			// 
			this.pnlEpoch.Controls.Add(this.label3);
			this.pnlEpoch.Controls.Add(this.lblEpoch);
			this.pnlEpoch.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlEpoch.Header.FontSize = 0F;
			this.pnlEpoch.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.pnlEpoch.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.pnlEpoch.Header.Text = "";
			this.pnlEpoch.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.pnlEpoch.Header.Visible = false;
			this.pnlEpoch.Header.Width = 150;
			this.pnlEpoch.Location = new System.Drawing.Point(0, 60);
			this.pnlEpoch.Name = "pnlEpoch";
			this.pnlEpoch.Size = new System.Drawing.Size(870, 20);
			this.pnlEpoch.TabIndex = 0;
			this.pnlEpoch.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.pnlEpoch.UnderlineVisible = false;
			// 
			// label3
			// 
			this.pnlEpoch.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.label3.Location = new System.Drawing.Point(580, 0);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(200, 20);
			this.label3.TabIndex = 1;
			this.label3.Text = "Epoch";
			this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.pnlEpoch.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// lblEpoch
			// 
			this.pnlEpoch.SetHorizontalDock(this.lblEpoch, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.lblEpoch.Location = new System.Drawing.Point(780, 0);
			this.lblEpoch.Name = "lblEpoch";
			this.lblEpoch.Size = new System.Drawing.Size(90, 20);
			this.lblEpoch.TabIndex = 0;
			this.lblEpoch.Text = "***";
			this.lblEpoch.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.pnlEpoch.SetVerticalDock(this.lblEpoch, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// pnlRemainingTime
			// 
			this.pnlRemainingTime.Controls.Add(this.label7);
			this.pnlRemainingTime.Controls.Add(this.lblRemainingTime);
			this.pnlRemainingTime.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlRemainingTime.Header.FontSize = 0F;
			this.pnlRemainingTime.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.pnlRemainingTime.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.pnlRemainingTime.Header.Text = "";
			this.pnlRemainingTime.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.pnlRemainingTime.Header.Visible = false;
			this.pnlRemainingTime.Header.Width = 150;
			this.pnlRemainingTime.Location = new System.Drawing.Point(0, 40);
			this.pnlRemainingTime.Name = "pnlRemainingTime";
			this.pnlRemainingTime.Size = new System.Drawing.Size(870, 20);
			this.pnlRemainingTime.TabIndex = 2;
			this.pnlRemainingTime.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.pnlRemainingTime.UnderlineVisible = false;
			// 
			// label7
			// 
			this.pnlRemainingTime.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.label7.Location = new System.Drawing.Point(580, 0);
			this.label7.Name = "label7";
			this.label7.Size = new System.Drawing.Size(200, 20);
			this.label7.TabIndex = 1;
			this.label7.Text = "||残り時間||";
			this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.pnlRemainingTime.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// lblRemainingTime
			// 
			this.pnlRemainingTime.SetHorizontalDock(this.lblRemainingTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.lblRemainingTime.Location = new System.Drawing.Point(780, 0);
			this.lblRemainingTime.Name = "lblRemainingTime";
			this.lblRemainingTime.Size = new System.Drawing.Size(90, 20);
			this.lblRemainingTime.TabIndex = 0;
			this.lblRemainingTime.Text = "***";
			this.lblRemainingTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.pnlRemainingTime.SetVerticalDock(this.lblRemainingTime, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// pnlElapsedTime
			// 
			this.pnlElapsedTime.Controls.Add(this.label4);
			this.pnlElapsedTime.Controls.Add(this.lblElapsedTime);
			this.pnlElapsedTime.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlElapsedTime.Header.FontSize = 0F;
			this.pnlElapsedTime.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.pnlElapsedTime.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.pnlElapsedTime.Header.Text = "";
			this.pnlElapsedTime.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.pnlElapsedTime.Header.Visible = false;
			this.pnlElapsedTime.Header.Width = 150;
			this.pnlElapsedTime.Location = new System.Drawing.Point(0, 20);
			this.pnlElapsedTime.Name = "pnlElapsedTime";
			this.pnlElapsedTime.Size = new System.Drawing.Size(870, 20);
			this.pnlElapsedTime.TabIndex = 1;
			this.pnlElapsedTime.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.pnlElapsedTime.UnderlineVisible = false;
			// 
			// label4
			// 
			this.pnlElapsedTime.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.label4.Location = new System.Drawing.Point(580, 0);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(200, 20);
			this.label4.TabIndex = 1;
			this.label4.Text = "||経過時間||";
			this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.pnlElapsedTime.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// lblElapsedTime
			// 
			this.pnlElapsedTime.SetHorizontalDock(this.lblElapsedTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.lblElapsedTime.Location = new System.Drawing.Point(780, 0);
			this.lblElapsedTime.Name = "lblElapsedTime";
			this.lblElapsedTime.Size = new System.Drawing.Size(90, 20);
			this.lblElapsedTime.TabIndex = 0;
			this.lblElapsedTime.Text = "***";
			this.lblElapsedTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.pnlElapsedTime.SetVerticalDock(this.lblElapsedTime, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// pnlLeanCount
			// 
			this.pnlLeanCount.Controls.Add(this.linerPanel4);
			this.pnlLeanCount.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlLeanCount.Header.FontSize = 0F;
			this.pnlLeanCount.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.pnlLeanCount.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.pnlLeanCount.Header.Text = "";
			this.pnlLeanCount.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.pnlLeanCount.Header.Visible = false;
			this.pnlLeanCount.Header.Width = 150;
			this.pnlLeanCount.Location = new System.Drawing.Point(0, 0);
			this.pnlLeanCount.Name = "pnlLeanCount";
			this.pnlLeanCount.Size = new System.Drawing.Size(870, 20);
			this.pnlLeanCount.TabIndex = 3;
			this.pnlLeanCount.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.pnlLeanCount.UnderlineVisible = false;
			// 
			// linerPanel4
			// 
			this.linerPanel4.Controls.Add(this.label5);
			this.linerPanel4.Controls.Add(this.lblLeanCount);
			this.linerPanel4.Header.FontSize = 0F;
			this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel4.Header.Text = "";
			this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.Header.Visible = false;
			this.linerPanel4.Header.Width = 150;
			this.pnlLeanCount.SetHorizontalDock(this.linerPanel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.linerPanel4.Location = new System.Drawing.Point(630, 0);
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
			this.linerPanel4.Size = new System.Drawing.Size(240, 20);
			this.linerPanel4.TabIndex = 4;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = true;
			this.pnlLeanCount.SetVerticalDock(this.linerPanel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// label5
			// 
			this.linerPanel4.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.label5.Location = new System.Drawing.Point(-50, 0);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(200, 19);
			this.label5.TabIndex = 1;
			this.label5.Text = "||学習回数||";
			this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.linerPanel4.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// lblLeanCount
			// 
			this.linerPanel4.SetHorizontalDock(this.lblLeanCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.lblLeanCount.Location = new System.Drawing.Point(150, 0);
			this.lblLeanCount.Name = "lblLeanCount";
			this.lblLeanCount.Size = new System.Drawing.Size(90, 19);
			this.lblLeanCount.TabIndex = 0;
			this.lblLeanCount.Text = "***";
			this.lblLeanCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.linerPanel4.SetVerticalDock(this.lblLeanCount, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.panel4);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(0, 0);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(1100, 600);
			this.linerPanel1.TabIndex = 1;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// panel1
			// 
			this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel1.Location = new System.Drawing.Point(0, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(870, 20);
			this.panel1.TabIndex = 13;
			// 
			// RunningPage
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Name = "RunningPage";
			this.Size = new System.Drawing.Size(1200, 600);
			this.pnlMain.ResumeLayout(false);
			this.panel4.ResumeLayout(false);
			this.linerPanel2.ResumeLayout(false);
			this.panel7.ResumeLayout(false);
			this.linerPanel6.ResumeLayout(false);
			this.panel5.ResumeLayout(false);
			this.pnlEpoch.ResumeLayout(false);
			this.pnlRemainingTime.ResumeLayout(false);
			this.pnlElapsedTime.ResumeLayout(false);
			this.pnlLeanCount.ResumeLayout(false);
			this.linerPanel4.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.ResumeLayout(false);
		}

		private System.Windows.Forms.Panel panel4;
		private Ralvero.Common.UI.ProgressRing progressRing;
		private System.Windows.Forms.Panel panel11;
		private System.Windows.Forms.Label lblRunning;
		private System.Windows.Forms.Label label6;
		private System.Windows.Forms.Panel panel7;
		private Ralvero.Common.UI.LinerPanel linerPanel6;
		private System.Windows.Forms.Panel panel5;
		private Ralvero.Common.UI.LinerPanel pnlEpoch;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.Label lblEpoch;
		private Ralvero.Common.UI.LinerPanel pnlRemainingTime;
		private System.Windows.Forms.Label label7;
		private System.Windows.Forms.Label lblRemainingTime;
		private Ralvero.Common.UI.LinerPanel pnlElapsedTime;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.Label lblElapsedTime;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private EvlaTix.KMLib.Controls.KmButton btnCancel;
		private Ralvero.Common.UI.LinerPanel pnlLeanCount;
		private Ralvero.Common.UI.LinerPanel linerPanel4;
		private System.Windows.Forms.Label label5;
		private System.Windows.Forms.Label lblLeanCount;
		private System.Windows.Forms.Panel panel1;
	}
}

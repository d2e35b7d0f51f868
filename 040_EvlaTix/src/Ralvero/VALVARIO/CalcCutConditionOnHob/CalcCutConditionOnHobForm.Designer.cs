namespace EvlaTix.CalcCutConditionOnHob
{
	partial class CalcCutConditionOnHobForm
	{
		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows フォーム デザイナで生成されたコード

		/// <summary>
		/// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(CalcCutConditionOnHobForm));
            this.navigationFrame = new Ralvero.Common.UI.NavigationFrame();
            this.pnlStepBase = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.elementHost1 = new System.Windows.Forms.Integration.ElementHost();
            this.hStepLabels21 = new EvlaTix.KMLib.Controls.HStepLabels2();
            this.pnlProcessInfo = new System.Windows.Forms.Panel();
            this.panel11 = new System.Windows.Forms.Panel();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.lblWorkMate = new System.Windows.Forms.Label();
            this.panel12 = new System.Windows.Forms.Panel();
            this.label6 = new System.Windows.Forms.Label();
            this.panel9 = new System.Windows.Forms.Panel();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.lblMainPgName = new System.Windows.Forms.Label();
            this.panel10 = new System.Windows.Forms.Panel();
            this.lbl1 = new System.Windows.Forms.Label();
            this.panel7 = new System.Windows.Forms.Panel();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.lblProcessName = new System.Windows.Forms.Label();
            this.panel8 = new System.Windows.Forms.Panel();
            this.label4 = new System.Windows.Forms.Label();
            this.pnlProcessStr = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.lblPartsNum = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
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
            this.timer = new System.Windows.Forms.Timer(this.components);
            this.pnlConfig.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlStepBase.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlProcessInfo.SuspendLayout();
            this.panel11.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            this.panel9.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.panel7.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.pnlProcessStr.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.kmPictureBox1)).BeginInit();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.Controls.Add(this.pnlProcessInfo);
            this.pnlConfig.Size = new System.Drawing.Size(250, 730);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlStepBase);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Location = new System.Drawing.Point(260, 0);
            this.pnlMain.Size = new System.Drawing.Size(1116, 760);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 760);
            this.pnlBottom.Size = new System.Drawing.Size(1376, 0);
            // 
            // navigationFrame
            // 
            this.navigationFrame.Dock = System.Windows.Forms.DockStyle.Fill;
            this.navigationFrame.Location = new System.Drawing.Point(0, 0);
            this.navigationFrame.Name = "navigationFrame";
            this.navigationFrame.Size = new System.Drawing.Size(1116, 715);
            this.navigationFrame.TabIndex = 0;
            this.navigationFrame.Navigating += new System.EventHandler<Ralvero.Common.UI.NavigationFrame.NavigatingEventArgs>(this.navigationFrame_Navigating);
            // 
            // pnlStepBase
            // 
            this.pnlStepBase.Controls.Add(this.navigationFrame);
            this.pnlStepBase.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlStepBase.Location = new System.Drawing.Point(0, 45);
            this.pnlStepBase.Name = "pnlStepBase";
            this.pnlStepBase.Size = new System.Drawing.Size(1116, 715);
            this.pnlStepBase.TabIndex = 1;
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
            this.linerPanel1.Size = new System.Drawing.Size(1116, 45);
            this.linerPanel1.TabIndex = 3;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            this.linerPanel1.SetHorizontalDock(this.elementHost1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            // 
            // elementHost1
            // 
            this.elementHost1.Location = new System.Drawing.Point(0, 0);
            this.elementHost1.Name = "elementHost1";
            this.elementHost1.Size = new System.Drawing.Size(1116, 45);
            this.elementHost1.TabIndex = 0;
            this.elementHost1.Text = "elementHost1";
            this.linerPanel1.SetVerticalDock(this.elementHost1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.elementHost1.Child = this.hStepLabels21;
            // 
            // pnlProcessInfo
            // 
            this.pnlProcessInfo.AutoSize = true;
            this.pnlProcessInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlProcessInfo.Controls.Add(this.panel11);
            this.pnlProcessInfo.Controls.Add(this.panel9);
            this.pnlProcessInfo.Controls.Add(this.panel7);
            this.pnlProcessInfo.Controls.Add(this.pnlProcessStr);
            this.pnlProcessInfo.Controls.Add(this.linerPanel4);
            this.pnlProcessInfo.Controls.Add(this.linerPanel5);
            this.pnlProcessInfo.Controls.Add(this.linerPanel2);
            this.pnlProcessInfo.Controls.Add(this.label1);
            this.pnlProcessInfo.Controls.Add(this.caption2);
            this.pnlProcessInfo.Controls.Add(this.panel5);
            this.pnlProcessInfo.Controls.Add(this.lblMcInfo);
            this.pnlProcessInfo.Controls.Add(this.caption1);
            this.pnlProcessInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProcessInfo.Location = new System.Drawing.Point(6, 6);
            this.pnlProcessInfo.Name = "pnlProcessInfo";
            this.pnlProcessInfo.Size = new System.Drawing.Size(238, 282);
            this.pnlProcessInfo.TabIndex = 1;
            // 
            // panel11
            // 
            this.panel11.AutoSize = true;
            this.panel11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel11.Controls.Add(this.linerPanel8);
            this.panel11.Controls.Add(this.label6);
            this.panel11.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel11.Location = new System.Drawing.Point(0, 246);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(238, 36);
            this.panel11.TabIndex = 10;
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.lblWorkMate);
            this.linerPanel8.Controls.Add(this.panel12);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel8.Header.FontSize = 0F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(0, 15);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Size = new System.Drawing.Size(238, 21);
            this.linerPanel8.TabIndex = 4;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // lblWorkMate
            // 
            this.lblWorkMate.AutoSize = true;
            this.linerPanel8.SetHorizontalDock(this.lblWorkMate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblWorkMate.Location = new System.Drawing.Point(10, 3);
            this.lblWorkMate.Name = "lblWorkMate";
            this.lblWorkMate.Size = new System.Drawing.Size(23, 15);
            this.lblWorkMate.TabIndex = 2;
            this.lblWorkMate.Text = "**";
            this.linerPanel8.SetVerticalDock(this.lblWorkMate, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // panel12
            // 
            this.linerPanel8.SetHorizontalDock(this.panel12, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel12.Location = new System.Drawing.Point(0, 0);
            this.panel12.Name = "panel12";
            this.panel12.Size = new System.Drawing.Size(10, 21);
            this.panel12.TabIndex = 4;
            this.linerPanel8.SetVerticalDock(this.panel12, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Dock = System.Windows.Forms.DockStyle.Top;
            this.label6.Location = new System.Drawing.Point(0, 0);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(86, 15);
            this.label6.TabIndex = 1;
            this.label6.Text = "||ワーク材質||";
            // 
            // panel9
            // 
            this.panel9.AutoSize = true;
            this.panel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel9.Controls.Add(this.linerPanel7);
            this.panel9.Controls.Add(this.lbl1);
            this.panel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel9.Location = new System.Drawing.Point(0, 210);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(238, 36);
            this.panel9.TabIndex = 9;
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.lblMainPgName);
            this.linerPanel7.Controls.Add(this.panel10);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 15);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(238, 21);
            this.linerPanel7.TabIndex = 4;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // lblMainPgName
            // 
            this.lblMainPgName.AutoSize = true;
            this.linerPanel7.SetHorizontalDock(this.lblMainPgName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblMainPgName.Location = new System.Drawing.Point(10, 3);
            this.lblMainPgName.Name = "lblMainPgName";
            this.lblMainPgName.Size = new System.Drawing.Size(23, 15);
            this.lblMainPgName.TabIndex = 2;
            this.lblMainPgName.Text = "**";
            this.linerPanel7.SetVerticalDock(this.lblMainPgName, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // panel10
            // 
            this.linerPanel7.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel10.Location = new System.Drawing.Point(0, 0);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(10, 21);
            this.panel10.TabIndex = 4;
            this.linerPanel7.SetVerticalDock(this.panel10, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lbl1
            // 
            this.lbl1.AutoSize = true;
            this.lbl1.Dock = System.Windows.Forms.DockStyle.Top;
            this.lbl1.Location = new System.Drawing.Point(0, 0);
            this.lbl1.Name = "lbl1";
            this.lbl1.Size = new System.Drawing.Size(126, 15);
            this.lbl1.TabIndex = 1;
            this.lbl1.Text = "||メインプログラム名||";
            // 
            // panel7
            // 
            this.panel7.AutoSize = true;
            this.panel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel7.Controls.Add(this.linerPanel6);
            this.panel7.Controls.Add(this.label4);
            this.panel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel7.Location = new System.Drawing.Point(0, 174);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(238, 36);
            this.panel7.TabIndex = 8;
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.lblProcessName);
            this.linerPanel6.Controls.Add(this.panel8);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 15);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(238, 21);
            this.linerPanel6.TabIndex = 4;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // lblProcessName
            // 
            this.lblProcessName.AutoSize = true;
            this.linerPanel6.SetHorizontalDock(this.lblProcessName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblProcessName.Location = new System.Drawing.Point(10, 3);
            this.lblProcessName.Name = "lblProcessName";
            this.lblProcessName.Size = new System.Drawing.Size(23, 15);
            this.lblProcessName.TabIndex = 2;
            this.lblProcessName.Text = "**";
            this.linerPanel6.SetVerticalDock(this.lblProcessName, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // panel8
            // 
            this.linerPanel6.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel8.Location = new System.Drawing.Point(0, 0);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(10, 21);
            this.panel8.TabIndex = 4;
            this.linerPanel6.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(68, 15);
            this.label4.TabIndex = 1;
            this.label4.Text = "||工程名||";
            // 
            // pnlProcessStr
            // 
            this.pnlProcessStr.AutoSize = true;
            this.pnlProcessStr.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlProcessStr.Controls.Add(this.linerPanel3);
            this.pnlProcessStr.Controls.Add(this.label2);
            this.pnlProcessStr.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProcessStr.Location = new System.Drawing.Point(0, 138);
            this.pnlProcessStr.Name = "pnlProcessStr";
            this.pnlProcessStr.Size = new System.Drawing.Size(238, 36);
            this.pnlProcessStr.TabIndex = 4;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.lblPartsNum);
            this.linerPanel3.Controls.Add(this.panel3);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 15);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(238, 21);
            this.linerPanel3.TabIndex = 4;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // lblPartsNum
            // 
            this.lblPartsNum.AutoSize = true;
            this.linerPanel3.SetHorizontalDock(this.lblPartsNum, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblPartsNum.Location = new System.Drawing.Point(10, 3);
            this.lblPartsNum.Name = "lblPartsNum";
            this.lblPartsNum.Size = new System.Drawing.Size(23, 15);
            this.lblPartsNum.TabIndex = 2;
            this.lblPartsNum.Text = "**";
            this.linerPanel3.SetVerticalDock(this.lblPartsNum, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // panel3
            // 
            this.linerPanel3.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(10, 21);
            this.panel3.TabIndex = 4;
            this.linerPanel3.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(53, 15);
            this.label2.TabIndex = 1;
            this.label2.Text = "||品番||";
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.lblEndDate);
            this.linerPanel4.Controls.Add(this.panel2);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 117);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(238, 21);
            this.linerPanel4.TabIndex = 5;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // lblEndDate
            // 
            this.lblEndDate.AutoSize = true;
            this.linerPanel4.SetHorizontalDock(this.lblEndDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblEndDate.Location = new System.Drawing.Point(10, 3);
            this.lblEndDate.Name = "lblEndDate";
            this.lblEndDate.Size = new System.Drawing.Size(23, 15);
            this.lblEndDate.TabIndex = 2;
            this.lblEndDate.Text = "**";
            this.linerPanel4.SetVerticalDock(this.lblEndDate, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // panel2
            // 
            this.linerPanel4.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(10, 21);
            this.panel2.TabIndex = 4;
            this.linerPanel4.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.kmPictureBox1);
            this.linerPanel5.Controls.Add(this.panel4);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 101);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(238, 16);
            this.linerPanel5.TabIndex = 6;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // kmPictureBox1
            // 
            this.kmPictureBox1.DarkModeImageInvert = true;
            this.linerPanel5.SetHorizontalDock(this.kmPictureBox1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.kmPictureBox1.Image = global::EvlaTix.CalcCutConditionOnHob.Properties.Resources.ArrowBottom14B;
            this.kmPictureBox1.Location = new System.Drawing.Point(84, 1);
            this.kmPictureBox1.Name = "kmPictureBox1";
            this.kmPictureBox1.Size = new System.Drawing.Size(14, 14);
            this.kmPictureBox1.TabIndex = 6;
            this.kmPictureBox1.TabStop = false;
            this.linerPanel5.SetVerticalDock(this.kmPictureBox1, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // panel4
            // 
            this.linerPanel5.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(84, 16);
            this.panel4.TabIndex = 7;
            this.linerPanel5.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.lblStartDate);
            this.linerPanel2.Controls.Add(this.panel1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 80);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(238, 21);
            this.linerPanel2.TabIndex = 3;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // lblStartDate
            // 
            this.lblStartDate.AutoSize = true;
            this.linerPanel2.SetHorizontalDock(this.lblStartDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblStartDate.Location = new System.Drawing.Point(10, 3);
            this.lblStartDate.Name = "lblStartDate";
            this.lblStartDate.Size = new System.Drawing.Size(23, 15);
            this.lblStartDate.TabIndex = 2;
            this.lblStartDate.Text = "**";
            this.linerPanel2.SetVerticalDock(this.lblStartDate, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            // 
            // panel1
            // 
            this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 21);
            this.panel1.TabIndex = 4;
            this.linerPanel2.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Location = new System.Drawing.Point(0, 65);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(53, 15);
            this.label1.TabIndex = 0;
            this.label1.Text = "||日時||";
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 45);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(238, 20);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Bar;
            this.caption2.TabIndex = 2;
            this.caption2.TabStop = false;
            this.caption2.Text = "||対象工程||";
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 35);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(238, 10);
            this.panel5.TabIndex = 1;
            // 
            // lblMcInfo
            // 
            this.lblMcInfo.AutoSize = true;
            this.lblMcInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblMcInfo.Location = new System.Drawing.Point(0, 20);
            this.lblMcInfo.Name = "lblMcInfo";
            this.lblMcInfo.Size = new System.Drawing.Size(23, 15);
            this.lblMcInfo.TabIndex = 1;
            this.lblMcInfo.Text = "**";
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(238, 20);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Bar;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||対象設備||";
            // 
            // timer
            // 
            this.timer.Enabled = true;
            this.timer.Tick += new System.EventHandler(this.timer_Tick);
            // 
            // CalcCutConditionOnHobForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1376, 760);
            this.ConfigTitle = "||条件||";
            this.ConfigToolPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "CalcCutConditionOnHobForm";
            this.Text = "||ホブ盤加工条件算出||";
            this.ToolPanelVisible = false;
            this.Load += new System.EventHandler(this.MainForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlStepBase.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.pnlProcessInfo.ResumeLayout(false);
            this.pnlProcessInfo.PerformLayout();
            this.panel11.ResumeLayout(false);
            this.panel11.PerformLayout();
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel8.PerformLayout();
            this.panel9.ResumeLayout(false);
            this.panel9.PerformLayout();
            this.linerPanel7.ResumeLayout(false);
            this.linerPanel7.PerformLayout();
            this.panel7.ResumeLayout(false);
            this.panel7.PerformLayout();
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel6.PerformLayout();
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
            this.ResumeLayout(false);

		}

		#endregion

        private Ralvero.Common.UI.NavigationFrame navigationFrame;
        private System.Windows.Forms.Panel pnlStepBase;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Integration.ElementHost elementHost1;
        private EvlaTix.KMLib.Controls.HStepLabels2 hStepLabels21;
        private System.Windows.Forms.Panel pnlProcessInfo;
        private System.Windows.Forms.Panel pnlProcessStr;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Label lblPartsNum;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label lblEndDate;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private EvlaTix.KMLib.Controls.KmPictureBox kmPictureBox1;
        private System.Windows.Forms.Panel panel4;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label lblStartDate;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.Caption caption2;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Label lblMcInfo;
        private Ralvero.Common.UI.Caption caption1;
        private System.Windows.Forms.Timer timer;
        internal CalcHobConditionSeq Seq { get; set; }
        private System.Windows.Forms.Panel panel11;
        private Ralvero.Common.UI.LinerPanel linerPanel8;
        private System.Windows.Forms.Label lblWorkMate;
        private System.Windows.Forms.Panel panel12;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Panel panel9;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private System.Windows.Forms.Label lblMainPgName;
        private System.Windows.Forms.Panel panel10;
        private System.Windows.Forms.Label lbl1;
        private System.Windows.Forms.Panel panel7;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private System.Windows.Forms.Label lblProcessName;
        private System.Windows.Forms.Panel panel8;
        private System.Windows.Forms.Label label4;
    }
}

namespace EvlaTix.SensingToolPlugin
{
    partial class MainForm
    {
        private System.ComponentModel.IContainer components;

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            this.topMenu = new Ralvero.Common.UI.LinerPanel();
            this.btnDelete = new EvlaTix.KMLib.Controls.KmButton();
            this.btnCopy = new EvlaTix.KMLib.Controls.KmButton();
            this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
            this.btnCreate = new EvlaTix.KMLib.Controls.KmButton();
            this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.pnlDetail = new System.Windows.Forms.Panel();
            this.markDown = new Ralvero.Common.UI.MarkdownView();
            this.panel13 = new System.Windows.Forms.Panel();
            this.pnlDetProcess = new System.Windows.Forms.Panel();
            this.panel14 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lblDetToolNo = new System.Windows.Forms.Label();
            this.panel15 = new System.Windows.Forms.Panel();
            this.label5 = new System.Windows.Forms.Label();
            this.panel16 = new System.Windows.Forms.Panel();
            this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
            this.lblDetMainPrgram = new System.Windows.Forms.Label();
            this.panel17 = new System.Windows.Forms.Panel();
            this.label8 = new System.Windows.Forms.Label();
            this.panel18 = new System.Windows.Forms.Panel();
            this.linerPanel11 = new Ralvero.Common.UI.LinerPanel();
            this.lblDetProcessName = new System.Windows.Forms.Label();
            this.panel19 = new System.Windows.Forms.Panel();
            this.label10 = new System.Windows.Forms.Label();
            this.panel20 = new System.Windows.Forms.Panel();
            this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
            this.lblDetPartsNum = new System.Windows.Forms.Label();
            this.panel21 = new System.Windows.Forms.Panel();
            this.label12 = new System.Windows.Forms.Label();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.mcSelectCtrl = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.topEdit = new Ralvero.Common.UI.LinerPanel();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlMenu = new System.Windows.Forms.Panel();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmMcName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmSettingName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmUpdateTime = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmWorkPartsNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmProcessName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMainPrgNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmIsEnabled = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmDummy = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlEdit = new System.Windows.Forms.Panel();
            this.leftMenu = new System.Windows.Forms.Panel();
            this.pnlProcessInfo = new System.Windows.Forms.Panel();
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
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.topMenu.SuspendLayout();
            this.pnlDetail.SuspendLayout();
            this.pnlDetProcess.SuspendLayout();
            this.panel14.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel16.SuspendLayout();
            this.linerPanel10.SuspendLayout();
            this.panel18.SuspendLayout();
            this.linerPanel11.SuspendLayout();
            this.panel20.SuspendLayout();
            this.linerPanel12.SuspendLayout();
            this.topEdit.SuspendLayout();
            this.pnlMenu.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.leftMenu.SuspendLayout();
            this.pnlProcessInfo.SuspendLayout();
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
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.pnlProcessInfo);
            this.pnlConfig.Controls.Add(this.leftMenu);
            this.pnlConfig.Size = new System.Drawing.Size(250, 666);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.topEdit);
            this.pnlTool.Controls.Add(this.topMenu);
            this.pnlTool.Size = new System.Drawing.Size(1176, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.AutoScroll = true;
            this.pnlMain.Controls.Add(this.pnlMenu);
            this.pnlMain.Controls.Add(this.pnlEdit);
            this.pnlMain.Size = new System.Drawing.Size(916, 696);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 734);
            this.pnlBottom.Size = new System.Drawing.Size(1176, 0);
            // 
            // topMenu
            // 
            this.topMenu.AutoSize = true;
            this.topMenu.BackColor = System.Drawing.Color.Transparent;
            this.topMenu.Controls.Add(this.btnDelete);
            this.topMenu.Controls.Add(this.btnCopy);
            this.topMenu.Controls.Add(this.btnEdit);
            this.topMenu.Controls.Add(this.btnCreate);
            this.topMenu.Dock = System.Windows.Forms.DockStyle.Left;
            this.topMenu.Header.FontSize = 0F;
            this.topMenu.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.topMenu.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.topMenu.Header.Text = "";
            this.topMenu.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.topMenu.Header.Visible = false;
            this.topMenu.Header.Width = 150;
            this.topMenu.Location = new System.Drawing.Point(2, 2);
            this.topMenu.Name = "topMenu";
            this.topMenu.Size = new System.Drawing.Size(603, 30);
            this.topMenu.TabIndex = 0;
            this.topMenu.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.topMenu.UnderlineVisible = false;
            // 
            // btnDelete
            // 
            this.btnDelete.AutoSize = true;
            this.btnDelete.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDelete.BackgroundImage")));
            this.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDelete.BackgroundSize = 0;
            this.btnDelete.DisabledImage = null;
            this.btnDelete.EnabledImage = null;
            this.btnDelete.FillColor = System.Drawing.Color.Transparent;
            this.btnDelete.FillColor2 = System.Drawing.Color.Transparent;
            this.topMenu.SetHorizontalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnDelete.Location = new System.Drawing.Point(450, 0);
            this.btnDelete.MinimumSize = new System.Drawing.Size(150, 0);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(150, 30);
            this.btnDelete.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnDelete.TabIndex = 5;
            this.btnDelete.Text = "||設定削除||";
            this.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnDelete.UseVisualStyleBackColor = true;
            this.topMenu.SetVerticalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // btnCopy
            // 
            this.btnCopy.AutoSize = true;
            this.btnCopy.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCopy.BackgroundImage")));
            this.btnCopy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCopy.BackgroundSize = 0;
            this.btnCopy.DisabledImage = null;
            this.btnCopy.EnabledImage = null;
            this.btnCopy.FillColor = System.Drawing.Color.Transparent;
            this.btnCopy.FillColor2 = System.Drawing.Color.Transparent;
            this.topMenu.SetHorizontalDock(this.btnCopy, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnCopy.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnCopy.Location = new System.Drawing.Point(300, 0);
            this.btnCopy.MinimumSize = new System.Drawing.Size(150, 0);
            this.btnCopy.Name = "btnCopy";
            this.btnCopy.Size = new System.Drawing.Size(150, 30);
            this.btnCopy.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCopy.TabIndex = 4;
            this.btnCopy.Text = "||コピーして編集||";
            this.btnCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCopy.UseVisualStyleBackColor = true;
            this.topMenu.SetVerticalDock(this.btnCopy, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCopy.Click += new System.EventHandler(this.btnCopy_Click);
            // 
            // btnEdit
            // 
            this.btnEdit.AutoSize = true;
            this.btnEdit.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEdit.BackgroundImage")));
            this.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEdit.BackgroundSize = 0;
            this.btnEdit.DisabledImage = null;
            this.btnEdit.EnabledImage = null;
            this.btnEdit.FillColor = System.Drawing.Color.Transparent;
            this.btnEdit.FillColor2 = System.Drawing.Color.Transparent;
            this.topMenu.SetHorizontalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnEdit.Location = new System.Drawing.Point(150, 0);
            this.btnEdit.MinimumSize = new System.Drawing.Size(150, 0);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new System.Drawing.Size(150, 30);
            this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnEdit.TabIndex = 1;
            this.btnEdit.Text = "||設定編集||";
            this.btnEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnEdit.UseVisualStyleBackColor = true;
            this.topMenu.SetVerticalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
            // 
            // btnCreate
            // 
            this.btnCreate.AutoSize = true;
            this.btnCreate.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCreate.BackgroundImage")));
            this.btnCreate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCreate.BackgroundSize = 0;
            this.btnCreate.DisabledImage = null;
            this.btnCreate.EnabledImage = null;
            this.btnCreate.FillColor = System.Drawing.Color.Transparent;
            this.btnCreate.FillColor2 = System.Drawing.Color.Transparent;
            this.topMenu.SetHorizontalDock(this.btnCreate, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnCreate.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnCreate.Location = new System.Drawing.Point(0, 0);
            this.btnCreate.MinimumSize = new System.Drawing.Size(150, 0);
            this.btnCreate.Name = "btnCreate";
            this.btnCreate.Size = new System.Drawing.Size(150, 30);
            this.btnCreate.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCreate.TabIndex = 0;
            this.btnCreate.Text = "||新規作成||";
            this.btnCreate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCreate.UseVisualStyleBackColor = true;
            this.topMenu.SetVerticalDock(this.btnCreate, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCreate.Click += new System.EventHandler(this.btnCreate_Click);
            // 
            // kmSplitter1
            // 
            this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter1.BackgroundImage")));
            this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter1.CanExpand = true;
            this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Right;
            this.kmSplitter1.Location = new System.Drawing.Point(606, 0);
            this.kmSplitter1.MinSize = 0;
            this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter1.Name = "kmSplitter1";
            this.kmSplitter1.Size = new System.Drawing.Size(10, 696);
            this.kmSplitter1.TabIndex = 0;
            this.kmSplitter1.TabStop = false;
            // 
            // pnlDetail
            // 
            this.pnlDetail.BackColor = System.Drawing.SystemColors.Control;
            this.pnlDetail.Controls.Add(this.markDown);
            this.pnlDetail.Controls.Add(this.panel13);
            this.pnlDetail.Controls.Add(this.pnlDetProcess);
            this.pnlDetail.Controls.Add(this.caption1);
            this.pnlDetail.Dock = System.Windows.Forms.DockStyle.Right;
            this.pnlDetail.Location = new System.Drawing.Point(616, 0);
            this.pnlDetail.Name = "pnlDetail";
            this.pnlDetail.Size = new System.Drawing.Size(300, 696);
            this.pnlDetail.TabIndex = 12;
            // 
            // markDown
            // 
            this.markDown.Dock = System.Windows.Forms.DockStyle.Fill;
            this.markDown.Location = new System.Drawing.Point(0, 193);
            this.markDown.Name = "markDown";
            this.markDown.ScrollBarsEnabled = true;
            this.markDown.Size = new System.Drawing.Size(300, 503);
            this.markDown.StyleSheet = "";
            this.markDown.TabIndex = 1;
            this.markDown.Text = "markdownView1";
            this.markDown.Zoom = 100;
            // 
            // panel13
            // 
            this.panel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel13.Location = new System.Drawing.Point(0, 178);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(300, 15);
            this.panel13.TabIndex = 2;
            // 
            // pnlDetProcess
            // 
            this.pnlDetProcess.AutoSize = true;
            this.pnlDetProcess.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlDetProcess.Controls.Add(this.panel14);
            this.pnlDetProcess.Controls.Add(this.panel16);
            this.pnlDetProcess.Controls.Add(this.panel18);
            this.pnlDetProcess.Controls.Add(this.panel20);
            this.pnlDetProcess.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlDetProcess.Location = new System.Drawing.Point(0, 30);
            this.pnlDetProcess.Name = "pnlDetProcess";
            this.pnlDetProcess.Size = new System.Drawing.Size(300, 148);
            this.pnlDetProcess.TabIndex = 61;
            // 
            // panel14
            // 
            this.panel14.AutoSize = true;
            this.panel14.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel14.Controls.Add(this.linerPanel1);
            this.panel14.Controls.Add(this.label5);
            this.panel14.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel14.Location = new System.Drawing.Point(0, 111);
            this.panel14.Name = "panel14";
            this.panel14.Size = new System.Drawing.Size(300, 37);
            this.panel14.TabIndex = 10;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lblDetToolNo);
            this.linerPanel1.Controls.Add(this.panel15);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 16);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(300, 21);
            this.linerPanel1.TabIndex = 4;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lblDetToolNo
            // 
            this.lblDetToolNo.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.lblDetToolNo, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblDetToolNo.Location = new System.Drawing.Point(10, 2);
            this.lblDetToolNo.Name = "lblDetToolNo";
            this.lblDetToolNo.Size = new System.Drawing.Size(23, 16);
            this.lblDetToolNo.TabIndex = 2;
            this.lblDetToolNo.Text = "**";
            this.linerPanel1.SetVerticalDock(this.lblDetToolNo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel15
            // 
            this.linerPanel1.SetHorizontalDock(this.panel15, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel15.Location = new System.Drawing.Point(0, 0);
            this.panel15.Name = "panel15";
            this.panel15.Size = new System.Drawing.Size(10, 21);
            this.panel15.TabIndex = 4;
            this.linerPanel1.SetVerticalDock(this.panel15, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Dock = System.Windows.Forms.DockStyle.Top;
            this.label5.Location = new System.Drawing.Point(0, 0);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(87, 16);
            this.label5.TabIndex = 1;
            this.label5.Text = "||工具番号||";
            // 
            // panel16
            // 
            this.panel16.AutoSize = true;
            this.panel16.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel16.Controls.Add(this.linerPanel10);
            this.panel16.Controls.Add(this.label8);
            this.panel16.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel16.Location = new System.Drawing.Point(0, 74);
            this.panel16.Name = "panel16";
            this.panel16.Size = new System.Drawing.Size(300, 37);
            this.panel16.TabIndex = 9;
            // 
            // linerPanel10
            // 
            this.linerPanel10.Controls.Add(this.lblDetMainPrgram);
            this.linerPanel10.Controls.Add(this.panel17);
            this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel10.Header.FontSize = 0F;
            this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel10.Header.Text = "";
            this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.Header.Visible = false;
            this.linerPanel10.Header.Width = 150;
            this.linerPanel10.Location = new System.Drawing.Point(0, 16);
            this.linerPanel10.Name = "linerPanel10";
            this.linerPanel10.Size = new System.Drawing.Size(300, 21);
            this.linerPanel10.TabIndex = 4;
            this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel10.UnderlineVisible = false;
            // 
            // lblDetMainPrgram
            // 
            this.lblDetMainPrgram.AutoSize = true;
            this.linerPanel10.SetHorizontalDock(this.lblDetMainPrgram, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblDetMainPrgram.Location = new System.Drawing.Point(10, 2);
            this.lblDetMainPrgram.Name = "lblDetMainPrgram";
            this.lblDetMainPrgram.Size = new System.Drawing.Size(23, 16);
            this.lblDetMainPrgram.TabIndex = 2;
            this.lblDetMainPrgram.Text = "**";
            this.linerPanel10.SetVerticalDock(this.lblDetMainPrgram, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel17
            // 
            this.linerPanel10.SetHorizontalDock(this.panel17, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel17.Location = new System.Drawing.Point(0, 0);
            this.panel17.Name = "panel17";
            this.panel17.Size = new System.Drawing.Size(10, 21);
            this.panel17.TabIndex = 4;
            this.linerPanel10.SetVerticalDock(this.panel17, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Dock = System.Windows.Forms.DockStyle.Top;
            this.label8.Location = new System.Drawing.Point(0, 0);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(134, 16);
            this.label8.TabIndex = 1;
            this.label8.Text = "||メインプログラム名||";
            // 
            // panel18
            // 
            this.panel18.AutoSize = true;
            this.panel18.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel18.Controls.Add(this.linerPanel11);
            this.panel18.Controls.Add(this.label10);
            this.panel18.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel18.Location = new System.Drawing.Point(0, 37);
            this.panel18.Name = "panel18";
            this.panel18.Size = new System.Drawing.Size(300, 37);
            this.panel18.TabIndex = 8;
            // 
            // linerPanel11
            // 
            this.linerPanel11.Controls.Add(this.lblDetProcessName);
            this.linerPanel11.Controls.Add(this.panel19);
            this.linerPanel11.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel11.Header.FontSize = 0F;
            this.linerPanel11.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel11.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel11.Header.Text = "";
            this.linerPanel11.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.Header.Visible = false;
            this.linerPanel11.Header.Width = 150;
            this.linerPanel11.Location = new System.Drawing.Point(0, 16);
            this.linerPanel11.Name = "linerPanel11";
            this.linerPanel11.Size = new System.Drawing.Size(300, 21);
            this.linerPanel11.TabIndex = 4;
            this.linerPanel11.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel11.UnderlineVisible = false;
            // 
            // lblDetProcessName
            // 
            this.lblDetProcessName.AutoSize = true;
            this.linerPanel11.SetHorizontalDock(this.lblDetProcessName, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblDetProcessName.Location = new System.Drawing.Point(10, 2);
            this.lblDetProcessName.Name = "lblDetProcessName";
            this.lblDetProcessName.Size = new System.Drawing.Size(23, 16);
            this.lblDetProcessName.TabIndex = 2;
            this.lblDetProcessName.Text = "**";
            this.linerPanel11.SetVerticalDock(this.lblDetProcessName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel19
            // 
            this.linerPanel11.SetHorizontalDock(this.panel19, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel19.Location = new System.Drawing.Point(0, 0);
            this.panel19.Name = "panel19";
            this.panel19.Size = new System.Drawing.Size(10, 21);
            this.panel19.TabIndex = 4;
            this.linerPanel11.SetVerticalDock(this.panel19, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Dock = System.Windows.Forms.DockStyle.Top;
            this.label10.Location = new System.Drawing.Point(0, 0);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(71, 16);
            this.label10.TabIndex = 1;
            this.label10.Text = "||工程名||";
            // 
            // panel20
            // 
            this.panel20.AutoSize = true;
            this.panel20.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel20.Controls.Add(this.linerPanel12);
            this.panel20.Controls.Add(this.label12);
            this.panel20.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel20.Location = new System.Drawing.Point(0, 0);
            this.panel20.Name = "panel20";
            this.panel20.Size = new System.Drawing.Size(300, 37);
            this.panel20.TabIndex = 4;
            // 
            // linerPanel12
            // 
            this.linerPanel12.Controls.Add(this.lblDetPartsNum);
            this.linerPanel12.Controls.Add(this.panel21);
            this.linerPanel12.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel12.Header.FontSize = 0F;
            this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel12.Header.Text = "";
            this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.Header.Visible = false;
            this.linerPanel12.Header.Width = 150;
            this.linerPanel12.Location = new System.Drawing.Point(0, 16);
            this.linerPanel12.Name = "linerPanel12";
            this.linerPanel12.Size = new System.Drawing.Size(300, 21);
            this.linerPanel12.TabIndex = 4;
            this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel12.UnderlineVisible = false;
            // 
            // lblDetPartsNum
            // 
            this.lblDetPartsNum.AutoSize = true;
            this.linerPanel12.SetHorizontalDock(this.lblDetPartsNum, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblDetPartsNum.Location = new System.Drawing.Point(10, 2);
            this.lblDetPartsNum.Name = "lblDetPartsNum";
            this.lblDetPartsNum.Size = new System.Drawing.Size(23, 16);
            this.lblDetPartsNum.TabIndex = 2;
            this.lblDetPartsNum.Text = "**";
            this.linerPanel12.SetVerticalDock(this.lblDetPartsNum, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel21
            // 
            this.linerPanel12.SetHorizontalDock(this.panel21, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel21.Location = new System.Drawing.Point(0, 0);
            this.panel21.Name = "panel21";
            this.panel21.Size = new System.Drawing.Size(10, 21);
            this.panel21.TabIndex = 4;
            this.linerPanel12.SetVerticalDock(this.panel21, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.Dock = System.Windows.Forms.DockStyle.Top;
            this.label12.Location = new System.Drawing.Point(0, 0);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(55, 16);
            this.label12.TabIndex = 1;
            this.label12.Text = "||品番||";
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(300, 30);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 1;
            this.caption1.TabStop = false;
            this.caption1.Text = "||測定設定詳細||";
            // 
            // mcSelectCtrl
            // 
            this.mcSelectCtrl.AutoSize = true;
            this.mcSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.mcSelectCtrl.CanMultiSelect = true;
            this.mcSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mcSelectCtrl.Location = new System.Drawing.Point(0, 0);
            this.mcSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.mcSelectCtrl.Name = "mcSelectCtrl";
            this.mcSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.mcSelectCtrl.SelectedUpperLimit = int.MaxValue;
            this.mcSelectCtrl.Size = new System.Drawing.Size(238, 75);
            this.mcSelectCtrl.TabIndex = 57;
            this.mcSelectCtrl.Text = "||設備||";
            this.mcSelectCtrl.TitleCheckBoxVisible = false;
            this.mcSelectCtrl.TitleChecked = true;
            this.mcSelectCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_CtlChange);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
            // 
            // topEdit
            // 
            this.topEdit.AutoSize = true;
            this.topEdit.BackColor = System.Drawing.Color.Transparent;
            this.topEdit.Controls.Add(this.btnCancel);
            this.topEdit.Dock = System.Windows.Forms.DockStyle.Left;
            this.topEdit.Header.FontSize = 0F;
            this.topEdit.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.topEdit.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.topEdit.Header.Text = "";
            this.topEdit.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.topEdit.Header.Visible = false;
            this.topEdit.Header.Width = 150;
            this.topEdit.Location = new System.Drawing.Point(605, 2);
            this.topEdit.Name = "topEdit";
            this.topEdit.Size = new System.Drawing.Size(97, 30);
            this.topEdit.TabIndex = 1;
            this.topEdit.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.topEdit.UnderlineVisible = false;
            this.topEdit.Visible = false;
            // 
            // btnCancel
            // 
            this.btnCancel.AutoSize = true;
            this.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.FlatAppearance.BorderSize = 0;
            this.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.topEdit.SetHorizontalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnCancel.Image = Properties.Resources.ArrowLeft;
            this.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnCancel.Location = new System.Drawing.Point(0, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(94, 30);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCancel.TabIndex = 0;
            this.btnCancel.Text = "||一覧へ||";
            this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCancel.UseVisualStyleBackColor = true;
            this.topEdit.SetVerticalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.dgv);
            this.pnlMenu.Controls.Add(this.kmSplitter1);
            this.pnlMenu.Controls.Add(this.pnlDetail);
            this.pnlMenu.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlMenu.Location = new System.Drawing.Point(0, 0);
            this.pnlMenu.Name = "pnlMenu";
            this.pnlMenu.Size = new System.Drawing.Size(916, 696);
            this.pnlMenu.TabIndex = 13;
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmMcName,
            this.clmSettingName,
            this.clmUpdateTime,
            this.clmWorkPartsNo,
            this.clmProcessName,
            this.clmMainPrgNo,
            this.clmToolNo,
            this.clmIsEnabled,
            this.clmDummy});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnly = true;
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 25;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.ShowCellErrors = false;
            this.dgv.ShowCellToolTips = false;
            this.dgv.ShowEditingIcon = false;
            this.dgv.ShowRowErrors = false;
            this.dgv.Size = new System.Drawing.Size(606, 696);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 13;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.List;
            this.dgv.CellMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgv_CellMouseClick);
            this.dgv.CellMouseDoubleClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgv_CellMouseDoubleClick);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // clmMcName
            // 
            this.clmMcName.HeaderText = "||設備名称||";
            this.clmMcName.Name = "clmMcName";
            this.clmMcName.ReadOnly = true;
            this.clmMcName.Width = 200;
            // 
            // clmSettingName
            // 
            this.clmSettingName.HeaderText = "||設定名称||";
            this.clmSettingName.MinimumWidth = 100;
            this.clmSettingName.Name = "clmSettingName";
            this.clmSettingName.ReadOnly = true;
            this.clmSettingName.Width = 200;
            // 
            // clmUpdateTime
            // 
            this.clmUpdateTime.HeaderText = "||設定更新日時||";
            this.clmUpdateTime.MinimumWidth = 80;
            this.clmUpdateTime.Name = "clmUpdateTime";
            this.clmUpdateTime.ReadOnly = true;
            this.clmUpdateTime.Width = 150;
            // 
            // clmWorkPartsNo
            // 
            this.clmWorkPartsNo.HeaderText = "||品番||";
            this.clmWorkPartsNo.MinimumWidth = 80;
            this.clmWorkPartsNo.Name = "clmWorkPartsNo";
            this.clmWorkPartsNo.ReadOnly = true;
            this.clmWorkPartsNo.Width = 200;
            // 
            // clmProcessName
            // 
            this.clmProcessName.HeaderText = "||工程名||";
            this.clmProcessName.MinimumWidth = 80;
            this.clmProcessName.Name = "clmProcessName";
            this.clmProcessName.ReadOnly = true;
            this.clmProcessName.Width = 200;
            // 
            // clmMainPrgNo
            // 
            this.clmMainPrgNo.HeaderText = "||メインプログラム||";
            this.clmMainPrgNo.MinimumWidth = 80;
            this.clmMainPrgNo.Name = "clmMainPrgNo";
            this.clmMainPrgNo.ReadOnly = true;
            // 
            // clmToolNo
            // 
            this.clmToolNo.HeaderText = "||工具番号||";
            this.clmToolNo.MinimumWidth = 80;
            this.clmToolNo.Name = "clmToolNo";
            this.clmToolNo.ReadOnly = true;
            // 
            // clmIsEnabled
            // 
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.clmIsEnabled.DefaultCellStyle = dataGridViewCellStyle1;
            this.clmIsEnabled.HeaderText = "||測定有効||";
            this.clmIsEnabled.MinimumWidth = 70;
            this.clmIsEnabled.Name = "clmIsEnabled";
            this.clmIsEnabled.ReadOnly = true;
            this.clmIsEnabled.Width = 80;
            // 
            // clmDummy
            // 
            this.clmDummy.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmDummy.HeaderText = "";
            this.clmDummy.Name = "clmDummy";
            this.clmDummy.ReadOnly = true;
            this.clmDummy.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmDummy.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // pnlEdit
            // 
            this.pnlEdit.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlEdit.Location = new System.Drawing.Point(0, 0);
            this.pnlEdit.Name = "pnlEdit";
            this.pnlEdit.Size = new System.Drawing.Size(916, 696);
            this.pnlEdit.TabIndex = 14;
            this.pnlEdit.Visible = false;
            // 
            // leftMenu
            // 
            this.leftMenu.AutoSize = true;
            this.leftMenu.BackColor = System.Drawing.Color.Transparent;
            this.leftMenu.Controls.Add(this.mcSelectCtrl);
            this.leftMenu.Dock = System.Windows.Forms.DockStyle.Top;
            this.leftMenu.Location = new System.Drawing.Point(6, 6);
            this.leftMenu.Name = "leftMenu";
            this.leftMenu.Size = new System.Drawing.Size(238, 75);
            this.leftMenu.TabIndex = 58;
            // 
            // pnlProcessInfo
            // 
            this.pnlProcessInfo.AutoSize = true;
            this.pnlProcessInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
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
            this.pnlProcessInfo.Controls.Add(this.caption3);
            this.pnlProcessInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProcessInfo.Location = new System.Drawing.Point(6, 81);
            this.pnlProcessInfo.Name = "pnlProcessInfo";
            this.pnlProcessInfo.Size = new System.Drawing.Size(238, 246);
            this.pnlProcessInfo.TabIndex = 60;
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
            this.linerPanel7.SetHorizontalDock(this.lblMainPgName, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblMainPgName.Location = new System.Drawing.Point(10, 3);
            this.lblMainPgName.Name = "lblMainPgName";
            this.lblMainPgName.Size = new System.Drawing.Size(23, 15);
            this.lblMainPgName.TabIndex = 2;
            this.lblMainPgName.Text = "**";
            this.linerPanel7.SetVerticalDock(this.lblMainPgName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel10
            // 
            this.linerPanel7.SetHorizontalDock(this.panel10, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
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
            this.linerPanel6.SetHorizontalDock(this.lblProcessName, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblProcessName.Location = new System.Drawing.Point(10, 3);
            this.lblProcessName.Name = "lblProcessName";
            this.lblProcessName.Size = new System.Drawing.Size(23, 15);
            this.lblProcessName.TabIndex = 2;
            this.lblProcessName.Text = "**";
            this.linerPanel6.SetVerticalDock(this.lblProcessName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel8
            // 
            this.linerPanel6.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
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
            this.linerPanel3.SetHorizontalDock(this.lblPartsNum, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblPartsNum.Location = new System.Drawing.Point(10, 3);
            this.lblPartsNum.Name = "lblPartsNum";
            this.lblPartsNum.Size = new System.Drawing.Size(23, 15);
            this.lblPartsNum.TabIndex = 2;
            this.lblPartsNum.Text = "**";
            this.linerPanel3.SetVerticalDock(this.lblPartsNum, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel3
            // 
            this.linerPanel3.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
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
            this.linerPanel4.SetHorizontalDock(this.lblEndDate, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblEndDate.Location = new System.Drawing.Point(10, 3);
            this.lblEndDate.Name = "lblEndDate";
            this.lblEndDate.Size = new System.Drawing.Size(23, 15);
            this.lblEndDate.TabIndex = 2;
            this.lblEndDate.Text = "**";
            this.linerPanel4.SetVerticalDock(this.lblEndDate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel2
            // 
            this.linerPanel4.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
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
            this.linerPanel5.SetHorizontalDock(this.kmPictureBox1, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.kmPictureBox1.Image = Properties.Resources.ArrowBottom14B;
            this.kmPictureBox1.Location = new System.Drawing.Point(84, 1);
            this.kmPictureBox1.Name = "kmPictureBox1";
            this.kmPictureBox1.Size = new System.Drawing.Size(14, 14);
            this.kmPictureBox1.TabIndex = 6;
            this.kmPictureBox1.TabStop = false;
            this.linerPanel5.SetVerticalDock(this.kmPictureBox1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel4
            // 
            this.linerPanel5.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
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
            this.linerPanel2.SetHorizontalDock(this.lblStartDate, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.lblStartDate.Location = new System.Drawing.Point(10, 3);
            this.lblStartDate.Name = "lblStartDate";
            this.lblStartDate.Size = new System.Drawing.Size(23, 15);
            this.lblStartDate.TabIndex = 2;
            this.lblStartDate.Text = "**";
            this.linerPanel2.SetVerticalDock(this.lblStartDate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel1
            // 
            this.linerPanel2.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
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
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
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
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 0);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(238, 20);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption3.TabIndex = 0;
            this.caption3.TabStop = false;
            this.caption3.Text = "||対象設備||";
            // 
            // MainForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1176, 734);
            this.ConfigTitle = "||検索条件||";
            this.ConfigToolPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "MainForm";
            this.Text = "||センシングツール設定||";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.MainForm_FormClosing);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.MainForm_FormClosed);
            this.Load += new System.EventHandler(this.MainForm_Load);
            this.Shown += new System.EventHandler(this.MainForm_Shown);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.topMenu.ResumeLayout(false);
            this.topMenu.PerformLayout();
            this.pnlDetail.ResumeLayout(false);
            this.pnlDetail.PerformLayout();
            this.pnlDetProcess.ResumeLayout(false);
            this.pnlDetProcess.PerformLayout();
            this.panel14.ResumeLayout(false);
            this.panel14.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.panel16.ResumeLayout(false);
            this.panel16.PerformLayout();
            this.linerPanel10.ResumeLayout(false);
            this.linerPanel10.PerformLayout();
            this.panel18.ResumeLayout(false);
            this.panel18.PerformLayout();
            this.linerPanel11.ResumeLayout(false);
            this.linerPanel11.PerformLayout();
            this.panel20.ResumeLayout(false);
            this.panel20.PerformLayout();
            this.linerPanel12.ResumeLayout(false);
            this.linerPanel12.PerformLayout();
            this.topEdit.ResumeLayout(false);
            this.topEdit.PerformLayout();
            this.pnlMenu.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.leftMenu.ResumeLayout(false);
            this.leftMenu.PerformLayout();
            this.pnlProcessInfo.ResumeLayout(false);
            this.pnlProcessInfo.PerformLayout();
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

        private Ralvero.Common.UI.LinerPanel topMenu;
        private EvlaTix.KMLib.Controls.KmButton btnCreate;
        private EvlaTix.KMLib.Controls.KmSplitter kmSplitter1;
        private System.Windows.Forms.Panel pnlDetail;
        private EvlaTix.KMLib.Controls.KmButton btnEdit;
        private EvlaTix.KMLib.Controls.KmButton btnDelete;
        private EvlaTix.KMLib.Controls.KmButton btnCopy;
        private EvlaTix.KMV.Controls.CheckableMcSelectCtrl mcSelectCtrl;
        private Ralvero.Common.UI.Editor editor;
        private Ralvero.Common.UI.LinerPanel topEdit;
        private EvlaTix.KMLib.Controls.KmButton btnCancel;
        private System.Windows.Forms.Panel pnlMenu;
        private System.Windows.Forms.Panel pnlEdit;
        private System.Windows.Forms.Panel leftMenu;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private Ralvero.Common.UI.Caption caption1;
        private System.Windows.Forms.Panel pnlProcessInfo;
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
        private Ralvero.Common.UI.Caption caption3;
        private System.Windows.Forms.Panel panel16;
        private Ralvero.Common.UI.LinerPanel linerPanel10;
        private System.Windows.Forms.Label lblDetMainPrgram;
        private System.Windows.Forms.Panel panel17;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Panel panel18;
        private Ralvero.Common.UI.LinerPanel linerPanel11;
        private System.Windows.Forms.Label lblDetProcessName;
        private System.Windows.Forms.Panel panel19;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Panel panel20;
        private Ralvero.Common.UI.LinerPanel linerPanel12;
        private System.Windows.Forms.Panel panel21;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.Label lblDetPartsNum;
        private System.Windows.Forms.Panel pnlDetProcess;
        private Ralvero.Common.UI.MarkdownView markDown;
        private System.Windows.Forms.Panel panel13;
        private System.Windows.Forms.Panel panel14;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Label lblDetToolNo;
        private System.Windows.Forms.Panel panel15;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMcName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmSettingName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmUpdateTime;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmWorkPartsNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmProcessName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMainPrgNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmIsEnabled;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmDummy;
    }
}

namespace EvlaTix.McAccidentStatusPlugin.Forms
{
    partial class McAccident2MainForm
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McAccident2MainForm));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.pnlContent = new System.Windows.Forms.Panel();
            this.ctrlMcAccidentTable = new EvlaTix.McAccidentStatusPlugin.Ctrls.McAccident2TableCtrl();
            this.ctrlMcInfo = new EvlaTix.McAccidentStatusPlugin.Ctrls.McAccident2McInfoCtrl();
            this.pnlHeader = new Ralvero.Common.UI.LinerPanel();
            this.cboMc = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlSep = new System.Windows.Forms.Panel();
            this.pnlMcSearch = new EvlaTix.KMV.Controls.CheckablePanel();
            this.pnlMcSelect = new System.Windows.Forms.Panel();
            this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.labelSelectedMc = new System.Windows.Forms.Label();
            this.pnlStateSearch = new EvlaTix.KMV.Controls.CheckablePanel();
            this.chkRejected = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.chkCompleted = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.chkRepaired = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.chkPaused = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.chkRepairing = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.chkRequested = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.label2 = new System.Windows.Forms.Label();
            this.numMonthsAgo = new Ralvero.Common.UI.NumericBox();
            this.label3 = new System.Windows.Forms.Label();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.btnResetConfig = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.label4 = new System.Windows.Forms.Label();
            this.numAutoRefreshCycle = new Ralvero.Common.UI.NumericBox();
            this.chkAutoRefresh = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.panel11 = new System.Windows.Forms.Panel();
            this.panel31 = new System.Windows.Forms.Panel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.tmrAutoRefresh = new System.Windows.Forms.Timer(this.components);
            this.checkablePanel1 = new EvlaTix.KMV.Controls.CheckablePanel();
            this.pnlConfig.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlContent.SuspendLayout();
            this.pnlHeader.SuspendLayout();
            this.pnlMcSearch.SuspendLayout();
            this.pnlMcSelect.SuspendLayout();
            this.pnlStateSearch.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.checkablePanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.pnlStateSearch);
            this.pnlConfig.Controls.Add(this.pnlMcSearch);
            this.pnlConfig.Controls.Add(this.checkablePanel1);
            this.pnlConfig.Padding = new System.Windows.Forms.Padding(3);
            this.pnlConfig.Size = new System.Drawing.Size(280, 471);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlContent);
            this.pnlMain.Controls.Add(this.pnlSep);
            this.pnlMain.Controls.Add(this.pnlHeader);
            this.pnlMain.Location = new System.Drawing.Point(290, 0);
            this.pnlMain.Size = new System.Drawing.Size(1109, 681);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel1);
            this.pnlConfigTool.Controls.Add(this.linerPanel2);
            this.pnlConfigTool.Controls.Add(this.linerPanel5);
            this.pnlConfigTool.Controls.Add(this.linerPanel6);
            this.pnlConfigTool.Size = new System.Drawing.Size(280, 180);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 681);
            this.pnlBottom.Size = new System.Drawing.Size(1399, 0);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnUpdate);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 91);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel1.Size = new System.Drawing.Size(280, 89);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnUpdate
            // 
            this.btnUpdate.BackColor = System.Drawing.Color.Transparent;
            this.btnUpdate.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnUpdate.Image = null;
            this.btnUpdate.Location = new System.Drawing.Point(60, 19);
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new System.Drawing.Size(160, 50);
            this.btnUpdate.TabIndex = 0;
            this.btnUpdate.Text = "||更新||";
            this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
            // 
            // pnlContent
            // 
            this.pnlContent.Controls.Add(this.ctrlMcAccidentTable);
            this.pnlContent.Controls.Add(this.ctrlMcInfo);
            this.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlContent.Location = new System.Drawing.Point(0, 43);
            this.pnlContent.Name = "pnlContent";
            this.pnlContent.Size = new System.Drawing.Size(1109, 638);
            this.pnlContent.TabIndex = 3;
            // 
            // ctrlMcAccidentTable
            // 
            this.ctrlMcAccidentTable.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlMcAccidentTable.Location = new System.Drawing.Point(0, 60);
            this.ctrlMcAccidentTable.Name = "ctrlMcAccidentTable";
            this.ctrlMcAccidentTable.Size = new System.Drawing.Size(1109, 578);
            this.ctrlMcAccidentTable.TabIndex = 1;
            // 
            // ctrlMcInfo
            // 
            this.ctrlMcInfo.AutoSize = true;
            this.ctrlMcInfo.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlMcInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlMcInfo.IsAllDisplayed = false;
            this.ctrlMcInfo.Location = new System.Drawing.Point(0, 0);
            this.ctrlMcInfo.MinimumSize = new System.Drawing.Size(600, 0);
            this.ctrlMcInfo.Name = "ctrlMcInfo";
            this.ctrlMcInfo.Size = new System.Drawing.Size(1109, 60);
            this.ctrlMcInfo.TabIndex = 0;
            // 
            // pnlHeader
            // 
            this.pnlHeader.Controls.Add(this.cboMc);
            this.pnlHeader.Controls.Add(this.label1);
            this.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHeader.Header.FontSize = 0F;
            this.pnlHeader.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlHeader.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlHeader.Header.Text = "";
            this.pnlHeader.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlHeader.Header.Visible = false;
            this.pnlHeader.Header.Width = 150;
            this.pnlHeader.Location = new System.Drawing.Point(0, 0);
            this.pnlHeader.Name = "pnlHeader";
            this.pnlHeader.Padding = new System.Windows.Forms.Padding(3);
            this.pnlHeader.Size = new System.Drawing.Size(1109, 38);
            this.pnlHeader.TabIndex = 1;
            this.pnlHeader.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlHeader.UnderlineVisible = false;
            // 
            // cboMc
            // 
            this.cboMc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboMc.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.cboMc.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.cboMc.FormattingEnabled = true;
            this.pnlHeader.SetHorizontalDock(this.cboMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboMc.Location = new System.Drawing.Point(97, 8);
            this.cboMc.Margin = new System.Windows.Forms.Padding(3, 0, 0, 3);
            this.cboMc.Name = "cboMc";
            this.cboMc.Size = new System.Drawing.Size(502, 23);
            this.cboMc.TabIndex = 0;
            this.pnlHeader.SetVerticalDock(this.cboMc, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboMc.SelectedValueChanged += new System.EventHandler(this.cboMc_SelectedValueChanged);
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlHeader.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(3, 3);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(94, 32);
            this.label1.TabIndex = 6;
            this.label1.Text = "||表示設備||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.pnlHeader.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // pnlSep
            // 
            this.pnlSep.BackColor = System.Drawing.SystemColors.ControlDark;
            this.pnlSep.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSep.Location = new System.Drawing.Point(0, 38);
            this.pnlSep.Name = "pnlSep";
            this.pnlSep.Size = new System.Drawing.Size(1109, 5);
            this.pnlSep.TabIndex = 7;
            this.pnlSep.Visible = false;
            // 
            // pnlMcSearch
            // 
            this.pnlMcSearch.AutoSize = true;
            this.pnlMcSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMcSearch.Controls.Add(this.pnlMcSelect);
            this.pnlMcSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcSearch.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMcSearch.Location = new System.Drawing.Point(3, 75);
            this.pnlMcSearch.Margin = new System.Windows.Forms.Padding(0);
            this.pnlMcSearch.Name = "pnlMcSearch";
            this.pnlMcSearch.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlMcSearch.Size = new System.Drawing.Size(274, 92);
            this.pnlMcSearch.TabIndex = 79;
            this.pnlMcSearch.Text = "||設備||";
            this.pnlMcSearch.TitleCheckBoxVisible = true;
            this.pnlMcSearch.TitleChecked = true;
            this.pnlMcSearch.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_Change);
            // 
            // pnlMcSelect
            // 
            this.pnlMcSelect.Controls.Add(this.btnMcSelect);
            this.pnlMcSelect.Controls.Add(this.labelSelectedMc);
            this.pnlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcSelect.Location = new System.Drawing.Point(10, 32);
            this.pnlMcSelect.Margin = new System.Windows.Forms.Padding(4);
            this.pnlMcSelect.Name = "pnlMcSelect";
            this.pnlMcSelect.Size = new System.Drawing.Size(264, 60);
            this.pnlMcSelect.TabIndex = 3;
            this.pnlMcSelect.Visible = false;
            // 
            // btnMcSelect
            // 
            this.btnMcSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMcSelect.BackgroundImage")));
            this.btnMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMcSelect.BackgroundSize = 0;
            this.btnMcSelect.DisabledImage = null;
            this.btnMcSelect.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnMcSelect.EnabledImage = null;
            this.btnMcSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnMcSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMcSelect.FlatAppearance.BorderSize = 0;
            this.btnMcSelect.Location = new System.Drawing.Point(104, 30);
            this.btnMcSelect.Margin = new System.Windows.Forms.Padding(4);
            this.btnMcSelect.Name = "btnMcSelect";
            this.btnMcSelect.Size = new System.Drawing.Size(160, 30);
            this.btnMcSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnMcSelect.TabIndex = 0;
            this.btnMcSelect.Text = "||設備選択||";
            this.btnMcSelect.UseVisualStyleBackColor = true;
            this.btnMcSelect.Click += new System.EventHandler(this.btnMcSelect_Click);
            // 
            // labelSelectedMc
            // 
            this.labelSelectedMc.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelSelectedMc.Location = new System.Drawing.Point(0, 0);
            this.labelSelectedMc.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.labelSelectedMc.Name = "labelSelectedMc";
            this.labelSelectedMc.Size = new System.Drawing.Size(264, 30);
            this.labelSelectedMc.TabIndex = 3;
            this.labelSelectedMc.Text = "***";
            this.labelSelectedMc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // pnlStateSearch
            // 
            this.pnlStateSearch.AutoSize = true;
            this.pnlStateSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlStateSearch.Controls.Add(this.chkRejected);
            this.pnlStateSearch.Controls.Add(this.chkCompleted);
            this.pnlStateSearch.Controls.Add(this.chkRepaired);
            this.pnlStateSearch.Controls.Add(this.chkPaused);
            this.pnlStateSearch.Controls.Add(this.chkRepairing);
            this.pnlStateSearch.Controls.Add(this.chkRequested);
            this.pnlStateSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlStateSearch.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlStateSearch.Location = new System.Drawing.Point(3, 167);
            this.pnlStateSearch.Margin = new System.Windows.Forms.Padding(0);
            this.pnlStateSearch.Name = "pnlStateSearch";
            this.pnlStateSearch.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlStateSearch.Size = new System.Drawing.Size(274, 200);
            this.pnlStateSearch.TabIndex = 96;
            this.pnlStateSearch.Text = "||ステータス||";
            this.pnlStateSearch.TitleCheckBoxVisible = true;
            this.pnlStateSearch.TitleChecked = true;
            this.pnlStateSearch.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_Change);
            // 
            // chkRejected
            // 
            this.chkRejected.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkRejected.BackgroundImage")));
            this.chkRejected.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkRejected.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkRejected.FillColor = System.Drawing.Color.Transparent;
            this.chkRejected.FillColor2 = System.Drawing.Color.Transparent;
            this.chkRejected.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkRejected.Location = new System.Drawing.Point(10, 172);
            this.chkRejected.Margin = new System.Windows.Forms.Padding(4);
            this.chkRejected.Name = "chkRejected";
            this.chkRejected.PressColorRate = 80;
            this.chkRejected.Size = new System.Drawing.Size(264, 28);
            this.chkRejected.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkRejected.TabIndex = 15;
            this.chkRejected.Text = "||却下||";
            this.chkRejected.UseVisualStyleBackColor = true;
            this.chkRejected.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // chkCompleted
            // 
            this.chkCompleted.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkCompleted.BackgroundImage")));
            this.chkCompleted.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkCompleted.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkCompleted.FillColor = System.Drawing.Color.Transparent;
            this.chkCompleted.FillColor2 = System.Drawing.Color.Transparent;
            this.chkCompleted.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkCompleted.Location = new System.Drawing.Point(10, 144);
            this.chkCompleted.Margin = new System.Windows.Forms.Padding(4);
            this.chkCompleted.Name = "chkCompleted";
            this.chkCompleted.PressColorRate = 80;
            this.chkCompleted.Size = new System.Drawing.Size(264, 28);
            this.chkCompleted.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkCompleted.TabIndex = 10;
            this.chkCompleted.Text = "||完了||";
            this.chkCompleted.UseVisualStyleBackColor = true;
            this.chkCompleted.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // chkRepaired
            // 
            this.chkRepaired.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkRepaired.BackgroundImage")));
            this.chkRepaired.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkRepaired.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkRepaired.FillColor = System.Drawing.Color.Transparent;
            this.chkRepaired.FillColor2 = System.Drawing.Color.Transparent;
            this.chkRepaired.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkRepaired.Location = new System.Drawing.Point(10, 116);
            this.chkRepaired.Margin = new System.Windows.Forms.Padding(4);
            this.chkRepaired.Name = "chkRepaired";
            this.chkRepaired.PressColorRate = 80;
            this.chkRepaired.Size = new System.Drawing.Size(264, 28);
            this.chkRepaired.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkRepaired.TabIndex = 11;
            this.chkRepaired.Text = "||修理済||";
            this.chkRepaired.UseVisualStyleBackColor = true;
            this.chkRepaired.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // chkPaused
            // 
            this.chkPaused.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkPaused.BackgroundImage")));
            this.chkPaused.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkPaused.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkPaused.FillColor = System.Drawing.Color.Transparent;
            this.chkPaused.FillColor2 = System.Drawing.Color.Transparent;
            this.chkPaused.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkPaused.Location = new System.Drawing.Point(10, 88);
            this.chkPaused.Margin = new System.Windows.Forms.Padding(4);
            this.chkPaused.Name = "chkPaused";
            this.chkPaused.PressColorRate = 80;
            this.chkPaused.Size = new System.Drawing.Size(264, 28);
            this.chkPaused.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkPaused.TabIndex = 12;
            this.chkPaused.Text = "||中断||";
            this.chkPaused.UseVisualStyleBackColor = true;
            this.chkPaused.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // chkRepairing
            // 
            this.chkRepairing.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkRepairing.BackgroundImage")));
            this.chkRepairing.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkRepairing.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkRepairing.FillColor = System.Drawing.Color.Transparent;
            this.chkRepairing.FillColor2 = System.Drawing.Color.Transparent;
            this.chkRepairing.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkRepairing.Location = new System.Drawing.Point(10, 60);
            this.chkRepairing.Margin = new System.Windows.Forms.Padding(4);
            this.chkRepairing.Name = "chkRepairing";
            this.chkRepairing.PressColorRate = 80;
            this.chkRepairing.Size = new System.Drawing.Size(264, 28);
            this.chkRepairing.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkRepairing.TabIndex = 13;
            this.chkRepairing.Text = "||修理中||";
            this.chkRepairing.UseVisualStyleBackColor = true;
            this.chkRepairing.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // chkRequested
            // 
            this.chkRequested.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkRequested.BackgroundImage")));
            this.chkRequested.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkRequested.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkRequested.FillColor = System.Drawing.Color.Transparent;
            this.chkRequested.FillColor2 = System.Drawing.Color.Transparent;
            this.chkRequested.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkRequested.Location = new System.Drawing.Point(10, 32);
            this.chkRequested.Margin = new System.Windows.Forms.Padding(4);
            this.chkRequested.Name = "chkRequested";
            this.chkRequested.PressColorRate = 80;
            this.chkRequested.Size = new System.Drawing.Size(264, 28);
            this.chkRequested.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkRequested.TabIndex = 9;
            this.chkRequested.Text = "||依頼||";
            this.chkRequested.UseVisualStyleBackColor = true;
            this.chkRequested.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.label2);
            this.linerPanel4.Controls.Add(this.numMonthsAgo);
            this.linerPanel4.Controls.Add(this.label3);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = true;
            this.linerPanel4.Header.Width = 0;
            this.linerPanel4.Location = new System.Drawing.Point(10, 32);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(264, 40);
            this.linerPanel4.TabIndex = 17;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.linerPanel4.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(133, 13);
            this.label2.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(47, 15);
            this.label2.TabIndex = 3;
            this.label2.Text = "||ヵ月||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // numMonthsAgo
            // 
            this.linerPanel4.SetHorizontalDock(this.numMonthsAgo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numMonthsAgo.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numMonthsAgo.Location = new System.Drawing.Point(53, 9);
            this.numMonthsAgo.Name = "numMonthsAgo";
            this.numMonthsAgo.Size = new System.Drawing.Size(80, 22);
            this.numMonthsAgo.TabIndex = 16;
            this.numMonthsAgo.Text = "0";
            this.numMonthsAgo.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.linerPanel4.SetVerticalDock(this.numMonthsAgo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numMonthsAgo.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.linerPanel4.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(0, 13);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(53, 15);
            this.label3.TabIndex = 17;
            this.label3.Text = "||過去||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.btnResetConfig);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 0);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(280, 45);
            this.linerPanel6.TabIndex = 6;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // btnResetConfig
            // 
            this.btnResetConfig.AutoSize = true;
            this.btnResetConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnResetConfig.BackgroundImage")));
            this.btnResetConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnResetConfig.BackgroundSize = 0;
            this.btnResetConfig.DisabledImage = null;
            this.btnResetConfig.EnabledImage = null;
            this.btnResetConfig.FillColor = System.Drawing.Color.Transparent;
            this.btnResetConfig.FillColor2 = System.Drawing.Color.Transparent;
            this.btnResetConfig.FlatAppearance.BorderSize = 0;
            this.btnResetConfig.Font = new System.Drawing.Font("Microsoft Sans Serif", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.linerPanel6.SetHorizontalDock(this.btnResetConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnResetConfig.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnResetConfig.Location = new System.Drawing.Point(75, 6);
            this.btnResetConfig.Margin = new System.Windows.Forms.Padding(4);
            this.btnResetConfig.Name = "btnResetConfig";
            this.btnResetConfig.Size = new System.Drawing.Size(130, 33);
            this.btnResetConfig.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnResetConfig.TabIndex = 18;
            this.btnResetConfig.Text = "||条件クリア||";
            this.btnResetConfig.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnResetConfig.UseVisualStyleBackColor = true;
            this.linerPanel6.SetVerticalDock(this.btnResetConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnResetConfig.Click += new System.EventHandler(this.btnResetConfig_Click);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.linerPanel3);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = true;
            this.linerPanel2.Header.Width = 10;
            this.linerPanel2.Location = new System.Drawing.Point(0, 46);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(280, 45);
            this.linerPanel2.TabIndex = 18;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // linerPanel3
            // 
            this.linerPanel3.AutoSize = true;
            this.linerPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel3.Controls.Add(this.label4);
            this.linerPanel3.Controls.Add(this.numAutoRefreshCycle);
            this.linerPanel3.Controls.Add(this.chkAutoRefresh);
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel2.SetHorizontalDock(this.linerPanel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.linerPanel3.Location = new System.Drawing.Point(39, 6);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel3.Size = new System.Drawing.Size(213, 33);
            this.linerPanel3.TabIndex = 20;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            this.linerPanel2.SetVerticalDock(this.linerPanel3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(153, 9);
            this.label4.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(53, 15);
            this.label4.TabIndex = 3;
            this.label4.Text = "||分毎||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // numAutoRefreshCycle
            // 
            this.numAutoRefreshCycle.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.numAutoRefreshCycle, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numAutoRefreshCycle.Increment = new decimal(new int[] { 0, 0, 0, 0 });
            this.numAutoRefreshCycle.Location = new System.Drawing.Point(105, 5);
            this.numAutoRefreshCycle.Name = "numAutoRefreshCycle";
            this.numAutoRefreshCycle.Size = new System.Drawing.Size(48, 22);
            this.numAutoRefreshCycle.TabIndex = 16;
            this.numAutoRefreshCycle.Text = "0";
            this.numAutoRefreshCycle.Value = new decimal(new int[] { 0, 0, 0, 0 });
            this.linerPanel3.SetVerticalDock(this.numAutoRefreshCycle, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numAutoRefreshCycle.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // chkAutoRefresh
            // 
            this.chkAutoRefresh.AutoSize = true;
            this.chkAutoRefresh.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkAutoRefresh.BackgroundImage")));
            this.chkAutoRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkAutoRefresh.FillColor = System.Drawing.Color.Transparent;
            this.chkAutoRefresh.FillColor2 = System.Drawing.Color.Transparent;
            this.chkAutoRefresh.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.linerPanel3.SetHorizontalDock(this.chkAutoRefresh, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chkAutoRefresh.Location = new System.Drawing.Point(3, 3);
            this.chkAutoRefresh.Margin = new System.Windows.Forms.Padding(4);
            this.chkAutoRefresh.Name = "chkAutoRefresh";
            this.chkAutoRefresh.PressColorRate = 80;
            this.chkAutoRefresh.Size = new System.Drawing.Size(102, 27);
            this.chkAutoRefresh.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkAutoRefresh.TabIndex = 19;
            this.chkAutoRefresh.Text = "||自動更新||";
            this.chkAutoRefresh.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.chkAutoRefresh, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.chkAutoRefresh.CheckedChanged += new System.EventHandler(this.chkAutoRefresh_CheckedChanged);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.panel11);
            this.linerPanel5.Controls.Add(this.panel31);
            this.linerPanel5.Controls.Add(this.panel1);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 45);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(280, 1);
            this.linerPanel5.TabIndex = 19;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // panel11
            // 
            this.panel11.BackColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.SetHorizontalDock(this.panel11, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel11.Location = new System.Drawing.Point(10, 0);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(260, 1);
            this.panel11.TabIndex = 0;
            this.linerPanel5.SetVerticalDock(this.panel11, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel31
            // 
            this.linerPanel5.SetHorizontalDock(this.panel31, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel31.Location = new System.Drawing.Point(270, 0);
            this.panel31.Name = "panel31";
            this.panel31.Size = new System.Drawing.Size(10, 1);
            this.panel31.TabIndex = 0;
            this.linerPanel5.SetVerticalDock(this.panel31, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel1
            // 
            this.linerPanel5.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 1);
            this.panel1.TabIndex = 0;
            this.linerPanel5.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // tmrAutoRefresh
            // 
            this.tmrAutoRefresh.Tick += new System.EventHandler(this.tmrAutoRefresh_Tick);
            // 
            // checkablePanel1
            // 
            this.checkablePanel1.AutoSize = true;
            this.checkablePanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.checkablePanel1.Controls.Add(this.linerPanel4);
            this.checkablePanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.checkablePanel1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.checkablePanel1.Location = new System.Drawing.Point(3, 3);
            this.checkablePanel1.Margin = new System.Windows.Forms.Padding(0);
            this.checkablePanel1.Name = "checkablePanel1";
            this.checkablePanel1.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.checkablePanel1.Size = new System.Drawing.Size(274, 72);
            this.checkablePanel1.TabIndex = 98;
            this.checkablePanel1.Text = "||期間||";
            this.checkablePanel1.TitleCheckBoxVisible = false;
            this.checkablePanel1.TitleChecked = true;
            // 
            // McAccident2MainForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1399, 681);
            this.ConfigPanelWidth = 280;
            this.ConfigTitle = "||検索条件||";
            this.ConfigToolPanelHeight = 180;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "McAccident2MainForm";
            this.Text = "||故障・修理状況||";
            this.ToolPanelVisible = false;
            this.Load += new System.EventHandler(this.McAccident2MainForm_Load);
            this.Shown += new System.EventHandler(this.McAccident2MainForm_Shown);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.pnlContent.ResumeLayout(false);
            this.pnlContent.PerformLayout();
            this.pnlHeader.ResumeLayout(false);
            this.pnlMcSearch.ResumeLayout(false);
            this.pnlMcSearch.PerformLayout();
            this.pnlMcSelect.ResumeLayout(false);
            this.pnlStateSearch.ResumeLayout(false);
            this.pnlStateSearch.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel6.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel5.ResumeLayout(false);
            this.checkablePanel1.ResumeLayout(false);
            this.checkablePanel1.PerformLayout();
            this.ResumeLayout(false);
        }

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.PrimaryButton btnUpdate;
        private System.Windows.Forms.Panel pnlContent;
        private Ralvero.Common.UI.LinerPanel pnlHeader;
        private System.Windows.Forms.ComboBox cboMc;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.Editor editor;
        private EvlaTix.McAccidentStatusPlugin.Ctrls.McAccident2McInfoCtrl ctrlMcInfo;
        private System.Windows.Forms.Panel pnlSep;
        private EvlaTix.McAccidentStatusPlugin.Ctrls.McAccident2TableCtrl ctrlMcAccidentTable;
        private EvlaTix.KMV.Controls.CheckablePanel pnlMcSearch;
        private System.Windows.Forms.Panel pnlMcSelect;
        private EvlaTix.KMLib.Controls.KmButton btnMcSelect;
        private System.Windows.Forms.Label labelSelectedMc;
        private EvlaTix.KMV.Controls.CheckablePanel pnlStateSearch;
        private EvlaTix.KMLib.Controls.KmCheckBox chkRejected;
        private EvlaTix.KMLib.Controls.KmCheckBox chkCompleted;
        private EvlaTix.KMLib.Controls.KmCheckBox chkRepaired;
        private EvlaTix.KMLib.Controls.KmCheckBox chkPaused;
        private EvlaTix.KMLib.Controls.KmCheckBox chkRepairing;
        private EvlaTix.KMLib.Controls.KmCheckBox chkRequested;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.NumericBox numMonthsAgo;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Label label3;
        private Ralvero.Common.UI.LinerPanel linerPanel6;
        private EvlaTix.KMLib.Controls.KmButton btnResetConfig;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.NumericBox numAutoRefreshCycle;
        private EvlaTix.KMLib.Controls.KmCheckBox chkAutoRefresh;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private System.Windows.Forms.Panel panel11;
        private System.Windows.Forms.Panel panel31;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Timer tmrAutoRefresh;
        private EvlaTix.KMV.Controls.CheckablePanel checkablePanel1;
    }
}

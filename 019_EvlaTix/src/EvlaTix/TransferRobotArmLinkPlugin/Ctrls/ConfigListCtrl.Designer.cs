namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls
{
    partial class ConfigListCtrl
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
            var dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            var sortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ConfigListCtrl));
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmConfigName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmConfigEnabled = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLastUpdateDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmFactory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmBuilding = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLineName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmRobotName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmRobotState = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmConnectMcCount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMcLinkActEnabled = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmEmpty = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.pnlConfigInfo = new System.Windows.Forms.Panel();
            this.pnlConfigDet = new System.Windows.Forms.Panel();
            this.ctrlDet = new EvlaTix.TransferRobotArmLinkPlugin.Ctrls.ConfigDetCtrl();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.panel2 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnDelete = new EvlaTix.KMLib.Controls.KmButton();
            this.panel7 = new System.Windows.Forms.Panel();
            this.btnRobotControl = new EvlaTix.KMLib.Controls.KmButton();
            this.panel6 = new System.Windows.Forms.Panel();
            this.btnConfigEnable = new EvlaTix.KMLib.Controls.KmButton();
            this.panel8 = new System.Windows.Forms.Panel();
            this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
            this.panel5 = new System.Windows.Forms.Panel();
            this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnNewConfig = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1.SuspendLayout();
            this.panel4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.pnlConfigInfo.SuspendLayout();
            this.pnlConfigDet.SuspendLayout();
            this.panel2.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.panel4);
            this.panel1.Controls.Add(this.kmSplitter1);
            this.panel1.Controls.Add(this.pnlConfigInfo);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 50);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1006, 640);
            this.panel1.TabIndex = 0;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.dgv);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(696, 640);
            this.panel4.TabIndex = 2;
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeColumns = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmConfigName,
            this.clmConfigEnabled,
            this.clmLastUpdateDate,
            this.clmFactory,
            this.clmBuilding,
            this.clmLineName,
            this.clmRobotName,
            this.clmRobotState,
            this.clmConnectMcCount,
            this.clmMcLinkActEnabled,
            this.clmEmpty});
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
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.dgv.RowTemplate.Height = 25;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.Size = new System.Drawing.Size(696, 640);
            sortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = sortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Office2013_Blue;
            this.dgv.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellDoubleClick);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // clmConfigName
            // 
            this.clmConfigName.HeaderText = "||設定名||";
            this.clmConfigName.Name = "clmConfigName";
            this.clmConfigName.ReadOnly = true;
            // 
            // clmConfigEnabled
            // 
            this.clmConfigEnabled.HeaderText = "||設定有効||";
            this.clmConfigEnabled.Name = "clmConfigEnabled";
            this.clmConfigEnabled.ReadOnly = true;
            // 
            // clmLastUpdateDate
            // 
            this.clmLastUpdateDate.HeaderText = "||最終更新日時||";
            this.clmLastUpdateDate.Name = "clmLastUpdateDate";
            this.clmLastUpdateDate.ReadOnly = true;
            // 
            // clmFactory
            // 
            this.clmFactory.HeaderText = "||工場||";
            this.clmFactory.Name = "clmFactory";
            this.clmFactory.ReadOnly = true;
            // 
            // clmBuilding
            // 
            this.clmBuilding.HeaderText = "||建屋||";
            this.clmBuilding.Name = "clmBuilding";
            this.clmBuilding.ReadOnly = true;
            // 
            // clmLineName
            // 
            this.clmLineName.HeaderText = "||ライン名||";
            this.clmLineName.Name = "clmLineName";
            this.clmLineName.ReadOnly = true;
            // 
            // clmRobotName
            // 
            this.clmRobotName.HeaderText = "||ロボット名||";
            this.clmRobotName.Name = "clmRobotName";
            this.clmRobotName.ReadOnly = true;
            // 
            // clmRobotState
            // 
            this.clmRobotState.HeaderText = "||ロボット状態||";
            this.clmRobotState.MinimumWidth = 200;
            this.clmRobotState.Name = "clmRobotState";
            this.clmRobotState.ReadOnly = true;
            this.clmRobotState.Width = 200;
            // 
            // clmConnectMcCount
            // 
            this.clmConnectMcCount.HeaderText = "||対象設備数||";
            this.clmConnectMcCount.Name = "clmConnectMcCount";
            this.clmConnectMcCount.ReadOnly = true;
            // 
            // clmMcLinkActEnabled
            // 
            this.clmMcLinkActEnabled.HeaderText = "||設備間連携||";
            this.clmMcLinkActEnabled.Name = "clmMcLinkActEnabled";
            this.clmMcLinkActEnabled.ReadOnly = true;
            // 
            // clmEmpty
            // 
            this.clmEmpty.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmEmpty.HeaderText = "";
            this.clmEmpty.MinimumWidth = 2;
            this.clmEmpty.Name = "clmEmpty";
            this.clmEmpty.ReadOnly = true;
            this.clmEmpty.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // kmSplitter1
            // 
            this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter1.BackgroundImage")));
            this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter1.CanExpand = true;
            this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Right;
            this.kmSplitter1.Location = new System.Drawing.Point(696, 0);
            this.kmSplitter1.MinSize = 0;
            this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter1.Name = "kmSplitter1";
            this.kmSplitter1.Size = new System.Drawing.Size(10, 640);
            this.kmSplitter1.TabIndex = 1;
            this.kmSplitter1.TabStop = false;
            // 
            // pnlConfigInfo
            // 
            this.pnlConfigInfo.Controls.Add(this.pnlConfigDet);
            this.pnlConfigInfo.Controls.Add(this.caption1);
            this.pnlConfigInfo.Dock = System.Windows.Forms.DockStyle.Right;
            this.pnlConfigInfo.Location = new System.Drawing.Point(706, 0);
            this.pnlConfigInfo.Name = "pnlConfigInfo";
            this.pnlConfigInfo.Size = new System.Drawing.Size(300, 640);
            this.pnlConfigInfo.TabIndex = 0;
            // 
            // pnlConfigDet
            // 
            this.pnlConfigDet.AutoScroll = true;
            this.pnlConfigDet.Controls.Add(this.ctrlDet);
            this.pnlConfigDet.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlConfigDet.Location = new System.Drawing.Point(0, 30);
            this.pnlConfigDet.Name = "pnlConfigDet";
            this.pnlConfigDet.Size = new System.Drawing.Size(300, 610);
            this.pnlConfigDet.TabIndex = 2;
            // 
            // ctrlDet
            // 
            this.ctrlDet.AutoSize = true;
            this.ctrlDet.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlDet.CurrentInfoConfig = null;
            this.ctrlDet.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlDet.Location = new System.Drawing.Point(0, 0);
            this.ctrlDet.Name = "ctrlDet";
            this.ctrlDet.Size = new System.Drawing.Size(300, 360);
            this.ctrlDet.TabIndex = 1;
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(300, 30);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||設定詳細||";
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.linerPanel1);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(1006, 50);
            this.panel2.TabIndex = 0;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnDelete);
            this.linerPanel1.Controls.Add(this.panel7);
            this.linerPanel1.Controls.Add(this.btnRobotControl);
            this.linerPanel1.Controls.Add(this.panel6);
            this.linerPanel1.Controls.Add(this.btnConfigEnable);
            this.linerPanel1.Controls.Add(this.panel8);
            this.linerPanel1.Controls.Add(this.btnEdit);
            this.linerPanel1.Controls.Add(this.panel5);
            this.linerPanel1.Controls.Add(this.btnMcSelect);
            this.linerPanel1.Controls.Add(this.panel3);
            this.linerPanel1.Controls.Add(this.btnNewConfig);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel1.Size = new System.Drawing.Size(1006, 50);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnDelete
            // 
            this.btnDelete.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDelete.BackgroundImage")));
            this.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDelete.BackgroundSize = 0;
            this.btnDelete.DisabledImage = null;
            this.btnDelete.EnabledImage = null;
            this.btnDelete.FillColor = System.Drawing.Color.Transparent;
            this.btnDelete.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnDelete.Location = new System.Drawing.Point(663, 3);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(120, 44);
            this.btnDelete.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnDelete.TabIndex = 8;
            this.btnDelete.Text = "||設定削除||";
            this.btnDelete.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // panel7
            // 
            this.linerPanel1.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel7.Location = new System.Drawing.Point(643, 3);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(20, 44);
            this.panel7.TabIndex = 7;
            this.linerPanel1.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnRobotControl
            // 
            this.btnRobotControl.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRobotControl.BackgroundImage")));
            this.btnRobotControl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRobotControl.BackgroundSize = 0;
            this.btnRobotControl.DisabledImage = null;
            this.btnRobotControl.EnabledImage = null;
            this.btnRobotControl.FillColor = System.Drawing.Color.Transparent;
            this.btnRobotControl.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnRobotControl, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnRobotControl.Location = new System.Drawing.Point(523, 3);
            this.btnRobotControl.Name = "btnRobotControl";
            this.btnRobotControl.Size = new System.Drawing.Size(120, 44);
            this.btnRobotControl.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnRobotControl.TabIndex = 6;
            this.btnRobotControl.Text = "||ロボット\r\n制御||";
            this.btnRobotControl.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnRobotControl, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnRobotControl.Click += new System.EventHandler(this.btnRobotControl_Click);
            // 
            // panel6
            // 
            this.linerPanel1.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel6.Location = new System.Drawing.Point(513, 3);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(10, 44);
            this.panel6.TabIndex = 5;
            this.linerPanel1.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnConfigEnable
            // 
            this.btnConfigEnable.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnConfigEnable.BackgroundImage")));
            this.btnConfigEnable.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnConfigEnable.BackgroundSize = 0;
            this.btnConfigEnable.DisabledImage = null;
            this.btnConfigEnable.EnabledImage = null;
            this.btnConfigEnable.FillColor = System.Drawing.Color.Transparent;
            this.btnConfigEnable.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnConfigEnable, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnConfigEnable.Location = new System.Drawing.Point(393, 3);
            this.btnConfigEnable.Name = "btnConfigEnable";
            this.btnConfigEnable.Size = new System.Drawing.Size(120, 44);
            this.btnConfigEnable.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnConfigEnable.TabIndex = 4;
            this.btnConfigEnable.Text = "||設定\r\n有効/無効||";
            this.btnConfigEnable.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnConfigEnable, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnConfigEnable.Click += new System.EventHandler(this.btnConfigEnable_Click);
            // 
            // panel8
            // 
            this.linerPanel1.SetHorizontalDock(this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel8.Location = new System.Drawing.Point(383, 3);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(10, 44);
            this.panel8.TabIndex = 10;
            this.linerPanel1.SetVerticalDock(this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnEdit
            // 
            this.btnEdit.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEdit.BackgroundImage")));
            this.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEdit.BackgroundSize = 0;
            this.btnEdit.DisabledImage = null;
            this.btnEdit.EnabledImage = null;
            this.btnEdit.FillColor = System.Drawing.Color.Transparent;
            this.btnEdit.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEdit.Location = new System.Drawing.Point(263, 3);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new System.Drawing.Size(120, 44);
            this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnEdit.TabIndex = 2;
            this.btnEdit.Text = "||編集||";
            this.btnEdit.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
            // 
            // panel5
            // 
            this.linerPanel1.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel5.Location = new System.Drawing.Point(253, 3);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(10, 44);
            this.panel5.TabIndex = 3;
            this.linerPanel1.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnMcSelect
            // 
            this.btnMcSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMcSelect.BackgroundImage")));
            this.btnMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMcSelect.BackgroundSize = 0;
            this.btnMcSelect.DisabledImage = null;
            this.btnMcSelect.EnabledImage = null;
            this.btnMcSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnMcSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnMcSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnMcSelect.Location = new System.Drawing.Point(133, 3);
            this.btnMcSelect.Name = "btnMcSelect";
            this.btnMcSelect.Size = new System.Drawing.Size(120, 44);
            this.btnMcSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnMcSelect.TabIndex = 9;
            this.btnMcSelect.Text = "||対象設備変更||";
            this.btnMcSelect.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnMcSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnMcSelect.Click += new System.EventHandler(this.btnTargetMcEdit_Click);
            // 
            // panel3
            // 
            this.linerPanel1.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(123, 3);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(10, 44);
            this.panel3.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnNewConfig
            // 
            this.btnNewConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNewConfig.BackgroundImage")));
            this.btnNewConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnNewConfig.BackgroundSize = 0;
            this.btnNewConfig.DisabledImage = null;
            this.btnNewConfig.EnabledImage = null;
            this.btnNewConfig.FillColor = System.Drawing.Color.Transparent;
            this.btnNewConfig.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnNewConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnNewConfig.Location = new System.Drawing.Point(3, 3);
            this.btnNewConfig.Name = "btnNewConfig";
            this.btnNewConfig.Size = new System.Drawing.Size(120, 44);
            this.btnNewConfig.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnNewConfig.TabIndex = 0;
            this.btnNewConfig.Text = "||新規作成||";
            this.btnNewConfig.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnNewConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnNewConfig.Click += new System.EventHandler(this.btnNewConfig_Click);
            // 
            // ConfigListCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.panel2);
            this.Name = "ConfigListCtrl";
            this.Size = new System.Drawing.Size(1006, 690);
            this.panel1.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.pnlConfigInfo.ResumeLayout(false);
            this.pnlConfigDet.ResumeLayout(false);
            this.pnlConfigDet.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel4;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private EvlaTix.KMLib.Controls.KmSplitter kmSplitter1;
        private System.Windows.Forms.Panel pnlConfigInfo;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.KmButton btnDelete;
        private System.Windows.Forms.Panel panel7;
        private EvlaTix.KMLib.Controls.KmButton btnRobotControl;
        private System.Windows.Forms.Panel panel6;
        private EvlaTix.KMLib.Controls.KmButton btnConfigEnable;
        private System.Windows.Forms.Panel panel5;
        private EvlaTix.KMLib.Controls.KmButton btnEdit;
        private System.Windows.Forms.Panel panel3;
        private EvlaTix.KMLib.Controls.KmButton btnNewConfig;
        private Ralvero.Common.UI.Caption caption1;
        private System.Windows.Forms.Panel pnlConfigDet;
        private ConfigDetCtrl ctrlDet;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmConfigName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmConfigEnabled;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLastUpdateDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmFactory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmBuilding;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLineName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmRobotName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmRobotState;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmConnectMcCount;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMcLinkActEnabled;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmEmpty;
        private System.Windows.Forms.Panel panel8;
        private EvlaTix.KMLib.Controls.KmButton btnMcSelect;

    }
}

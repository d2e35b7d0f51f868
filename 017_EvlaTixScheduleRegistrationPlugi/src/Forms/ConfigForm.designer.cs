using Common = Ralvero.Common;

namespace EvlaTix.ScheduleRegistrationPlugin.Forms
{
    partial class ConfigForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定します。それ以外の場合は false を指定します。</param>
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
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ConfigForm));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.bolEnabled = new Ralvero.Common.UI.BoolBox();
            this.label2 = new System.Windows.Forms.Label();
            this.pnlConfig = new System.Windows.Forms.Panel();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.dgvMcStr = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmFactory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmBuilding = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLine = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMcName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMcStr = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panel2 = new System.Windows.Forms.Panel();
            this.label7 = new System.Windows.Forms.Label();
            this.label8 = new System.Windows.Forms.Label();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.lblMcCount = new System.Windows.Forms.Label();
            this.panel4 = new System.Windows.Forms.Panel();
            this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.label5 = new System.Windows.Forms.Label();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.dgvClmConfig = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmClmName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmClmNo = new Ralvero.Common.UI.DataGridViewNumericColumn();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label4 = new System.Windows.Forms.Label();
            this.label9 = new System.Windows.Forms.Label();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.btnSelectFolder = new EvlaTix.KMLib.Controls.KmButton();
            this.txtTargetPath = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.btnHistory = new EvlaTix.KMLib.Controls.KmButton();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.pnlConfig.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvMcStr)).BeginInit();
            this.panel2.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvClmConfig)).BeginInit();
            this.panel3.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.linerPanel5);
            this.pnlMenu.Controls.Add(this.linerPanel1);
            this.pnlMenu.Location = new System.Drawing.Point(0, 637);
            this.pnlMenu.Size = new System.Drawing.Size(711, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlConfig);
            this.pnlMain.Controls.Add(this.linerPanel2);
            this.pnlMain.Controls.Add(this.label1);
            this.pnlMain.Padding = new System.Windows.Forms.Padding(3);
            this.pnlMain.Size = new System.Drawing.Size(711, 629);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnOk);
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Controls.Add(this.btnCancel);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(461, 2);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(248, 36);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DisabledImage = null;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnOk, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnOk.Location = new System.Drawing.Point(16, 0);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(111, 36);
            this.btnOk.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnOk.TabIndex = 0;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnOk, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // panel1
            // 
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel1.Location = new System.Drawing.Point(127, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 36);
            this.panel1.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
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
            this.linerPanel1.SetHorizontalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnCancel.Location = new System.Drawing.Point(137, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(111, 36);
            this.btnCancel.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnCancel.TabIndex = 1;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Location = new System.Drawing.Point(3, 3);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(705, 45);
            this.label1.TabIndex = 0;
            this.label1.Text = "||スケジューラーから出力されるCSVを対象設備でフィルターし定期的に取り込みます。||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.bolEnabled);
            this.linerPanel2.Controls.Add(this.label2);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(3, 48);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(705, 40);
            this.linerPanel2.TabIndex = 1;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // bolEnabled
            // 
            this.bolEnabled.FalseText = "||無効||";
            this.linerPanel2.SetHorizontalDock(this.bolEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolEnabled.IsVertical = false;
            this.bolEnabled.Location = new System.Drawing.Point(200, 0);
            this.bolEnabled.Name = "bolEnabled";
            this.bolEnabled.ReversArrange = false;
            this.bolEnabled.Size = new System.Drawing.Size(248, 40);
            this.bolEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.OnOff;
            this.bolEnabled.TabIndex = 1;
            this.bolEnabled.TrueText = "||有効||";
            this.bolEnabled.Value = true;
            this.linerPanel2.SetVerticalDock(this.bolEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.bolEnabled.ValueChanged += new System.EventHandler(this.ctrl_change);
            // 
            // label2
            // 
            this.linerPanel2.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(200, 40);
            this.label2.TabIndex = 0;
            this.label2.Text = "||取り込み||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlConfig
            // 
            this.pnlConfig.AutoSize = true;
            this.pnlConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlConfig.Controls.Add(this.linerPanel7);
            this.pnlConfig.Controls.Add(this.linerPanel6);
            this.pnlConfig.Controls.Add(this.caption1);
            this.pnlConfig.Controls.Add(this.linerPanel4);
            this.pnlConfig.Controls.Add(this.linerPanel3);
            this.pnlConfig.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlConfig.Location = new System.Drawing.Point(3, 88);
            this.pnlConfig.Name = "pnlConfig";
            this.pnlConfig.Size = new System.Drawing.Size(705, 538);
            this.pnlConfig.TabIndex = 2;
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.dgvMcStr);
            this.linerPanel7.Controls.Add(this.panel2);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 233);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(705, 305);
            this.linerPanel7.TabIndex = 5;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // dgvMcStr
            // 
            this.dgvMcStr.AllowUserToAddRows = false;
            this.dgvMcStr.AllowUserToDeleteRows = false;
            this.dgvMcStr.AllowUserToResizeColumns = false;
            this.dgvMcStr.AllowUserToResizeRows = false;
            this.dgvMcStr.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvMcStr.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvMcStr.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvMcStr.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmFactory,
            this.clmBuilding,
            this.clmLine,
            this.clmMcName,
            this.clmMcStr});
            this.dgvMcStr.DoubleBuffered = true;
            this.dgvMcStr.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dgvMcStr.HideSelection = false;
            this.linerPanel7.SetHorizontalDock(this.dgvMcStr, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.dgvMcStr.Location = new System.Drawing.Point(200, 0);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvMcStr.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvMcStr.MultiSelect = false;
            this.dgvMcStr.Name = "dgvMcStr";
            this.dgvMcStr.ReadOnlyCellSkip = false;
            this.dgvMcStr.RowHeadersVisible = false;
            this.dgvMcStr.RowTemplate.Height = 25;
            this.dgvMcStr.Size = new System.Drawing.Size(470, 305);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvMcStr.SortOption = dataGridViewSortOption1;
            this.dgvMcStr.TabIndex = 2;
            this.dgvMcStr.UseEditMenu = false;
            this.linerPanel7.SetVerticalDock(this.dgvMcStr, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.dgvMcStr.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Exchange;
            this.dgvMcStr.CellEndEdit += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellEndEdit);
            // 
            // clmFactory
            // 
            this.clmFactory.HeaderText = "||工場||";
            this.clmFactory.Name = "clmFactory";
            this.clmFactory.ReadOnly = true;
            this.clmFactory.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmFactory.Width = 80;
            // 
            // clmBuilding
            // 
            this.clmBuilding.HeaderText = "||建屋||";
            this.clmBuilding.Name = "clmBuilding";
            this.clmBuilding.ReadOnly = true;
            this.clmBuilding.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmBuilding.Width = 80;
            // 
            // clmLine
            // 
            this.clmLine.HeaderText = "||ライン||";
            this.clmLine.Name = "clmLine";
            this.clmLine.ReadOnly = true;
            this.clmLine.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmLine.Width = 80;
            // 
            // clmMcName
            // 
            this.clmMcName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmMcName.HeaderText = "||設備名||";
            this.clmMcName.Name = "clmMcName";
            this.clmMcName.ReadOnly = true;
            this.clmMcName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmMcStr
            // 
            this.clmMcStr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmMcStr.HeaderText = "||対応文字列||";
            this.clmMcStr.Name = "clmMcStr";
            this.clmMcStr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // panel2
            // 
            this.panel2.AutoSize = true;
            this.panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel2.Controls.Add(this.label7);
            this.panel2.Controls.Add(this.label8);
            this.linerPanel7.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(0, 112);
            this.panel2.MinimumSize = new System.Drawing.Size(200, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(200, 80);
            this.panel2.TabIndex = 6;
            this.linerPanel7.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label7
            // 
            this.label7.Dock = System.Windows.Forms.DockStyle.Top;
            this.label7.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label7.Location = new System.Drawing.Point(0, 45);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(200, 35);
            this.label7.TabIndex = 1;
            this.label7.Text = "||*CSV内の設備列と一致させる文字を入力してください||";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label8
            // 
            this.label8.Dock = System.Windows.Forms.DockStyle.Top;
            this.label8.Location = new System.Drawing.Point(0, 0);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(200, 45);
            this.label8.TabIndex = 0;
            this.label8.Text = "||設備対応文字||";
            this.label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.lblMcCount);
            this.linerPanel6.Controls.Add(this.panel4);
            this.linerPanel6.Controls.Add(this.btnMcSelect);
            this.linerPanel6.Controls.Add(this.label5);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = false;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 193);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(705, 40);
            this.linerPanel6.TabIndex = 4;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // lblMcCount
            // 
            this.lblMcCount.AutoSize = true;
            this.linerPanel6.SetHorizontalDock(this.lblMcCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblMcCount.Location = new System.Drawing.Point(345, 12);
            this.lblMcCount.Name = "lblMcCount";
            this.lblMcCount.Size = new System.Drawing.Size(31, 16);
            this.lblMcCount.TabIndex = 2;
            this.lblMcCount.Text = "***";
            this.lblMcCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.SetVerticalDock(this.lblMcCount, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel4
            // 
            this.linerPanel6.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel4.Location = new System.Drawing.Point(335, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(10, 40);
            this.panel4.TabIndex = 3;
            this.linerPanel6.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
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
            this.linerPanel6.SetHorizontalDock(this.btnMcSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnMcSelect.Location = new System.Drawing.Point(200, 3);
            this.btnMcSelect.Name = "btnMcSelect";
            this.btnMcSelect.Size = new System.Drawing.Size(135, 35);
            this.btnMcSelect.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnMcSelect.TabIndex = 1;
            this.btnMcSelect.Text = "||設備選択||";
            this.btnMcSelect.UseVisualStyleBackColor = true;
            this.linerPanel6.SetVerticalDock(this.btnMcSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnMcSelect.Click += new System.EventHandler(this.btnMcSelect_Click);
            // 
            // label5
            // 
            this.linerPanel6.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label5.Location = new System.Drawing.Point(0, 0);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(200, 40);
            this.label5.TabIndex = 0;
            this.label5.Text = "||対象設備||";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 163);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(705, 30);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Resource;
            this.caption1.TabIndex = 3;
            this.caption1.TabStop = false;
            this.caption1.Text = "||設備設定||";
            // 
            // linerPanel4
            // 
            this.linerPanel4.AutoSize = true;
            this.linerPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel4.Controls.Add(this.dgvClmConfig);
            this.linerPanel4.Controls.Add(this.panel3);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 40);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(705, 123);
            this.linerPanel4.TabIndex = 3;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // dgvClmConfig
            // 
            this.dgvClmConfig.AllowUserToAddRows = false;
            this.dgvClmConfig.AllowUserToDeleteRows = false;
            this.dgvClmConfig.AllowUserToResizeColumns = false;
            this.dgvClmConfig.AllowUserToResizeRows = false;
            this.dgvClmConfig.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvClmConfig.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvClmConfig.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvClmConfig.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmClmName,
            this.clmClmNo});
            this.dgvClmConfig.DoubleBuffered = true;
            this.dgvClmConfig.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dgvClmConfig.HideSelection = false;
            this.linerPanel4.SetHorizontalDock(this.dgvClmConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.dgvClmConfig.Location = new System.Drawing.Point(200, 2);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvClmConfig.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgvClmConfig.MultiSelect = false;
            this.dgvClmConfig.Name = "dgvClmConfig";
            this.dgvClmConfig.ReadOnlyCellSkip = false;
            this.dgvClmConfig.RowHeadersVisible = false;
            this.dgvClmConfig.RowTemplate.Height = 25;
            this.dgvClmConfig.ScrollBars = System.Windows.Forms.ScrollBars.None;
            this.dgvClmConfig.Size = new System.Drawing.Size(235, 118);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvClmConfig.SortOption = dataGridViewSortOption2;
            this.dgvClmConfig.TabIndex = 1;
            this.dgvClmConfig.UseEditMenu = false;
            this.linerPanel4.SetVerticalDock(this.dgvClmConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.dgvClmConfig.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Exchange;
            this.dgvClmConfig.CellEndEdit += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellEndEdit);
            // 
            // clmClmName
            // 
            this.clmClmName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmClmName.HeaderText = "||列名||";
            this.clmClmName.Name = "clmClmName";
            this.clmClmName.ReadOnly = true;
            this.clmClmName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmClmNo
            // 
            this.clmClmNo.HeaderText = "||対応列番号||";
            this.clmClmNo.Name = "clmClmNo";
            this.clmClmNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // panel3
            // 
            this.panel3.AutoSize = true;
            this.panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel3.Controls.Add(this.label4);
            this.panel3.Controls.Add(this.label9);
            this.linerPanel4.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(0, 21);
            this.panel3.MinimumSize = new System.Drawing.Size(200, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(200, 80);
            this.panel3.TabIndex = 7;
            this.linerPanel4.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // label4
            // 
            this.label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label4.Location = new System.Drawing.Point(0, 45);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(200, 35);
            this.label4.TabIndex = 1;
            this.label4.Text = "||*CSVの行の先頭を1として設定を行ってください||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label9
            // 
            this.label9.Dock = System.Windows.Forms.DockStyle.Top;
            this.label9.Location = new System.Drawing.Point(0, 0);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(200, 45);
            this.label9.TabIndex = 0;
            this.label9.Text = "||CSV列設定||";
            this.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.btnSelectFolder);
            this.linerPanel3.Controls.Add(this.txtTargetPath);
            this.linerPanel3.Controls.Add(this.label3);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 0);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(705, 40);
            this.linerPanel3.TabIndex = 2;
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
            this.btnSelectFolder.Image = global::EvlaTix.ScheduleRegistrationPlugin.Properties.Resources.folder24;
            this.btnSelectFolder.Location = new System.Drawing.Point(675, 5);
            this.btnSelectFolder.Name = "btnSelectFolder";
            this.btnSelectFolder.Size = new System.Drawing.Size(30, 30);
            this.btnSelectFolder.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnSelectFolder.TabIndex = 2;
            this.btnSelectFolder.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnSelectFolder, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnSelectFolder.Click += new System.EventHandler(this.btnSelectFolder_Click);
            // 
            // txtTargetPath
            // 
            this.linerPanel3.SetHorizontalDock(this.txtTargetPath, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtTargetPath.Location = new System.Drawing.Point(200, 9);
            this.txtTargetPath.Name = "txtTargetPath";
            this.txtTargetPath.Size = new System.Drawing.Size(475, 23);
            this.txtTargetPath.TabIndex = 1;
            this.txtTargetPath.Text = "C:\\Test";
            this.linerPanel3.SetVerticalDock(this.txtTargetPath, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtTargetPath.Validated += new System.EventHandler(this.ctrl_change);
            // 
            // label3
            // 
            this.linerPanel3.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(0, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(200, 40);
            this.label3.TabIndex = 0;
            this.label3.Text = "||対象フォルダ||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.btnHistory);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Left;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(2, 2);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(248, 36);
            this.linerPanel5.TabIndex = 1;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // btnHistory
            // 
            this.btnHistory.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnHistory.BackgroundImage")));
            this.btnHistory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnHistory.BackgroundSize = 0;
            this.btnHistory.DisabledImage = null;
            this.btnHistory.EnabledImage = null;
            this.btnHistory.FillColor = System.Drawing.Color.Transparent;
            this.btnHistory.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel5.SetHorizontalDock(this.btnHistory, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnHistory.Location = new System.Drawing.Point(0, 0);
            this.btnHistory.Name = "btnHistory";
            this.btnHistory.Size = new System.Drawing.Size(177, 36);
            this.btnHistory.Style = default(Ralvero.Common.UI.ButtonStyle);
            this.btnHistory.TabIndex = 0;
            this.btnHistory.Text = "||取り込み履歴の確認||";
            this.btnHistory.UseVisualStyleBackColor = true;
            this.linerPanel5.SetVerticalDock(this.btnHistory, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnHistory.Click += new System.EventHandler(this.btnHistory_Click);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // ConfigForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(711, 677);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ConfigForm";
            this.Text = "||スケジューラー連携||";
            this.Load += new System.EventHandler(this.MainForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.linerPanel7.ResumeLayout(false);
            this.linerPanel7.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvMcStr)).EndInit();
            this.panel2.ResumeLayout(false);
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel6.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvClmConfig)).EndInit();
            this.panel3.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel5.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private Common.UI.LinerPanel linerPanel1;
        private KMLib.Controls.KmButton btnOk;
        private System.Windows.Forms.Panel panel1;
        private KMLib.Controls.KmButton btnCancel;
        private System.Windows.Forms.Label label1;
        private Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel pnlConfig;
        private Common.UI.LinerPanel linerPanel3;
        private KMLib.Controls.KmButton btnSelectFolder;
        private System.Windows.Forms.TextBox txtTargetPath;
        private System.Windows.Forms.Label label3;
        private Common.UI.BoolBox bolEnabled;
        private Common.UI.LinerPanel linerPanel5;
        private KMLib.Controls.KmButton btnHistory;
        private Common.UI.LinerPanel linerPanel6;
        private System.Windows.Forms.Label label5;
        private Common.UI.LinerPanel linerPanel4;
        private KMLib.Controls.KmDataGridView dgvClmConfig;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmClmName;
        private Common.UI.DataGridViewNumericColumn clmClmNo;
        private KMLib.Controls.KmButton btnMcSelect;
        private System.Windows.Forms.Label lblMcCount;
        private Common.UI.LinerPanel linerPanel7;
        private KMLib.Controls.KmDataGridView dgvMcStr;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label9;
        private Common.UI.Editor editor;
        private Common.UI.Caption caption1;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmFactory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmBuilding;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLine;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMcName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMcStr;
        private System.Windows.Forms.Panel panel4;
    }
}

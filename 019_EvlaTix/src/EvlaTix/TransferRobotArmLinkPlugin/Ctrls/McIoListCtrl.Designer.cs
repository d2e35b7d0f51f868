namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls
{
    partial class McIoListCtrl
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
            components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McIoListCtrl));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            this.pnlEdit = new Ralvero.Common.UI.LinerPanel();
            this.btnDel = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmDir = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.clmRobotIoType = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.clmRobotIoNo = new Ralvero.Common.UI.DataGridViewNumericColumn();
            this.clmPlcAddr = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmPlcBit = new Ralvero.Common.UI.DataGridViewNumericColumn();
            this.clmSioSig = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.clmReadTrig = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.clmWriteVal = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.clmReadVal = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmResult = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmRun = new System.Windows.Forms.DataGridViewButtonColumn();
            this.pnlEdit.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlEdit
            // 
            this.pnlEdit.Controls.Add(this.btnDel);
            this.pnlEdit.Controls.Add(this.panel1);
            this.pnlEdit.Controls.Add(this.btnAdd);
            this.pnlEdit.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlEdit.Header.FontSize = 0F;
            this.pnlEdit.Header.ForeColor = global::System.Drawing.SystemColors.ControlText;
            this.pnlEdit.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlEdit.Header.Text = "";
            this.pnlEdit.Header.TextAlign = global::System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlEdit.Header.Visible = false;
            this.pnlEdit.Header.Width = 140;
            this.pnlEdit.Location = new global::System.Drawing.Point(0, 0);
            this.pnlEdit.Name = "pnlEdit";
            this.pnlEdit.Size = new global::System.Drawing.Size(1009, 36);
            this.pnlEdit.TabIndex = 15;
            this.pnlEdit.UnderlineColor = global::System.Drawing.SystemColors.ControlDark;
            this.pnlEdit.UnderlineVisible = false;
            // 
            // btnDel
            // 
            this.btnDel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDel.BackgroundImage")));
            this.btnDel.BackgroundImageLayout = global::System.Windows.Forms.ImageLayout.Stretch;
            this.btnDel.BackgroundSize = 0;
            this.btnDel.DisabledImage = null;
            this.btnDel.EnabledImage = null;
            this.btnDel.FillColor = global::System.Drawing.Color.Transparent;
            this.btnDel.FillColor2 = global::System.Drawing.Color.Transparent;
            this.pnlEdit.SetHorizontalDock(this.btnDel, global::Ralvero.Common.UI.LinerPanelHorizontalDock.Tail);
            this.btnDel.Location = new global::System.Drawing.Point(110, 3);
            this.btnDel.Name = "btnDel";
            this.btnDel.Size = new global::System.Drawing.Size(100, 30);
            this.btnDel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnDel.TabIndex = 10;
            this.btnDel.Text = "||削除||";
            this.btnDel.UseVisualStyleBackColor = true;
            this.pnlEdit.SetVerticalDock(this.btnDel, global::Ralvero.Common.UI.LinerPanelVerticalDock.WrapParent);
            this.btnDel.Click += new global::System.EventHandler(this.btnDel_Click);
            // 
            // panel1
            // 
            this.pnlEdit.SetHorizontalDock(this.panel1, global::Ralvero.Common.UI.LinerPanelHorizontalDock.Tail);
            this.panel1.Location = new global::System.Drawing.Point(100, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new global::System.Drawing.Size(10, 36);
            this.panel1.TabIndex = 11;
            this.pnlEdit.SetVerticalDock(this.panel1, global::Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnAdd
            // 
            this.btnAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAdd.BackgroundImage")));
            this.btnAdd.BackgroundImageLayout = global::System.Windows.Forms.ImageLayout.Stretch;
            this.btnAdd.BackgroundSize = 0;
            this.btnAdd.DisabledImage = null;
            this.btnAdd.EnabledImage = null;
            this.btnAdd.FillColor = global::System.Drawing.Color.Transparent;
            this.btnAdd.FillColor2 = global::System.Drawing.Color.Transparent;
            this.pnlEdit.SetHorizontalDock(this.btnAdd, global::Ralvero.Common.UI.LinerPanelHorizontalDock.Tail);
            this.btnAdd.Location = new global::System.Drawing.Point(0, 3);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new global::System.Drawing.Size(100, 30);
            this.btnAdd.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAdd.TabIndex = 6;
            this.btnAdd.Text = "||追加||";
            this.btnAdd.UseVisualStyleBackColor = true;
            this.pnlEdit.SetVerticalDock(this.btnAdd, global::Ralvero.Common.UI.LinerPanelVerticalDock.WrapParent);
            this.btnAdd.Click += new global::System.EventHandler(this.btnAdd_Click);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new global::System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new global::System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new global::System.EventHandler(this.editor_Validate);
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeColumns = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = global::System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmName,
            this.clmDir,
            this.clmRobotIoType,
            this.clmRobotIoNo,
            this.clmPlcAddr,
            this.clmPlcBit,
            this.clmSioSig,
            this.clmReadTrig,
            this.clmWriteVal,
            this.clmReadVal,
            this.clmResult,
            this.clmRun});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new global::System.Drawing.Point(0, 36);
            this.dgv.MaximumSize = new global::System.Drawing.Size(0, 300);
            dataGridViewMouseOverCellStyle1.BackColor = global::System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = global::System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = global::System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = global::System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Auto;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.dgv.RowTemplate.Height = 25;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
            this.dgv.Size = new global::System.Drawing.Size(1009, 300);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption2;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = global::EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Area;
            this.dgv.CellContentClick += new global::System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellContentClick);
            this.dgv.CellPainting += new global::System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.dgv_CellPainting);
            this.dgv.CellValidated += new global::System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellValidated);
            this.dgv.CellValidating += new global::System.Windows.Forms.DataGridViewCellValidatingEventHandler(this.dgv_CellValidating);
            this.dgv.CellValueChanged += new global::System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellValueChanged);
            this.dgv.SelectionChanged += new global::System.EventHandler(this.dgv_SelectionChanged);
            // 
            // clmName
            // 
            this.clmName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmName.HeaderText = "clmName";
            this.clmName.MinimumWidth = 150;
            this.clmName.Name = "clmName";
            // 
            // clmDir
            // 
            this.clmDir.HeaderText = "clmDir";
            this.clmDir.MinimumWidth = 100;
            this.clmDir.Name = "clmDir";
            this.clmDir.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.clmDir.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            // 
            // clmRobotIoType
            // 
            this.clmRobotIoType.HeaderText = "clmRobotIoType";
            this.clmRobotIoType.MinimumWidth = 100;
            this.clmRobotIoType.Name = "clmRobotIoType";
            // 
            // clmRobotIoNo
            // 
            this.clmRobotIoNo.HeaderText = "clmRobotIoNo";
            this.clmRobotIoNo.MinimumWidth = 100;
            this.clmRobotIoNo.Name = "clmRobotIoNo";
            // 
            // clmPlcAddr
            // 
            this.clmPlcAddr.HeaderText = "clmPlcAddr";
            this.clmPlcAddr.MinimumWidth = 100;
            this.clmPlcAddr.Name = "clmPlcAddr";
            // 
            // clmPlcBit
            // 
            this.clmPlcBit.HeaderText = "clmPlcBit";
            this.clmPlcBit.MinimumWidth = 100;
            this.clmPlcBit.Name = "clmPlcBit";
            // 
            // clmSioSig
            // 
            this.clmSioSig.HeaderText = "clmSioSig";
            this.clmSioSig.MinimumWidth = 110;
            this.clmSioSig.Name = "clmSioSig";
            this.clmSioSig.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.clmSioSig.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.clmSioSig.Width = 110;
            // 
            // clmReadTrig
            // 
            this.clmReadTrig.HeaderText = "clmTrigType";
            this.clmReadTrig.MinimumWidth = 120;
            this.clmReadTrig.Name = "clmReadTrig";
            this.clmReadTrig.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.clmReadTrig.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.clmReadTrig.Width = 120;
            // 
            // clmWriteVal
            // 
            this.clmWriteVal.HeaderText = "clmWriteVal";
            this.clmWriteVal.MinimumWidth = 100;
            this.clmWriteVal.Name = "clmWriteVal";
            this.clmWriteVal.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.clmWriteVal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            // 
            // clmReadVal
            // 
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.clmReadVal.DefaultCellStyle = dataGridViewCellStyle1;
            this.clmReadVal.HeaderText = "clmReadVal";
            this.clmReadVal.MinimumWidth = 100;
            this.clmReadVal.Name = "clmReadVal";
            // 
            // clmResult
            // 
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.clmResult.DefaultCellStyle = dataGridViewCellStyle2;
            this.clmResult.HeaderText = "clmResult";
            this.clmResult.MinimumWidth = 100;
            this.clmResult.Name = "clmResult";
            this.clmResult.ReadOnly = true;
            // 
            // clmRun
            // 
            this.clmRun.HeaderText = "clmRun";
            this.clmRun.MinimumWidth = 100;
            this.clmRun.Name = "clmRun";
            this.clmRun.Text = "||実行||";
            this.clmRun.UseColumnTextForButtonValue = true;
            // 
            // McIoListCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSize = true;
            this.Controls.Add(this.dgv);
            this.Controls.Add(this.pnlEdit);
            this.DoubleBuffered = true;
            this.Name = "McIoListCtrl";
            this.Size = new global::System.Drawing.Size(1009, 360);
            this.pnlEdit.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private Ralvero.Common.UI.LinerPanel pnlEdit;
        private EvlaTix.KMLib.Controls.KmButton btnDel;
        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmButton btnAdd;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmName;
        private System.Windows.Forms.DataGridViewComboBoxColumn clmDir;
        private System.Windows.Forms.DataGridViewComboBoxColumn clmRobotIoType;
        private Ralvero.Common.UI.DataGridViewNumericColumn clmRobotIoNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmPlcAddr;
        private Ralvero.Common.UI.DataGridViewNumericColumn clmPlcBit;
        private System.Windows.Forms.DataGridViewComboBoxColumn clmSioSig;
        private System.Windows.Forms.DataGridViewComboBoxColumn clmReadTrig;
        private System.Windows.Forms.DataGridViewComboBoxColumn clmWriteVal;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmReadVal;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmResult;
        private System.Windows.Forms.DataGridViewButtonColumn clmRun;
    }
}

namespace EvlaTix.ObjectAiLearnPlugin
{
    /// <summary>
    /// ObjectAiLabelEditクラスDesignerGenerated
    /// </summary>
    partial class LabelEditListCtl
    {
        /// <summary>
        /// Dispose の状態管理する変数
        /// </summary>
        private System.ComponentModel.IContainer components;

        /// <summary>
        /// 使用されているリソースに後処理を実行します。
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

        #region コンポーネント デザイナー生成のコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容をコード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(LabelEditListCtl));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.chkIsNoObject = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.btnRemove = new EvlaTix.KMLib.Controls.KmButton();
            this.btnAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.colNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colName = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.linerPanel4.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.chkIsNoObject);
            this.linerPanel4.Controls.Add(this.btnRemove);
            this.linerPanel4.Controls.Add(this.btnAdd);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 0);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(990, 28);
            this.linerPanel4.TabIndex = 6;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // chkIsNoObject
            // 
            this.chkIsNoObject.AutoSize = true;
            this.chkIsNoObject.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkNoObject.BackgroundImage")));
            this.chkIsNoObject.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkIsNoObject.FillColor = System.Drawing.Color.Transparent;
            this.chkIsNoObject.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel4.SetHorizontalDock(this.chkIsNoObject, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.chkIsNoObject.Location = new System.Drawing.Point(899, 6);
            this.chkIsNoObject.Name = "chkIsNoObject";
            this.chkIsNoObject.PressColorRate = 80;
            this.chkIsNoObject.Size = new System.Drawing.Size(91, 16);
            this.chkIsNoObject.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.chkIsNoObject.TabIndex = 4;
            this.chkIsNoObject.Text = "||対象物体なし||";
            this.chkIsNoObject.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.chkIsNoObject, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.chkIsNoObject.CheckedChanged += new System.EventHandler(this.chkIsNoObject_CheckedChanged);
            // 
            // btnRemove
            // 
            this.btnRemove.AutoSize = true;
            this.btnRemove.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnRemove.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRemove.BackgroundImage")));
            this.btnRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRemove.BackgroundSize = 0;
            this.btnRemove.DisabledImage = null;
            this.btnRemove.EnabledImage = null;
            this.btnRemove.FillColor = System.Drawing.Color.Transparent;
            this.btnRemove.FillColor2 = System.Drawing.Color.Transparent;
            this.btnRemove.FlatAppearance.BorderSize = 0;
            this.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel4.SetHorizontalDock(this.btnRemove, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnRemove.Image = global::EvlaTix.ObjectAiLearnPlugin.Properties.Resources.Remove20;
            this.btnRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnRemove.Location = new System.Drawing.Point(59, 1);
            this.btnRemove.Name = "btnRemove";
            this.btnRemove.Size = new System.Drawing.Size(59, 26);
            this.btnRemove.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnRemove.TabIndex = 3;
            this.btnRemove.Text = "||削除||";
            this.btnRemove.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnRemove.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnRemove, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnRemove.Click += new System.EventHandler(this.btnRemove_Click);
            // 
            // btnAdd
            // 
            this.btnAdd.AutoSize = true;
            this.btnAdd.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAdd.BackgroundImage")));
            this.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAdd.BackgroundSize = 0;
            this.btnAdd.DisabledImage = null;
            this.btnAdd.EnabledImage = null;
            this.btnAdd.FillColor = System.Drawing.Color.Transparent;
            this.btnAdd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAdd.FlatAppearance.BorderSize = 0;
            this.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel4.SetHorizontalDock(this.btnAdd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnAdd.Image = global::EvlaTix.ObjectAiLearnPlugin.Properties.Resources.Add20;
            this.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnAdd.Location = new System.Drawing.Point(0, 1);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(59, 26);
            this.btnAdd.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAdd.TabIndex = 2;
            this.btnAdd.Text = "||追加||";
            this.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnAdd.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnAdd, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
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
            this.colNo,
            this.colName});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 28);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Selected;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 28;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.ShowCellErrors = false;
            this.dgv.ShowEditingIcon = false;
            this.dgv.Size = new System.Drawing.Size(990, 577);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 7;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Dark;
            this.dgv.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellValueChanged);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // colNo
            // 
            this.colNo.Frozen = true;
            this.colNo.HeaderText = "No";
            this.colNo.Name = "colNo";
            this.colNo.ReadOnly = true;
            this.colNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colNo.Width = 50;
            // 
            // colName
            // 
            this.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle1.BackColor = System.Drawing.Color.White;
            dataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black;
            this.colName.DefaultCellStyle = dataGridViewCellStyle1;
            this.colName.HeaderText = "||ラベル名称||";
            this.colName.Name = "colName";
            this.colName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
            // 
            // LabelEditListCtl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.dgv);
            this.Controls.Add(this.linerPanel4);
            this.Name = "LabelEditListCtl";
            this.Size = new System.Drawing.Size(990, 605);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private EvlaTix.KMLib.Controls.KmButton btnRemove;
        private EvlaTix.KMLib.Controls.KmButton btnAdd;
        private System.Windows.Forms.DataGridViewTextBoxColumn colNo;
        private System.Windows.Forms.DataGridViewComboBoxColumn colName;
        private EvlaTix.KMLib.Controls.KmCheckBox chkIsNoObject;
        private Ralvero.Common.UI.Editor editor;
    }
}

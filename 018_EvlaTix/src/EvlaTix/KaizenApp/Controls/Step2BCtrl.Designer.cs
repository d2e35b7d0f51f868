namespace EvlaTix.KaizenApp.Controls
{
    partial class Step2BCtrl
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Step2BCtrl));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.cboDispList = new System.Windows.Forms.ComboBox();
            this.lblDispValue = new System.Windows.Forms.Label();
            this.linerPanelSeparator2 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.bolSortIsAscending = new Ralvero.Common.UI.BoolBox();
            this.panel3 = new System.Windows.Forms.Panel();
            this.cboSortItem = new System.Windows.Forms.ComboBox();
            this.lblSortItem = new System.Windows.Forms.Label();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.lpAggregateSelect = new Ralvero.Common.UI.LinerPanel();
            this.btnReload = new EvlaTix.KMLib.Controls.KmButton();
            this.panel5 = new System.Windows.Forms.Panel();
            this.cboFilterType = new System.Windows.Forms.ComboBox();
            this.label1 = new System.Windows.Forms.Label();
            this.panel6 = new System.Windows.Forms.Panel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.colToolNoName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colProcessTime = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.lblHeader1 = new System.Windows.Forms.Label();
            this.lblHeader2 = new System.Windows.Forms.Label();
            this.linerPanel1.SuspendLayout();
            this.lpAggregateSelect.SuspendLayout();
            this.panel6.SuspendLayout();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.cboDispList);
            this.linerPanel1.Controls.Add(this.lblDispValue);
            this.linerPanel1.Controls.Add(this.linerPanelSeparator2);
            this.linerPanel1.Controls.Add(this.bolSortIsAscending);
            this.linerPanel1.Controls.Add(this.panel3);
            this.linerPanel1.Controls.Add(this.cboSortItem);
            this.linerPanel1.Controls.Add(this.lblSortItem);
            this.linerPanel1.Controls.Add(this.linerPanelSeparator1);
            this.linerPanel1.Controls.Add(this.lpAggregateSelect);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 75);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(1000, 40);
            this.linerPanel1.TabIndex = 3;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // cboDispList
            // 
            this.cboDispList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboDispList.FormattingEnabled = true;
            this.linerPanel1.SetHorizontalDock(this.cboDispList, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboDispList.Location = new System.Drawing.Point(737, 10);
            this.cboDispList.Name = "cboDispList";
            this.cboDispList.Size = new System.Drawing.Size(180, 20);
            this.cboDispList.TabIndex = 18;
            this.linerPanel1.SetVerticalDock(this.cboDispList, Ralvero.Common.UI.LinerPanelVerticalDock.Stretch);
            this.cboDispList.SelectionChangeCommitted += new System.EventHandler(this.cboDispList_SelectionChangeCommitted);
            // 
            // lblDispValue
            // 
            this.lblDispValue.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.lblDispValue, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblDispValue.Location = new System.Drawing.Point(684, 14);
            this.lblDispValue.Name = "lblDispValue";
            this.lblDispValue.Size = new System.Drawing.Size(53, 12);
            this.lblDispValue.TabIndex = 17;
            this.lblDispValue.Text = "||表示値||";
            this.lblDispValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel1.SetVerticalDock(this.lblDispValue, Ralvero.Common.UI.LinerPanelVerticalDock.Stretch);
            // 
            // linerPanelSeparator2
            // 
            this.linerPanel1.SetHorizontalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator2.Location = new System.Drawing.Point(674, 0);
            this.linerPanelSeparator2.Name = "linerPanelSeparator2";
            this.linerPanelSeparator2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator2.SeparatorWidth = 1;
            this.linerPanelSeparator2.Size = new System.Drawing.Size(10, 40);
            this.linerPanelSeparator2.TabIndex = 16;
            this.linerPanel1.SetVerticalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // bolSortIsAscending
            // 
            this.bolSortIsAscending.AutoSize = true;
            this.bolSortIsAscending.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.bolSortIsAscending.FalseText = "||降順||";
            this.linerPanel1.SetHorizontalDock(this.bolSortIsAscending, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolSortIsAscending.IsVertical = false;
            this.bolSortIsAscending.Location = new System.Drawing.Point(548, 12);
            this.bolSortIsAscending.Name = "bolSortIsAscending";
            this.bolSortIsAscending.ReversArrange = false;
            this.bolSortIsAscending.Size = new System.Drawing.Size(126, 16);
            this.bolSortIsAscending.Style = Ralvero.Common.UI.BoolBoxStyle.RadioBox;
            this.bolSortIsAscending.TabIndex = 4;
            this.bolSortIsAscending.TrueText = "||昇順||";
            this.bolSortIsAscending.Value = false;
            this.linerPanel1.SetVerticalDock(this.bolSortIsAscending, Ralvero.Common.UI.LinerPanelVerticalDock.Stretch);
            this.bolSortIsAscending.ValueChanged += new System.EventHandler(this.BolSortIsAscending_ValueChanged);
            // 
            // panel3
            // 
            this.linerPanel1.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(543, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(5, 40);
            this.panel3.TabIndex = 13;
            this.linerPanel1.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboSortItem
            // 
            this.cboSortItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboSortItem.FormattingEnabled = true;
            this.linerPanel1.SetHorizontalDock(this.cboSortItem, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboSortItem.Location = new System.Drawing.Point(389, 10);
            this.cboSortItem.Name = "cboSortItem";
            this.cboSortItem.Size = new System.Drawing.Size(154, 20);
            this.cboSortItem.TabIndex = 12;
            this.linerPanel1.SetVerticalDock(this.cboSortItem, Ralvero.Common.UI.LinerPanelVerticalDock.Stretch);
            this.cboSortItem.SelectionChangeCommitted += new System.EventHandler(this.CboSortItem_SelectionChangeCommitted);
            // 
            // lblSortItem
            // 
            this.lblSortItem.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.lblSortItem, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblSortItem.Location = new System.Drawing.Point(314, 14);
            this.lblSortItem.Name = "lblSortItem";
            this.lblSortItem.Size = new System.Drawing.Size(75, 12);
            this.lblSortItem.TabIndex = 8;
            this.lblSortItem.Text = "||工程並び順||";
            this.lblSortItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel1.SetVerticalDock(this.lblSortItem, Ralvero.Common.UI.LinerPanelVerticalDock.Stretch);
            // 
            // linerPanelSeparator1
            // 
            this.linerPanel1.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(304, 0);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 1;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(10, 40);
            this.linerPanelSeparator1.TabIndex = 15;
            this.linerPanel1.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lpAggregateSelect
            // 
            this.lpAggregateSelect.AutoSize = true;
            this.lpAggregateSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.lpAggregateSelect.Controls.Add(this.btnReload);
            this.lpAggregateSelect.Controls.Add(this.panel5);
            this.lpAggregateSelect.Controls.Add(this.cboFilterType);
            this.lpAggregateSelect.Controls.Add(this.label1);
            this.lpAggregateSelect.Header.FontSize = 0F;
            this.lpAggregateSelect.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpAggregateSelect.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpAggregateSelect.Header.Text = "";
            this.lpAggregateSelect.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpAggregateSelect.Header.Visible = false;
            this.lpAggregateSelect.Header.Width = 150;
            this.linerPanel1.SetHorizontalDock(this.lpAggregateSelect, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lpAggregateSelect.Location = new System.Drawing.Point(0, 0);
            this.lpAggregateSelect.Name = "lpAggregateSelect";
            this.lpAggregateSelect.Size = new System.Drawing.Size(304, 40);
            this.lpAggregateSelect.TabIndex = 14;
            this.lpAggregateSelect.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpAggregateSelect.UnderlineVisible = false;
            this.linerPanel1.SetVerticalDock(this.lpAggregateSelect, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnReload
            // 
            this.btnReload.AutoSize = true;
            this.btnReload.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnReload.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnReload.BackgroundImage")));
            this.btnReload.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnReload.BackgroundSize = 0;
            this.btnReload.DisabledImage = null;
            this.btnReload.EnabledImage = null;
            this.btnReload.FillColor = System.Drawing.Color.Transparent;
            this.btnReload.FillColor2 = System.Drawing.Color.Transparent;
            this.lpAggregateSelect.SetHorizontalDock(this.btnReload, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnReload.Location = new System.Drawing.Point(250, 0);
            this.btnReload.Name = "btnReload";
            this.btnReload.Size = new System.Drawing.Size(51, 40);
            this.btnReload.Style = Ralvero.Common.UI.ButtonStyle.ルック1;
            this.btnReload.TabIndex = 1;
            this.btnReload.Text = "||更新||";
            this.btnReload.UseVisualStyleBackColor = true;
            this.lpAggregateSelect.SetVerticalDock(this.btnReload, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnReload.Click += new System.EventHandler(this.BtnReload_Click);
            // 
            // panel5
            // 
            this.lpAggregateSelect.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel5.Location = new System.Drawing.Point(245, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(5, 40);
            this.panel5.TabIndex = 10;
            this.lpAggregateSelect.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboFilterType
            // 
            this.cboFilterType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboFilterType.FormattingEnabled = true;
            this.lpAggregateSelect.SetHorizontalDock(this.cboFilterType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboFilterType.Location = new System.Drawing.Point(65, 10);
            this.cboFilterType.Name = "cboFilterType";
            this.cboFilterType.Size = new System.Drawing.Size(180, 20);
            this.cboFilterType.TabIndex = 6;
            this.lpAggregateSelect.SetVerticalDock(this.cboFilterType, Ralvero.Common.UI.LinerPanelVerticalDock.Stretch);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.lpAggregateSelect.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 14);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(65, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "||集計単位||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpAggregateSelect.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Stretch);
            // 
            // panel6
            // 
            this.panel6.BackColor = System.Drawing.SystemColors.Control;
            this.panel6.Controls.Add(this.panel1);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel6.Location = new System.Drawing.Point(0, 115);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(1000, 685);
            this.panel6.TabIndex = 1;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.dgv);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Margin = new System.Windows.Forms.Padding(0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1000, 685);
            this.panel1.TabIndex = 0;
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgv.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
            this.dgv.ColumnHeadersHeight = 40;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colToolNoName,
            this.colProcessTime});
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
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.CellValue;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnly = true;
            this.dgv.ReadOnlyCellSkip = false;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgv.RowHeadersDefaultCellStyle = dataGridViewCellStyle2;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 25;
            this.dgv.Size = new System.Drawing.Size(1000, 685);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.ライン;
            this.dgv.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellDoubleClick);
            this.dgv.CellMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgv_CellMouseClick);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            this.dgv.SortCompare += new System.Windows.Forms.DataGridViewSortCompareEventHandler(this.dgv_SortCompare);
            // 
            // colToolNoName
            // 
            this.colToolNoName.HeaderText = "||T番号_工具名称||";
            this.colToolNoName.Name = "colToolNoName";
            this.colToolNoName.ReadOnly = true;
            this.colToolNoName.Width = 250;
            // 
            // colProcessTime
            // 
            this.colProcessTime.HeaderText = "||T番号_工具名称による加工時間[min]||";
            this.colProcessTime.Name = "colProcessTime";
            this.colProcessTime.ReadOnly = true;
            this.colProcessTime.Width = 200;
            // 
            // lblHeader1
            // 
            this.lblHeader1.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblHeader1.Location = new System.Drawing.Point(0, 0);
            this.lblHeader1.Name = "lblHeader1";
            this.lblHeader1.Size = new System.Drawing.Size(1000, 40);
            this.lblHeader1.TabIndex = 2;
            this.lblHeader1.Text = "***";
            this.lblHeader1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblHeader2
            // 
            this.lblHeader2.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblHeader2.Location = new System.Drawing.Point(0, 40);
            this.lblHeader2.Name = "lblHeader2";
            this.lblHeader2.Size = new System.Drawing.Size(1000, 35);
            this.lblHeader2.TabIndex = 1;
            this.lblHeader2.Text = "||改善したい項目を選択して左下の「次へ」ボタンをクリックするか、グラフをダブルク" +
    "リックすると次へ進みます。||";
            this.lblHeader2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // Step2BCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel6);
            this.Controls.Add(this.linerPanel1);
            this.Controls.Add(this.lblHeader2);
            this.Controls.Add(this.lblHeader1);
            this.Name = "Step2BCtrl";
            this.Size = new System.Drawing.Size(1000, 800);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.lpAggregateSelect.ResumeLayout(false);
            this.lpAggregateSelect.PerformLayout();
            this.panel6.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private System.Windows.Forms.Panel panel6;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.BoolBox bolSortIsAscending;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.ComboBox cboSortItem;
        private System.Windows.Forms.Label lblSortItem;        
        private EvlaTix.KMLib.Controls.KmButton btnReload;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.DataGridViewTextBoxColumn colToolNoName;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn colProcessTime;
        private Ralvero.Common.UI.LinerPanel lpAggregateSelect;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;
        private System.Windows.Forms.ComboBox cboFilterType;
        private System.Windows.Forms.Label lblHeader1;
        private System.Windows.Forms.Label lblHeader2;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator2;
        private System.Windows.Forms.ComboBox cboDispList;
        private System.Windows.Forms.Label lblDispValue;
    }
}

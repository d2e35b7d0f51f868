using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.DataDisclosureToMakerPlugin {

    partial class DataDisclosureForm {

        #region コンポーネントデザイナで生成されたコード

        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DataDisclosureForm));
            this.lblTitle = new Ralvero.Common.UI.LabelEx();
            this.capDescription = new Ralvero.Common.UI.Caption();
            this.lblDescription = new System.Windows.Forms.Label();
            this.lblInfo = new System.Windows.Forms.Label();
            this.capInfo = new Ralvero.Common.UI.Caption();
            this.panel2 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.dgvInfos = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.colDisclosure = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.colName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colAccountExists = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.pnlAllOff = new Ralvero.Common.UI.LinerPanel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.chkAllOff = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvInfos)).BeginInit();
            this.panel3.SuspendLayout();
            this.pnlAllOff.SuspendLayout();
            this.panel4.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnOk);
            this.pnlMenu.Controls.Add(this.btnCancel);
            this.pnlMenu.Location = new System.Drawing.Point(0, 625);
            this.pnlMenu.Size = new System.Drawing.Size(984, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.panel3);
            this.pnlMain.Controls.Add(this.lblTitle);
            this.pnlMain.Size = new System.Drawing.Size(984, 617);
            // 
            // lblTitle
            // 
            this.lblTitle.BackColor = System.Drawing.SystemColors.ControlLight;
            this.lblTitle.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblTitle.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblTitle.ForeColor2 = System.Drawing.Color.Empty;
            this.lblTitle.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.lblTitle.Location = new System.Drawing.Point(0, 0);
            this.lblTitle.Name = "lblTitle";
            this.lblTitle.ShadowColor = System.Drawing.Color.Empty;
            this.lblTitle.ShadowOffset = new System.Drawing.Point(4, 4);
            this.lblTitle.Size = new System.Drawing.Size(984, 50);
            this.lblTitle.TabIndex = 0;
            this.lblTitle.Text = "***";
            this.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.lblTitle.WordWrap = false;
            // 
            // capDescription
            // 
            this.capDescription.CaptionBackColor = System.Drawing.Color.Empty;
            this.capDescription.Dock = System.Windows.Forms.DockStyle.Top;
            this.capDescription.Location = new System.Drawing.Point(10, 10);
            this.capDescription.Name = "capDescription";
            this.capDescription.Size = new System.Drawing.Size(964, 30);
            this.capDescription.Style = Ralvero.Common.UI.CaptionStyle.HorizLine;
            this.capDescription.TabIndex = 0;
            this.capDescription.TabStop = false;
            this.capDescription.Text = "***";
            // 
            // lblDescription
            // 
            this.lblDescription.AutoSize = true;
            this.lblDescription.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblDescription.Location = new System.Drawing.Point(10, 40);
            this.lblDescription.Name = "lblDescription";
            this.lblDescription.Padding = new System.Windows.Forms.Padding(30, 0, 0, 0);
            this.lblDescription.Size = new System.Drawing.Size(62, 16);
            this.lblDescription.TabIndex = 2;
            this.lblDescription.Text = "***";
            // 
            // lblInfo
            // 
            this.lblInfo.AutoSize = true;
            this.lblInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblInfo.Location = new System.Drawing.Point(10, 116);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Padding = new System.Windows.Forms.Padding(30, 0, 0, 0);
            this.lblInfo.Size = new System.Drawing.Size(62, 16);
            this.lblInfo.TabIndex = 5;
            this.lblInfo.Text = "***";
            // 
            // capInfo
            // 
            this.capInfo.CaptionBackColor = System.Drawing.Color.Empty;
            this.capInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.capInfo.Location = new System.Drawing.Point(10, 86);
            this.capInfo.Name = "capInfo";
            this.capInfo.Size = new System.Drawing.Size(964, 30);
            this.capInfo.Style = Ralvero.Common.UI.CaptionStyle.HorizLine;
            this.capInfo.TabIndex = 3;
            this.capInfo.TabStop = false;
            this.capInfo.Text = "***";
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(10, 56);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(964, 30);
            this.panel2.TabIndex = 4;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.dgvInfos);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(10, 142);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(964, 385);
            this.linerPanel1.TabIndex = 6;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // dgvInfos
            // 
            this.dgvInfos.AllowUserToAddRows = false;
            this.dgvInfos.AllowUserToDeleteRows = false;
            this.dgvInfos.AllowUserToResizeColumns = false;
            this.dgvInfos.AllowUserToResizeRows = false;
            this.dgvInfos.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvInfos.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvInfos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvInfos.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colDisclosure,
            this.colName,
            this.colAccountExists});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvInfos.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgvInfos.DoubleBuffered = true;
            this.dgvInfos.HideSelection = false;
            this.linerPanel1.SetHorizontalDock(this.dgvInfos, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.dgvInfos.Location = new System.Drawing.Point(232, 0);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvInfos.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvInfos.Name = "dgvInfos";
            this.dgvInfos.ReadOnlyCellSkip = false;
            this.dgvInfos.RowHeadersVisible = false;
            this.dgvInfos.RowTemplate.Height = 30;
            this.dgvInfos.ShowCellErrors = false;
            this.dgvInfos.ShowCellToolTips = false;
            this.dgvInfos.ShowEditingIcon = false;
            this.dgvInfos.ShowRowErrors = false;
            this.dgvInfos.Size = new System.Drawing.Size(500, 385);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvInfos.SortOption = dataGridViewSortOption1;
            this.dgvInfos.TabIndex = 0;
            this.dgvInfos.UseEditMenu = false;
            this.linerPanel1.SetVerticalDock(this.dgvInfos, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.dgvInfos.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Flat;
            this.dgvInfos.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvInfos_CellClick);
            // 
            // colDisclosure
            // 
            this.colDisclosure.HeaderText = "||共有||";
            this.colDisclosure.Name = "colDisclosure";
            this.colDisclosure.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // colName
            // 
            this.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colName.HeaderText = "||メーカ名||";
            this.colName.Name = "colName";
            this.colName.ReadOnly = true;
            this.colName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colAccountExists
            // 
            this.colAccountExists.HeaderText = "||アカウント||";
            this.colAccountExists.Name = "colAccountExists";
            this.colAccountExists.ReadOnly = true;
            this.colAccountExists.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colAccountExists.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // panel1
            // 
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(10, 132);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(964, 10);
            this.panel1.TabIndex = 2;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.linerPanel1);
            this.panel3.Controls.Add(this.pnlAllOff);
            this.panel3.Controls.Add(this.panel1);
            this.panel3.Controls.Add(this.lblInfo);
            this.panel3.Controls.Add(this.capInfo);
            this.panel3.Controls.Add(this.panel2);
            this.panel3.Controls.Add(this.lblDescription);
            this.panel3.Controls.Add(this.capDescription);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel3.Location = new System.Drawing.Point(0, 50);
            this.panel3.Name = "panel3";
            this.panel3.Padding = new System.Windows.Forms.Padding(10);
            this.panel3.Size = new System.Drawing.Size(984, 567);
            this.panel3.TabIndex = 7;
            // 
            // pnlAllOff
            // 
            this.pnlAllOff.Controls.Add(this.panel4);
            this.pnlAllOff.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlAllOff.Header.FontSize = 0F;
            this.pnlAllOff.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlAllOff.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlAllOff.Header.Text = "";
            this.pnlAllOff.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlAllOff.Header.Visible = false;
            this.pnlAllOff.Header.Width = 150;
            this.pnlAllOff.Location = new System.Drawing.Point(10, 527);
            this.pnlAllOff.Name = "pnlAllOff";
            this.pnlAllOff.Size = new System.Drawing.Size(964, 30);
            this.pnlAllOff.TabIndex = 1;
            this.pnlAllOff.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlAllOff.UnderlineVisible = false;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.chkAllOff);
            this.pnlAllOff.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel4.Location = new System.Drawing.Point(232, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(500, 30);
            this.panel4.TabIndex = 0;
            this.pnlAllOff.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // chkAllOff
            // 
            this.chkAllOff.AutoSize = true;
            this.chkAllOff.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkAllOff.BackgroundImage")));
            this.chkAllOff.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkAllOff.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkAllOff.FillColor = System.Drawing.Color.Transparent;
            this.chkAllOff.FillColor2 = System.Drawing.Color.Transparent;
            this.chkAllOff.Location = new System.Drawing.Point(0, 0);
            this.chkAllOff.Name = "chkAllOff";
            this.chkAllOff.PressColorRate = 80;
            this.chkAllOff.Size = new System.Drawing.Size(155, 30);
            this.chkAllOff.Style = Ralvero.Common.UI.ButtonStyle.HalfBrightness;
            this.chkAllOff.TabIndex = 0;
            this.chkAllOff.Text = "||全メーカに非共有||";
            this.chkAllOff.UseVisualStyleBackColor = true;
            this.chkAllOff.CheckedChanged += new System.EventHandler(this.ctl_Changed);
            // 
            // btnOk
            // 
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DisabledImage = null;
            this.btnOk.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOk.Image = global::EvlaTix.DataDisclosureToMakerPlugin.Properties.Resources.Ok15;
            this.btnOk.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnOk.Location = new System.Drawing.Point(622, 2);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(180, 36);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.HalfBrightness;
            this.btnOk.TabIndex = 1;
            this.btnOk.Text = "OK";
            this.btnOk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnOk.UseVisualStyleBackColor = true;
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.Image = global::EvlaTix.DataDisclosureToMakerPlugin.Properties.Resources.Cancel15;
            this.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnCancel.Location = new System.Drawing.Point(802, 2);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(180, 36);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.HalfBrightness;
            this.btnCancel.TabIndex = 0;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // DataDisclosureForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(984, 665);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "DataDisclosureForm";
            this.Text = "***";
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvInfos)).EndInit();
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            this.pnlAllOff.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel4.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.ComponentModel.IContainer components;
        private KmButton btnOk;
        private KmButton btnCancel;
        private LabelEx lblTitle;
        private Label lblDescription;
        private Label lblInfo;
        private Caption capInfo;
        private Panel panel2;
        private LinerPanel linerPanel1;
        private KmDataGridView dgvInfos;
        private DataGridViewCheckBoxExColumn colDisclosure;
        private DataGridViewTextBoxColumn colName;
        private DataGridViewTextBoxColumn colAccountExists;
        private Caption capDescription;
        private Panel panel1;
        private Panel panel3;
        private Editor editor;
        private LinerPanel pnlAllOff;
        private Panel panel4;
        private KmCheckBox chkAllOff;

    }
}

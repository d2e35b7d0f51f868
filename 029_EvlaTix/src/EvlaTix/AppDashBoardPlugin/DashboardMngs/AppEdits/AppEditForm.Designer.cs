using EvlaTix.AppDashBoardPlugin.Ctrls;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using System.Windows.Forms;

namespace EvlaTix.AppDashBoardPlugin.DashboardMngs.AppEdits
{
    partial class AppEditForm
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

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(AppEditForm));
            var mouseOverCellStyle = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            var sortOption = new Ralvero.Common.UI.DataGridViewSortOption();
            var dataGridViewCellStyle = new System.Windows.Forms.DataGridViewCellStyle();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.label1 = new System.Windows.Forms.Label();
            this.btnPreview = new EvlaTix.KMLib.Controls.KmButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnSave = new EvlaTix.KMLib.Controls.KmButton();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.txtAppName = new System.Windows.Forms.TextBox();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.txtAppDescription = new System.Windows.Forms.TextBox();
            this.panel2 = new System.Windows.Forms.Panel();
            this.btnAddApp = new EvlaTix.KMLib.Controls.KmButton();
            this.cmsAddAppMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.panel4 = new System.Windows.Forms.Panel();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnDeleteTabPage = new EvlaTix.KMLib.Controls.KmButton();
            this.panel5 = new System.Windows.Forms.Panel();
            this.btnAddTabPage = new EvlaTix.KMLib.Controls.KmButton();
            this.panel6 = new System.Windows.Forms.Panel();
            this.dgvTabPages = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmTabPageNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmTabPageName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ctrlAppGridPages = new EvlaTix.AppDashBoardPlugin.DashboardMngs.AppEdits.AppGridPagesCtrl();
            this.ctrlDashboardTab = new EvlaTix.AppDashBoardPlugin.Ctrls.DashboardTab();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvTabPages)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.Controls.Add(this.dgvTabPages);
            this.pnlConfig.Controls.Add(this.panel6);
            this.pnlConfig.Controls.Add(this.linerPanel2);
            this.pnlConfig.Controls.Add(this.caption3);
            this.pnlConfig.Controls.Add(this.panel4);
            this.pnlConfig.Controls.Add(this.btnAddApp);
            this.pnlConfig.Controls.Add(this.panel2);
            this.pnlConfig.Controls.Add(this.txtAppDescription);
            this.pnlConfig.Controls.Add(this.caption2);
            this.pnlConfig.Controls.Add(this.txtAppName);
            this.pnlConfig.Controls.Add(this.caption1);
            this.pnlConfig.Location = new System.Drawing.Point(0, 0);
            this.pnlConfig.Size = new System.Drawing.Size(250, 538);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.linerPanel1);
            this.pnlTool.Size = new System.Drawing.Size(905, 35);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.ctrlAppGridPages);
            this.pnlMain.Controls.Add(this.ctrlDashboardTab);
            this.pnlMain.Location = new System.Drawing.Point(260, 39);
            this.pnlMain.Padding = new System.Windows.Forms.Padding(1);
            this.pnlMain.Size = new System.Drawing.Size(645, 538);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(260, 577);
            this.pnlBottom.Size = new System.Drawing.Size(645, 0);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Controls.Add(this.btnPreview);
            this.linerPanel1.Controls.Add(this.panel3);
            this.linerPanel1.Controls.Add(this.btnCancel);
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Controls.Add(this.btnSave);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(2, 2);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(901, 31);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.label1.Location = new System.Drawing.Point(442, 7);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(406, 16);
            this.label1.TabIndex = 7;
            this.label1.Text = "||各アプリの表示位置、サイズは選択することで調整可能です。||";
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // btnPreview
            // 
            this.btnPreview.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnPreview.BackgroundImage")));
            this.btnPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnPreview.BackgroundSize = ((byte)(0));
            this.btnPreview.DisabledImage = null;
            this.btnPreview.EnabledImage = null;
            this.btnPreview.FillColor = System.Drawing.Color.Transparent;
            this.btnPreview.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnPreview, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnPreview.Location = new System.Drawing.Point(260, 0);
            this.btnPreview.Name = "btnPreview";
            this.btnPreview.Size = new System.Drawing.Size(130, 31);
            this.btnPreview.Style = Ralvero.Common.UI.ButtonStyle.Style7;
            this.btnPreview.TabIndex = 9;
            this.btnPreview.Text = "||アプリプレビュー||";
            this.btnPreview.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnPreview, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnPreview.Click += new System.EventHandler(this.btnPreview_Click);
            // 
            // panel3
            // 
            this.linerPanel1.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel3.Location = new System.Drawing.Point(230, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(30, 31);
            this.panel3.TabIndex = 8;
            this.linerPanel1.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = ((byte)(0));
            this.btnCancel.DisabledImage = null;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnCancel.Location = new System.Drawing.Point(120, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(110, 31);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Style7;
            this.btnCancel.TabIndex = 1;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // panel1
            // 
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(110, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 31);
            this.panel1.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnSave
            // 
            this.btnSave.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSave.BackgroundImage")));
            this.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSave.BackgroundSize = ((byte)(0));
            this.btnSave.DisabledImage = null;
            this.btnSave.EnabledImage = null;
            this.btnSave.FillColor = System.Drawing.Color.Transparent;
            this.btnSave.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnSave, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnSave.Location = new System.Drawing.Point(0, 0);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(110, 31);
            this.btnSave.Style = Ralvero.Common.UI.ButtonStyle.Style7;
            this.btnSave.TabIndex = 0;
            this.btnSave.Text = "||保存||";
            this.btnSave.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnSave, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(6, 6);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(238, 25);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Style1;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||名称||";
            // 
            // txtAppName
            // 
            this.txtAppName.Dock = System.Windows.Forms.DockStyle.Top;
            this.txtAppName.Location = new System.Drawing.Point(6, 31);
            this.txtAppName.Name = "txtAppName";
            this.txtAppName.Size = new System.Drawing.Size(238, 22);
            this.txtAppName.TabIndex = 1;
            this.txtAppName.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(6, 53);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(238, 25);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Style1;
            this.caption2.TabIndex = 2;
            this.caption2.TabStop = false;
            this.caption2.Text = "||説明||";
            // 
            // txtAppDescription
            // 
            this.txtAppDescription.Dock = System.Windows.Forms.DockStyle.Top;
            this.txtAppDescription.Location = new System.Drawing.Point(6, 78);
            this.txtAppDescription.Multiline = true;
            this.txtAppDescription.Name = "txtAppDescription";
            this.txtAppDescription.Size = new System.Drawing.Size(238, 160);
            this.txtAppDescription.TabIndex = 3;
            this.txtAppDescription.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(6, 238);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(238, 10);
            this.panel2.TabIndex = 4;
            // 
            // btnAddApp
            // 
            this.btnAddApp.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAddApp.BackgroundImage")));
            this.btnAddApp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAddApp.BackgroundSize = ((byte)(0));
            this.btnAddApp.DisabledImage = null;
            this.btnAddApp.Dock = System.Windows.Forms.DockStyle.Top;
            this.btnAddApp.EnabledImage = null;
            this.btnAddApp.FillColor = System.Drawing.Color.Transparent;
            this.btnAddApp.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAddApp.Location = new System.Drawing.Point(6, 248);
            this.btnAddApp.Name = "btnAddApp";
            this.btnAddApp.Size = new System.Drawing.Size(238, 34);
            this.btnAddApp.Style = Ralvero.Common.UI.ButtonStyle.Style7;
            this.btnAddApp.TabIndex = 5;
            this.btnAddApp.Text = "||表示アプリ追加||";
            this.btnAddApp.UseVisualStyleBackColor = true;
            this.btnAddApp.Click += new System.EventHandler(this.btnAddApp_Click);
            // 
            // cmsAddAppMenu
            // 
            this.cmsAddAppMenu.Name = "cmsAddAppMenu";
            this.cmsAddAppMenu.Size = new System.Drawing.Size(61, 4);
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(6, 282);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(238, 10);
            this.panel4.TabIndex = 5;
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(6, 292);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(238, 25);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Style1;
            this.caption3.TabIndex = 6;
            this.caption3.TabStop = false;
            this.caption3.Text = "||ページ設定||";
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnDeleteTabPage);
            this.linerPanel2.Controls.Add(this.panel5);
            this.linerPanel2.Controls.Add(this.btnAddTabPage);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(6, 317);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(238, 28);
            this.linerPanel2.TabIndex = 7;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnDeleteTabPage
            // 
            this.btnDeleteTabPage.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDeleteTabPage.BackgroundImage")));
            this.btnDeleteTabPage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDeleteTabPage.BackgroundSize = ((byte)(0));
            this.btnDeleteTabPage.DisabledImage = null;
            this.btnDeleteTabPage.EnabledImage = null;
            this.btnDeleteTabPage.FillColor = System.Drawing.Color.Transparent;
            this.btnDeleteTabPage.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnDeleteTabPage, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnDeleteTabPage.Location = new System.Drawing.Point(75, 0);
            this.btnDeleteTabPage.Name = "btnDeleteTabPage";
            this.btnDeleteTabPage.Size = new System.Drawing.Size(70, 28);
            this.btnDeleteTabPage.Style = Ralvero.Common.UI.ButtonStyle.Style7;
            this.btnDeleteTabPage.TabIndex = 8;
            this.btnDeleteTabPage.Text = "||削除||";
            this.btnDeleteTabPage.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnDeleteTabPage, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnDeleteTabPage.Click += new System.EventHandler(this.btnDeleteTabPage_Click);
            // 
            // panel5
            // 
            this.linerPanel2.SetHorizontalDock(this.panel5, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel5.Location = new System.Drawing.Point(70, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(5, 28);
            this.panel5.TabIndex = 7;
            this.linerPanel2.SetVerticalDock(this.panel5, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnAddTabPage
            // 
            this.btnAddTabPage.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAddTabPage.BackgroundImage")));
            this.btnAddTabPage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAddTabPage.BackgroundSize = ((byte)(0));
            this.btnAddTabPage.DisabledImage = null;
            this.btnAddTabPage.EnabledImage = null;
            this.btnAddTabPage.FillColor = System.Drawing.Color.Transparent;
            this.btnAddTabPage.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnAddTabPage, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnAddTabPage.Location = new System.Drawing.Point(0, 0);
            this.btnAddTabPage.Name = "btnAddTabPage";
            this.btnAddTabPage.Size = new System.Drawing.Size(70, 28);
            this.btnAddTabPage.Style = Ralvero.Common.UI.ButtonStyle.Style7;
            this.btnAddTabPage.TabIndex = 6;
            this.btnAddTabPage.Text = "||追加||";
            this.btnAddTabPage.UseVisualStyleBackColor = true;
            this.linerPanel2.SetVerticalDock(this.btnAddTabPage, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnAddTabPage.Click += new System.EventHandler(this.btnAddTabPage_Click);
            // 
            // panel6
            // 
            this.panel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel6.Location = new System.Drawing.Point(6, 345);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(238, 5);
            this.panel6.TabIndex = 8;
            // 
            // dgvTabPages
            // 
            this.dgvTabPages.AllowUserToAddRows = false;
            this.dgvTabPages.AllowUserToDeleteRows = false;
            this.dgvTabPages.AllowUserToResizeColumns = false;
            this.dgvTabPages.AllowUserToResizeRows = false;
            this.dgvTabPages.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvTabPages.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvTabPages.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvTabPages.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvTabPages.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmTabPageNo,
            this.clmTabPageName});
            this.dgvTabPages.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvTabPages.DoubleBuffered = true;
            this.dgvTabPages.HideSelection = false;
            this.dgvTabPages.Location = new System.Drawing.Point(6, 350);
            mouseOverCellStyle.BackColor = System.Drawing.Color.Empty;
            mouseOverCellStyle.ColumnFrozenIgnore = false;
            mouseOverCellStyle.ForeColor = System.Drawing.Color.Empty;
            mouseOverCellStyle.RowFrozenIgnore = false;
            mouseOverCellStyle.SelectionBackColor = System.Drawing.Color.Empty;
            mouseOverCellStyle.SelectionForeColor = System.Drawing.Color.Empty;
            mouseOverCellStyle.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgvTabPages.MouseOverCellStyle = mouseOverCellStyle;
            this.dgvTabPages.MultiSelect = false;
            this.dgvTabPages.Name = "dgvTabPages";
            this.dgvTabPages.ReadOnlyCellSkip = false;
            this.dgvTabPages.RowHeadersVisible = false;
            this.dgvTabPages.RowTemplate.Height = 25;
            this.dgvTabPages.ScrollBars = System.Windows.Forms.ScrollBars.None;
            this.dgvTabPages.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
            this.dgvTabPages.ShowCellErrors = false;
            this.dgvTabPages.ShowCellToolTips = false;
            this.dgvTabPages.ShowRowErrors = false;
            this.dgvTabPages.Size = new System.Drawing.Size(238, 151);
            sortOption.ValueEmptyIsLast = false;
            this.dgvTabPages.SortOption = sortOption;
            this.dgvTabPages.TabIndex = 9;
            this.dgvTabPages.UseEditMenu = false;
            this.dgvTabPages.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Style1;
            this.dgvTabPages.CellEndEdit += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvTabPages_CellEndEdit);
            this.dgvTabPages.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvTabPages_CellValidated);
            // 
            // clmTabPageNo
            // 
            dataGridViewCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.clmTabPageNo.DefaultCellStyle = dataGridViewCellStyle;
            this.clmTabPageNo.Frozen = true;
            this.clmTabPageNo.HeaderText = "No.";
            this.clmTabPageNo.MinimumWidth = 40;
            this.clmTabPageNo.Name = "clmTabPageNo";
            this.clmTabPageNo.ReadOnly = true;
            this.clmTabPageNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmTabPageNo.Width = 40;
            // 
            // clmTabPageName
            // 
            this.clmTabPageName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmTabPageName.HeaderText = "||名称||";
            this.clmTabPageName.Name = "clmTabPageName";
            this.clmTabPageName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // ctrlAppGridPages
            // 
            this.ctrlAppGridPages.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlAppGridPages.Location = new System.Drawing.Point(1, 44);
            this.ctrlAppGridPages.Margin = new System.Windows.Forms.Padding(9, 7, 9, 7);
            this.ctrlAppGridPages.Name = "ctrlAppGridPages";
            this.ctrlAppGridPages.Size = new System.Drawing.Size(643, 493);
            this.ctrlAppGridPages.TabIndex = 2;
            // 
            // ctrlDashboardTab
            // 
            this.ctrlDashboardTab.AutoSize = true;
            this.ctrlDashboardTab.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlDashboardTab.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlDashboardTab.Location = new System.Drawing.Point(1, 1);
            this.ctrlDashboardTab.Name = "ctrlDashboardTab";
            this.ctrlDashboardTab.Size = new System.Drawing.Size(643, 43);
            this.ctrlDashboardTab.TabIndex = 1;
            // 
            // AppEditForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(905, 577);
            this.ConfigTitleVisible = false;
            this.ConfigToolPanelVisible = false;
            this.Name = "AppEditForm";
            this.Text = "AppEditForm";
            this.ToolPanelHeight = 35;
            this.Load += new System.EventHandler(this.AppEditForm_Load);
            this.Controls.SetChildIndex(this.pnlBottom, 0);
            this.Controls.SetChildIndex(this.pnlMain, 0);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvTabPages)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.KmButton btnSave;
        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmButton btnCancel;
        private System.Windows.Forms.TextBox txtAppName;
        private Ralvero.Common.UI.Caption caption1;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.TextBox txtAppDescription;
        private Ralvero.Common.UI.Caption caption2;
        private EvlaTix.KMLib.Controls.KmButton btnAddApp;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.ContextMenuStrip cmsAddAppMenu;
        private System.Windows.Forms.Label label1;
        private EvlaTix.KMLib.Controls.KmButton btnPreview;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel panel4;
        private Ralvero.Common.UI.Caption caption3;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private KmButton btnAddTabPage;
        private KmButton btnDeleteTabPage;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Panel panel6;
        private KmDataGridView dgvTabPages;
        private DataGridViewTextBoxColumn clmTabPageNo;
        private DashboardTab ctrlDashboardTab;
        private AppGridPagesCtrl ctrlAppGridPages;
        private DataGridViewTextBoxColumn clmTabPageName;
    }
}

using System.Windows.Forms;

using Ralvero.Common.UI;

using EvlaTix.KMLib.Controls;

namespace EvlaTix.RemoteCameraPlugin.AiAlarms
{
    partial class HistoryPage
    {
        System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region InitializeComponent
        void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(HistoryPage));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.lblDetail = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnAllOn = new EvlaTix.KMLib.Controls.KmButton();
            this.btnAllOff = new EvlaTix.KMLib.Controls.KmButton();
            this.btnUpdate = new EvlaTix.KMLib.Controls.KmButton();
            this.dtSearchEndDate = new System.Windows.Forms.DateTimePicker();
            this.label1 = new System.Windows.Forms.Label();
            this.dtSearchBeginDate = new System.Windows.Forms.DateTimePicker();
            this.grid = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmUse = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.clmDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmGain = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmExposure = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmResolution = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmWorkPartsName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmWorkPartsNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmWorkId = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmProcessName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMainPrgNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmDummy = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grid)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.grid);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Controls.Add(this.lblDetail);
            this.pnlMain.Size = new System.Drawing.Size(1300, 800);
            this.pnlMain.TabIndex = 1;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
            // 
            // lblDetail
            // 
            this.lblDetail.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblDetail.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblDetail.Location = new System.Drawing.Point(0, 0);
            this.lblDetail.Name = "lblDetail";
            this.lblDetail.Size = new System.Drawing.Size(1300, 50);
            this.lblDetail.TabIndex = 4;
            this.lblDetail.Text = "***";
            this.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnAllOn);
            this.linerPanel1.Controls.Add(this.btnAllOff);
            this.linerPanel1.Controls.Add(this.btnUpdate);
            this.linerPanel1.Controls.Add(this.dtSearchEndDate);
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Controls.Add(this.dtSearchBeginDate);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            // 
            // 
            // 
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 50);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(1300, 40);
            this.linerPanel1.TabIndex = 5;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnAllOn
            // 
            this.btnAllOn.AutoSize = true;
            this.btnAllOn.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnAllOn.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAllOn.BackgroundImage")));
            this.btnAllOn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAllOn.BackgroundSize = 0;
            this.btnAllOn.DisabledImage = null;
            this.btnAllOn.EnabledImage = null;
            this.btnAllOn.FillColor = System.Drawing.Color.Transparent;
            this.btnAllOn.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnAllOn, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnAllOn.Location = new System.Drawing.Point(1008, 5);
            this.btnAllOn.MinimumSize = new System.Drawing.Size(0, 30);
            this.btnAllOn.Name = "btnAllOn";
            this.btnAllOn.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnAllOn.Size = new System.Drawing.Size(125, 30);
            this.btnAllOn.Style = Ralvero.Common.UI.ButtonStyle.BlueDefault;
            this.btnAllOn.TabIndex = 4;
            this.btnAllOn.Text = "||全てチェック||";
            this.btnAllOn.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnAllOn, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.btnAllOn.Click += new System.EventHandler(this.btnAllOn_Click);
            // 
            // btnAllOff
            // 
            this.btnAllOff.AutoSize = true;
            this.btnAllOff.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnAllOff.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAllOff.BackgroundImage")));
            this.btnAllOff.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAllOff.BackgroundSize = 0;
            this.btnAllOff.DisabledImage = null;
            this.btnAllOff.EnabledImage = null;
            this.btnAllOff.FillColor = System.Drawing.Color.Transparent;
            this.btnAllOff.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnAllOff, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnAllOff.Location = new System.Drawing.Point(1133, 5);
            this.btnAllOff.MinimumSize = new System.Drawing.Size(0, 30);
            this.btnAllOff.Name = "btnAllOff";
            this.btnAllOff.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnAllOff.Size = new System.Drawing.Size(167, 30);
            this.btnAllOff.Style = Ralvero.Common.UI.ButtonStyle.BlueDefault;
            this.btnAllOff.TabIndex = 6;
            this.btnAllOff.Text = "||全てチェックを外す||";
            this.btnAllOff.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnAllOff, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.btnAllOff.Click += new System.EventHandler(this.btnAllOff_Click);
            // 
            // btnUpdate
            // 
            this.btnUpdate.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnUpdate.BackgroundImage")));
            this.btnUpdate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnUpdate.BackgroundSize = 0;
            this.btnUpdate.DisabledImage = null;
            this.btnUpdate.EnabledImage = null;
            this.btnUpdate.FillColor = System.Drawing.Color.Transparent;
            this.btnUpdate.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnUpdate.Location = new System.Drawing.Point(439, 5);
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new System.Drawing.Size(100, 30);
            this.btnUpdate.Style = Ralvero.Common.UI.ButtonStyle.BlueDefault;
            this.btnUpdate.TabIndex = 3;
            this.btnUpdate.Text = "||更新||";
            this.btnUpdate.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
            // 
            // dtSearchEndDate
            // 
            this.linerPanel1.SetHorizontalDock(this.dtSearchEndDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.dtSearchEndDate.Location = new System.Drawing.Point(239, 9);
            this.dtSearchEndDate.Name = "dtSearchEndDate";
            this.dtSearchEndDate.Size = new System.Drawing.Size(200, 23);
            this.dtSearchEndDate.TabIndex = 1;
            this.linerPanel1.SetVerticalDock(this.dtSearchEndDate, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.dtSearchEndDate.Validated += new System.EventHandler(this.ctrl_Changed);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(200, 12);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(39, 16);
            this.label1.TabIndex = 2;
            this.label1.Text = "||～||";
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // dtSearchBeginDate
            // 
            this.linerPanel1.SetHorizontalDock(this.dtSearchBeginDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.dtSearchBeginDate.Location = new System.Drawing.Point(0, 9);
            this.dtSearchBeginDate.Name = "dtSearchBeginDate";
            this.dtSearchBeginDate.Size = new System.Drawing.Size(200, 23);
            this.dtSearchBeginDate.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.dtSearchBeginDate, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.dtSearchBeginDate.Validated += new System.EventHandler(this.ctrl_Changed);
            // 
            // grid
            // 
            this.grid.AllowUserToAddRows = false;
            this.grid.AllowUserToDeleteRows = false;
            this.grid.AllowUserToResizeColumns = false;
            this.grid.AllowUserToResizeRows = false;
            this.grid.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.grid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.grid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmUse,
            this.clmDate,
            this.clmGain,
            this.clmExposure,
            this.clmResolution,
            this.clmToolName,
            this.clmToolNo,
            this.clmWorkPartsName,
            this.clmWorkPartsNo,
            this.clmWorkId,
            this.clmProcessName,
            this.clmMainPrgNo,
            this.clmDummy});
            this.grid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grid.DoubleBuffered = true;
            this.grid.HideSelection = false;
            this.grid.Location = new System.Drawing.Point(0, 90);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.grid.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.grid.Name = "grid";
            this.grid.ReadOnlyCellSkip = false;
            this.grid.RowHeadersVisible = false;
            this.grid.RowTemplate.Height = 30;
            this.grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.grid.ShowCellErrors = false;
            this.grid.ShowEditingIcon = false;
            this.grid.ShowRowErrors = false;
            this.grid.Size = new System.Drawing.Size(1300, 710);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.grid.SortOption = dataGridViewSortOption1;
            this.grid.TabIndex = 6;
            this.grid.UseEditMenu = false;
            this.grid.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.NavigationPane;
            this.grid.CellMouseDoubleClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.grid_CellMouseDoubleClick);
            this.grid.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.grid_CellValidated);
            // 
            // clmUse
            // 
            this.clmUse.HeaderText = "||使用||";
            this.clmUse.Name = "clmUse";
            this.clmUse.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmUse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.clmUse.Width = 80;
            // 
            // clmDate
            // 
            this.clmDate.HeaderText = "||撮影日時||";
            this.clmDate.Name = "clmDate";
            this.clmDate.ReadOnly = true;
            this.clmDate.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmDate.Width = 74;
            // 
            // clmGain
            // 
            this.clmGain.HeaderText = "||ゲイン||";
            this.clmGain.Name = "clmGain";
            this.clmGain.ReadOnly = true;
            this.clmGain.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmGain.Width = 64;
            // 
            // clmExposure
            // 
            this.clmExposure.HeaderText = "||露光時間[msec]||";
            this.clmExposure.Name = "clmExposure";
            this.clmExposure.ReadOnly = true;
            this.clmExposure.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmExposure.Width = 129;
            // 
            // clmResolution
            // 
            this.clmResolution.HeaderText = "||解像度||";
            this.clmResolution.Name = "clmResolution";
            this.clmResolution.ReadOnly = true;
            this.clmResolution.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmResolution.Width = 74;
            // 
            // clmToolName
            // 
            this.clmToolName.HeaderText = "||工具名称||";
            this.clmToolName.Name = "clmToolName";
            this.clmToolName.ReadOnly = true;
            this.clmToolName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // clmToolNo
            // 
            this.clmToolNo.HeaderText = "||工具番号||";
            this.clmToolNo.Name = "clmToolNo";
            this.clmToolNo.ReadOnly = true;
            this.clmToolNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // clmWorkPartsName
            // 
            this.clmWorkPartsName.HeaderText = "||ワーク品名||";
            this.clmWorkPartsName.Name = "clmWorkPartsName";
            this.clmWorkPartsName.ReadOnly = true;
            this.clmWorkPartsName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmWorkPartsName.Width = 78;
            // 
            // clmWorkPartsNo
            // 
            this.clmWorkPartsNo.HeaderText = "||ワーク品番||";
            this.clmWorkPartsNo.Name = "clmWorkPartsNo";
            this.clmWorkPartsNo.ReadOnly = true;
            this.clmWorkPartsNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmWorkPartsNo.Width = 78;
            // 
            // clmWorkId
            // 
            this.clmWorkId.HeaderText = "||ワークID||";
            this.clmWorkId.Name = "clmWorkId";
            this.clmWorkId.ReadOnly = true;
            this.clmWorkId.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmWorkId.Width = 63;
            // 
            // clmProcessName
            // 
            this.clmProcessName.HeaderText = "||工程名||";
            this.clmProcessName.Name = "clmProcessName";
            this.clmProcessName.ReadOnly = true;
            this.clmProcessName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmProcessName.Width = 74;
            // 
            // clmMainPrgNo
            // 
            this.clmMainPrgNo.HeaderText = "||メインプログラム||";
            this.clmMainPrgNo.Name = "clmMainPrgNo";
            this.clmMainPrgNo.ReadOnly = true;
            this.clmMainPrgNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmMainPrgNo.Width = 95;
            // 
            // clmDummy
            // 
            this.clmDummy.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmDummy.HeaderText = "";
            this.clmDummy.Name = "clmDummy";
            this.clmDummy.ReadOnly = true;
            this.clmDummy.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmDummy.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic;
            // 
            // HistoryPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "HistoryPage";
            this.Size = new System.Drawing.Size(1400, 800);
            this.Load += new System.EventHandler(this.TargetSelectPage_Load);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grid)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion

        Editor editor;
        private Label lblDetail;
        LinerPanel linerPanel1;
        private DateTimePicker dtSearchEndDate;
        private DateTimePicker dtSearchBeginDate;
        private KmButton btnUpdate;
        private Label label1;
        private KmDataGridView grid;
        private KmButton btnAllOff;
        private KmButton btnAllOn;
        DataGridViewCheckBoxExColumn clmUse;
        private DataGridViewTextBoxColumn clmDate;
        private DataGridViewTextBoxColumn clmGain;
        private DataGridViewTextBoxColumn clmExposure;
        private DataGridViewTextBoxColumn clmResolution;
        private DataGridViewTextBoxColumn clmToolName;
        private DataGridViewTextBoxColumn clmToolNo;
        private DataGridViewTextBoxColumn clmWorkPartsName;
        private DataGridViewTextBoxColumn clmWorkPartsNo;
        private DataGridViewTextBoxColumn clmWorkId;
        private DataGridViewTextBoxColumn clmProcessName;
        private DataGridViewTextBoxColumn clmMainPrgNo;
        private DataGridViewTextBoxColumn clmDummy;
    }
}

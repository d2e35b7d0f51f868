using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using System.Drawing;
using System.Windows.Forms;
namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls
{
    partial class ConfigEditCtrl
    {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を、破棄しない場合は false を指定します。</param>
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
        /// コード編集エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ConfigEditCtrl));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.panel1 = new System.Windows.Forms.Panel();
            this.dgvMcList = new KMLib.Controls.KmDataGridView();
            this.clmMcName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.caption2 = new Ralvero.Common.UI.Caption();
            this.lblTransferRobot = new System.Windows.Forms.Label();
            this.caption1 = new Ralvero.Common.UI.Caption();
            this.panel2 = new System.Windows.Forms.Panel();
            this.pnlMcConfigWarning = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.pnlMcConfig = new System.Windows.Forms.Panel();
            this.pnlStopConfig = new System.Windows.Forms.Panel();
            this.lpStopTaskNo = new Ralvero.Common.UI.LinerPanel();
            this.label13 = new System.Windows.Forms.Label();
            this.numStopTaskNo = new Ralvero.Common.UI.NumericBox();
            this.label22 = new System.Windows.Forms.Label();
            this.lpStopStyleNo = new Ralvero.Common.UI.LinerPanel();
            this.numStopStyleNo = new Ralvero.Common.UI.NumericBox();
            this.label18 = new System.Windows.Forms.Label();
            this.pnlStopStationNo = new Ralvero.Common.UI.LinerPanel();
            this.label15 = new System.Windows.Forms.Label();
            this.numStopStationNo = new Ralvero.Common.UI.NumericBox();
            this.label16 = new System.Windows.Forms.Label();
            this.caption5 = new Ralvero.Common.UI.Caption();
            this.linerPanel9 = new Ralvero.Common.UI.LinerPanel();
            this.lblProcessStopLinkDet = new System.Windows.Forms.Label();
            this.bolStopLinkEnabled = new Ralvero.Common.UI.BoolBox();
            this.label14 = new System.Windows.Forms.Label();
            this.pnlWaitStationNo = new Ralvero.Common.UI.LinerPanel();
            this.label11 = new System.Windows.Forms.Label();
            this.numWaitStationNo = new Ralvero.Common.UI.NumericBox();
            this.label12 = new System.Windows.Forms.Label();
            this.linerPanel14 = new Ralvero.Common.UI.LinerPanel();
            this.label19 = new System.Windows.Forms.Label();
            this.bolLinkMcEnable = new Ralvero.Common.UI.BoolBox();
            this.label21 = new System.Windows.Forms.Label();
            this.caption4 = new Ralvero.Common.UI.Caption();
            this.pnlConfig = new System.Windows.Forms.Panel();
            this.linerPanel13 = new Ralvero.Common.UI.LinerPanel();
            this.btnInterMcConfig = new EvlaTix.KMLib.Controls.KmButton();
            this.panel4 = new System.Windows.Forms.Panel();
            this.lblInterMcLinkEnable = new System.Windows.Forms.Label();
            this.label20 = new System.Windows.Forms.Label();
            this.pnlOutStopForecastTime = new Ralvero.Common.UI.LinerPanel();
            this.label7 = new System.Windows.Forms.Label();
            this.numOutStopForecastTime = new Ralvero.Common.UI.NumericBox();
            this.label8 = new System.Windows.Forms.Label();
            this.pnlStandbyTimeout = new Ralvero.Common.UI.LinerPanel();
            this.label5 = new System.Windows.Forms.Label();
            this.numStandbyTimeout = new Ralvero.Common.UI.NumericBox();
            this.label6 = new System.Windows.Forms.Label();
            this.pnlPreMoveTime = new Ralvero.Common.UI.LinerPanel();
            this.label4 = new System.Windows.Forms.Label();
            this.numPreMoveTime = new Ralvero.Common.UI.NumericBox();
            this.label3 = new System.Windows.Forms.Label();
            this.pnlRunOrderSetting = new Ralvero.Common.UI.LinerPanel();
            this.label25 = new System.Windows.Forms.Label();
            this.dgvRunOrderSetting = new KMLib.Controls.KmDataGridView();
            this.clmNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMachinery = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmUp = new Ralvero.Common.UI.DataGridViewButtonExColumn();
            this.clmDown = new Ralvero.Common.UI.DataGridViewButtonExColumn();
            this.label26 = new System.Windows.Forms.Label();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.label23 = new System.Windows.Forms.Label();
            this.bolRunOrder = new Ralvero.Common.UI.BoolBox();
            this.label24 = new System.Windows.Forms.Label();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.btnEditAddress = new System.Windows.Forms.Button();
            this.lblErrAddress = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.label10 = new System.Windows.Forms.Label();
            this.bolEnabled = new Ralvero.Common.UI.BoolBox();
            this.label9 = new System.Windows.Forms.Label();
            this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
            this.txtInfoName = new System.Windows.Forms.TextBox();
            this.label17 = new System.Windows.Forms.Label();
            this.caption3 = new Ralvero.Common.UI.Caption();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.panel3 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.btnEnd = new EvlaTix.KMLib.Controls.KmButton();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.panelEx2 = new Ralvero.Common.UI.PanelEx();
            this.toolTip = new System.Windows.Forms.ToolTip(this.components);
            this.pnlMain.SuspendLayout();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvMcList)).BeginInit();
            this.panel2.SuspendLayout();
            this.pnlMcConfigWarning.SuspendLayout();
            this.pnlMcConfig.SuspendLayout();
            this.pnlStopConfig.SuspendLayout();
            this.lpStopTaskNo.SuspendLayout();
            this.lpStopStyleNo.SuspendLayout();
            this.pnlStopStationNo.SuspendLayout();
            this.linerPanel9.SuspendLayout();
            this.pnlWaitStationNo.SuspendLayout();
            this.linerPanel14.SuspendLayout();
            this.pnlConfig.SuspendLayout();
            this.linerPanel13.SuspendLayout();
            this.pnlOutStopForecastTime.SuspendLayout();
            this.pnlStandbyTimeout.SuspendLayout();
            this.pnlPreMoveTime.SuspendLayout();
            this.pnlRunOrderSetting.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvRunOrderSetting)).BeginInit();
            this.linerPanel4.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.linerPanel12.SuspendLayout();
            this.panel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.panel2);
            this.pnlMain.Controls.Add(this.panelEx1);
            this.pnlMain.Controls.Add(this.panel1);
            this.pnlMain.Controls.Add(this.panelEx2);
            this.pnlMain.Controls.Add(this.panel3);
            this.pnlMain.Size = new System.Drawing.Size(974, 718);
            this.pnlMain.TabIndex = 1;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.dgvMcList);
            this.panel1.Controls.Add(this.caption2);
            this.panel1.Controls.Add(this.lblTransferRobot);
            this.panel1.Controls.Add(this.caption1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(213, 638);
            this.panel1.TabIndex = 0;
            // 
            // dgvMcList
            // 
            this.dgvMcList.AllowUserToAddRows = false;
            this.dgvMcList.AllowUserToDeleteRows = false;
            this.dgvMcList.AllowUserToResizeColumns = false;
            this.dgvMcList.AllowUserToResizeRows = false;
            this.dgvMcList.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvMcList.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvMcList.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvMcList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvMcList.ColumnHeadersVisible = false;
            this.dgvMcList.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmMcName});
            this.dgvMcList.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvMcList.DoubleBuffered = true;
            this.dgvMcList.HideSelection = false;
            this.dgvMcList.Location = new System.Drawing.Point(0, 94);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Undefined;
            this.dgvMcList.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvMcList.MultiSelect = false;
            this.dgvMcList.Name = "dgvMcList";
            this.dgvMcList.ReadOnlyCellSkip = false;
            this.dgvMcList.RowHeadersVisible = false;
            this.dgvMcList.RowTemplate.Height = 25;
            this.dgvMcList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvMcList.Size = new System.Drawing.Size(213, 544);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvMcList.SortOption = dataGridViewSortOption1;
            this.dgvMcList.TabIndex = 3;
            this.dgvMcList.UseEditMenu = false;
            this.dgvMcList.VisualStyle = KMLib.Controls.DataGridViewVisualStyle.Flat;
            this.dgvMcList.SelectionChanged += new System.EventHandler(this.dgvMcList_SelectionChanged);
            // 
            // clmMcName
            // 
            this.clmMcName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmMcName.HeaderText = "Column1";
            this.clmMcName.Name = "clmMcName";
            this.clmMcName.ReadOnly = true;
            this.clmMcName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmMcName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption2.Location = new System.Drawing.Point(0, 64);
            this.caption2.Name = "caption2";
            this.caption2.Size = new System.Drawing.Size(213, 30);
            this.caption2.Style = Ralvero.Common.UI.CaptionStyle.X2;
            this.caption2.TabIndex = 2;
            this.caption2.TabStop = false;
            this.caption2.Text = "||対象設備リスト||";
            // 
            // lblTransferRobot
            // 
            this.lblTransferRobot.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblTransferRobot.Location = new System.Drawing.Point(0, 30);
            this.lblTransferRobot.Name = "lblTransferRobot";
            this.lblTransferRobot.Size = new System.Drawing.Size(213, 34);
            this.lblTransferRobot.TabIndex = 1;
            this.lblTransferRobot.Text = "***";
            this.lblTransferRobot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // caption1
            // 
            this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption1.Location = new System.Drawing.Point(0, 0);
            this.caption1.Name = "caption1";
            this.caption1.Size = new System.Drawing.Size(213, 30);
            this.caption1.Style = Ralvero.Common.UI.CaptionStyle.X2;
            this.caption1.TabIndex = 0;
            this.caption1.TabStop = false;
            this.caption1.Text = "||ロボット||";
            // 
            // panel2
            // 
            this.panel2.AutoScroll = true;
            this.panel2.Controls.Add(this.pnlMcConfigWarning);
            this.panel2.Controls.Add(this.pnlMcConfig);
            this.panel2.Controls.Add(this.caption4);
            this.panel2.Controls.Add(this.pnlConfig);
            this.panel2.Controls.Add(this.caption3);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(218, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(756, 638);
            this.panel2.TabIndex = 1;
            // 
            // pnlMcConfigWarning
            // 
            this.pnlMcConfigWarning.AutoSize = true;
            this.pnlMcConfigWarning.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMcConfigWarning.Controls.Add(this.label1);
            this.pnlMcConfigWarning.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcConfigWarning.Location = new System.Drawing.Point(0, 830);
            this.pnlMcConfigWarning.Name = "pnlMcConfigWarning";
            this.pnlMcConfigWarning.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            this.pnlMcConfigWarning.Size = new System.Drawing.Size(739, 16);
            this.pnlMcConfigWarning.TabIndex = 4;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Location = new System.Drawing.Point(3, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(282, 16);
            this.label1.TabIndex = 2;
            this.label1.Text = "||*設備を選択すると設定が表示されます。||";
            // 
            // pnlMcConfig
            // 
            this.pnlMcConfig.AutoSize = true;
            this.pnlMcConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMcConfig.Controls.Add(this.pnlStopConfig);
            this.pnlMcConfig.Controls.Add(this.linerPanel9);
            this.pnlMcConfig.Controls.Add(this.pnlWaitStationNo);
            this.pnlMcConfig.Controls.Add(this.linerPanel14);
            this.pnlMcConfig.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcConfig.Location = new System.Drawing.Point(0, 550);
            this.pnlMcConfig.Name = "pnlMcConfig";
            this.pnlMcConfig.Size = new System.Drawing.Size(739, 280);
            this.pnlMcConfig.TabIndex = 3;
            // 
            // pnlStopConfig
            // 
            this.pnlStopConfig.AutoSize = true;
            this.pnlStopConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlStopConfig.Controls.Add(this.lpStopTaskNo);
            this.pnlStopConfig.Controls.Add(this.lpStopStyleNo);
            this.pnlStopConfig.Controls.Add(this.pnlStopStationNo);
            this.pnlStopConfig.Controls.Add(this.caption5);
            this.pnlStopConfig.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlStopConfig.Location = new System.Drawing.Point(0, 120);
            this.pnlStopConfig.Name = "pnlStopConfig";
            this.pnlStopConfig.Size = new System.Drawing.Size(739, 160);
            this.pnlStopConfig.TabIndex = 4;
            // 
            // lpStopTaskNo
            // 
            this.lpStopTaskNo.Controls.Add(this.label13);
            this.lpStopTaskNo.Controls.Add(this.numStopTaskNo);
            this.lpStopTaskNo.Controls.Add(this.label22);
            this.lpStopTaskNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpStopTaskNo.Header.FontSize = 0F;
            this.lpStopTaskNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpStopTaskNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpStopTaskNo.Header.Text = "";
            this.lpStopTaskNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpStopTaskNo.Header.Visible = false;
            this.lpStopTaskNo.Header.Width = 150;
            this.lpStopTaskNo.Location = new System.Drawing.Point(0, 120);
            this.lpStopTaskNo.Name = "lpStopTaskNo";
            this.lpStopTaskNo.Size = new System.Drawing.Size(739, 40);
            this.lpStopTaskNo.TabIndex = 5;
            this.lpStopTaskNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpStopTaskNo.UnderlineVisible = false;
            // 
            // label13
            // 
            this.label13.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpStopTaskNo.SetHorizontalDock(this.label13, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label13.Location = new System.Drawing.Point(360, 0);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(171, 40);
            this.label13.TabIndex = 4;
            this.label13.Text = "||*タスク番号は11～入力を行ってください||";
            this.label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpStopTaskNo.SetVerticalDock(this.label13, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // numStopTaskNo
            // 
            this.numStopTaskNo.CanInputText = true;
            this.lpStopTaskNo.SetHorizontalDock(this.numStopTaskNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numStopTaskNo.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numStopTaskNo.Location = new System.Drawing.Point(190, 9);
            this.numStopTaskNo.Name = "numStopTaskNo";
            this.numStopTaskNo.Size = new System.Drawing.Size(170, 23);
            this.numStopTaskNo.TabIndex = 3;
            this.numStopTaskNo.Text = "0";
            this.numStopTaskNo.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.lpStopTaskNo.SetVerticalDock(this.numStopTaskNo, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.numStopTaskNo.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label22
            // 
            this.label22.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpStopTaskNo.SetHorizontalDock(this.label22, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label22.Location = new System.Drawing.Point(0, 0);
            this.label22.Name = "label22";
            this.label22.Size = new System.Drawing.Size(190, 40);
            this.label22.TabIndex = 0;
            this.label22.Text = "||実行タスクNo||";
            this.label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpStopTaskNo.SetVerticalDock(this.label22, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // lpStopStyleNo
            // 
            this.lpStopStyleNo.Controls.Add(this.numStopStyleNo);
            this.lpStopStyleNo.Controls.Add(this.label18);
            this.lpStopStyleNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpStopStyleNo.Header.FontSize = 0F;
            this.lpStopStyleNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lpStopStyleNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.lpStopStyleNo.Header.Text = "";
            this.lpStopStyleNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpStopStyleNo.Header.Visible = false;
            this.lpStopStyleNo.Header.Width = 150;
            this.lpStopStyleNo.Location = new System.Drawing.Point(0, 80);
            this.lpStopStyleNo.Name = "lpStopStyleNo";
            this.lpStopStyleNo.Size = new System.Drawing.Size(739, 40);
            this.lpStopStyleNo.TabIndex = 4;
            this.lpStopStyleNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.lpStopStyleNo.UnderlineVisible = false;
            // 
            // numStopStyleNo
            // 
            this.numStopStyleNo.CanInputText = true;
            this.lpStopStyleNo.SetHorizontalDock(this.numStopStyleNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numStopStyleNo.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numStopStyleNo.Location = new System.Drawing.Point(190, 9);
            this.numStopStyleNo.Name = "numStopStyleNo";
            this.numStopStyleNo.Size = new System.Drawing.Size(170, 23);
            this.numStopStyleNo.TabIndex = 3;
            this.numStopStyleNo.Text = "0";
            this.numStopStyleNo.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.lpStopStyleNo.SetVerticalDock(this.numStopStyleNo, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.numStopStyleNo.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label18
            // 
            this.label18.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lpStopStyleNo.SetHorizontalDock(this.label18, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label18.Location = new System.Drawing.Point(0, 0);
            this.label18.Name = "label18";
            this.label18.Size = new System.Drawing.Size(190, 40);
            this.label18.TabIndex = 0;
            this.label18.Text = "||実行StyleNo||";
            this.label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lpStopStyleNo.SetVerticalDock(this.label18, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // pnlStopStationNo
            // 
            this.pnlStopStationNo.Controls.Add(this.label15);
            this.pnlStopStationNo.Controls.Add(this.numStopStationNo);
            this.pnlStopStationNo.Controls.Add(this.label16);
            this.pnlStopStationNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlStopStationNo.Header.FontSize = 0F;
            this.pnlStopStationNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlStopStationNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlStopStationNo.Header.Text = "";
            this.pnlStopStationNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlStopStationNo.Header.Visible = false;
            this.pnlStopStationNo.Header.Width = 150;
            this.pnlStopStationNo.Location = new System.Drawing.Point(0, 40);
            this.pnlStopStationNo.Name = "pnlStopStationNo";
            this.pnlStopStationNo.Size = new System.Drawing.Size(739, 40);
            this.pnlStopStationNo.TabIndex = 3;
            this.pnlStopStationNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlStopStationNo.UnderlineVisible = false;
            // 
            // label15
            // 
            this.label15.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlStopStationNo.SetHorizontalDock(this.label15, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label15.Location = new System.Drawing.Point(360, 0);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(379, 40);
            this.label15.TabIndex = 2;
            this.label15.Text = "||*このステーションに移動しロボットアームを動作させます||";
            this.label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlStopStationNo.SetVerticalDock(this.label15, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // numStopStationNo
            // 
            this.numStopStationNo.CanInputText = true;
            this.pnlStopStationNo.SetHorizontalDock(this.numStopStationNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numStopStationNo.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numStopStationNo.Location = new System.Drawing.Point(190, 9);
            this.numStopStationNo.Name = "numStopStationNo";
            this.numStopStationNo.Size = new System.Drawing.Size(170, 23);
            this.numStopStationNo.TabIndex = 3;
            this.numStopStationNo.Text = "0";
            this.numStopStationNo.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlStopStationNo.SetVerticalDock(this.numStopStationNo, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.numStopStationNo.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label16
            // 
            this.label16.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlStopStationNo.SetHorizontalDock(this.label16, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label16.Location = new System.Drawing.Point(0, 0);
            this.label16.Name = "label16";
            this.label16.Size = new System.Drawing.Size(190, 40);
            this.label16.TabIndex = 0;
            this.label16.Text = "||動作ステーションNo||";
            this.label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlStopStationNo.SetVerticalDock(this.label16, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // caption5
            // 
            this.caption5.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption5.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption5.Location = new System.Drawing.Point(0, 0);
            this.caption5.Name = "caption5";
            this.caption5.Size = new System.Drawing.Size(739, 40);
            this.caption5.Style = Ralvero.Common.UI.CaptionStyle.X0;
            this.caption5.TabIndex = 2;
            this.caption5.TabStop = false;
            this.caption5.Text = "||設備別工程間停止設定||";
            // 
            // linerPanel9
            // 
            this.linerPanel9.Controls.Add(this.lblProcessStopLinkDet);
            this.linerPanel9.Controls.Add(this.bolStopLinkEnabled);
            this.linerPanel9.Controls.Add(this.label14);
            this.linerPanel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel9.Header.FontSize = 0F;
            this.linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel9.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel9.Header.Text = "";
            this.linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.Header.Visible = false;
            this.linerPanel9.Header.Width = 150;
            this.linerPanel9.Location = new System.Drawing.Point(0, 80);
            this.linerPanel9.Name = "linerPanel9";
            this.linerPanel9.Size = new System.Drawing.Size(739, 40);
            this.linerPanel9.TabIndex = 3;
            this.linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel9.UnderlineVisible = false;
            // 
            // lblProcessStopLinkDet
            // 
            this.lblProcessStopLinkDet.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel9.SetHorizontalDock(this.lblProcessStopLinkDet, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.lblProcessStopLinkDet.Location = new System.Drawing.Point(360, 0);
            this.lblProcessStopLinkDet.Name = "lblProcessStopLinkDet";
            this.lblProcessStopLinkDet.Size = new System.Drawing.Size(379, 40);
            this.lblProcessStopLinkDet.TabIndex = 4;
            this.lblProcessStopLinkDet.Text = "||*有効の場合 工程間停止時に動作を行います||";
            this.lblProcessStopLinkDet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.SetVerticalDock(this.lblProcessStopLinkDet, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // bolStopLinkEnabled
            // 
            this.bolStopLinkEnabled.FalseText = "||無効||";
            this.bolStopLinkEnabled.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel9.SetHorizontalDock(this.bolStopLinkEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolStopLinkEnabled.IsVertical = false;
            this.bolStopLinkEnabled.Location = new System.Drawing.Point(190, 0);
            this.bolStopLinkEnabled.Name = "bolStopLinkEnabled";
            this.bolStopLinkEnabled.ReversArrange = false;
            this.bolStopLinkEnabled.Size = new System.Drawing.Size(170, 40);
            this.bolStopLinkEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.X0;
            this.bolStopLinkEnabled.TabIndex = 2;
            this.bolStopLinkEnabled.TrueText = "||有効||";
            this.bolStopLinkEnabled.Value = true;
            this.linerPanel9.SetVerticalDock(this.bolStopLinkEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.bolStopLinkEnabled.ValueChanged += new System.EventHandler(this.ctrl_Change);
            // 
            // label14
            // 
            this.label14.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel9.SetHorizontalDock(this.label14, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label14.Location = new System.Drawing.Point(0, 0);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(190, 40);
            this.label14.TabIndex = 0;
            this.label14.Text = "||工程間停止時連携||";
            this.label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.SetVerticalDock(this.label14, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // pnlWaitStationNo
            // 
            this.pnlWaitStationNo.Controls.Add(this.label11);
            this.pnlWaitStationNo.Controls.Add(this.numWaitStationNo);
            this.pnlWaitStationNo.Controls.Add(this.label12);
            this.pnlWaitStationNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWaitStationNo.Header.FontSize = 0F;
            this.pnlWaitStationNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlWaitStationNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlWaitStationNo.Header.Text = "";
            this.pnlWaitStationNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWaitStationNo.Header.Visible = false;
            this.pnlWaitStationNo.Header.Width = 150;
            this.pnlWaitStationNo.Location = new System.Drawing.Point(0, 40);
            this.pnlWaitStationNo.Name = "pnlWaitStationNo";
            this.pnlWaitStationNo.Size = new System.Drawing.Size(739, 40);
            this.pnlWaitStationNo.TabIndex = 2;
            this.pnlWaitStationNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWaitStationNo.UnderlineVisible = false;
            // 
            // label11
            // 
            this.label11.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlWaitStationNo.SetHorizontalDock(this.label11, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label11.Location = new System.Drawing.Point(360, 0);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(379, 40);
            this.label11.TabIndex = 2;
            this.label11.Text = "||*作業ステーション移動前に待機するステーション||";
            this.label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWaitStationNo.SetVerticalDock(this.label11, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // numWaitStationNo
            // 
            this.numWaitStationNo.CanInputText = true;
            this.pnlWaitStationNo.SetHorizontalDock(this.numWaitStationNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numWaitStationNo.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numWaitStationNo.Location = new System.Drawing.Point(190, 9);
            this.numWaitStationNo.Name = "numWaitStationNo";
            this.numWaitStationNo.Size = new System.Drawing.Size(170, 23);
            this.numWaitStationNo.TabIndex = 3;
            this.numWaitStationNo.Text = "0";
            this.numWaitStationNo.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlWaitStationNo.SetVerticalDock(this.numWaitStationNo, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.numWaitStationNo.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label12
            // 
            this.label12.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlWaitStationNo.SetHorizontalDock(this.label12, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label12.Location = new System.Drawing.Point(0, 0);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(190, 40);
            this.label12.TabIndex = 0;
            this.label12.Text = "||待機ステーションNo||";
            this.label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlWaitStationNo.SetVerticalDock(this.label12, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanel14
            // 
            this.linerPanel14.Controls.Add(this.label19);
            this.linerPanel14.Controls.Add(this.bolLinkMcEnable);
            this.linerPanel14.Controls.Add(this.label21);
            this.linerPanel14.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel14.Header.FontSize = 0F;
            this.linerPanel14.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel14.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel14.Header.Text = "";
            this.linerPanel14.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel14.Header.Visible = false;
            this.linerPanel14.Header.Width = 150;
            this.linerPanel14.Location = new System.Drawing.Point(0, 0);
            this.linerPanel14.Name = "linerPanel14";
            this.linerPanel14.Size = new System.Drawing.Size(739, 40);
            this.linerPanel14.TabIndex = 5;
            this.linerPanel14.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel14.UnderlineVisible = false;
            // 
            // label19
            // 
            this.label19.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel14.SetHorizontalDock(this.label19, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label19.Location = new System.Drawing.Point(360, 0);
            this.label19.Name = "label19";
            this.label19.Size = new System.Drawing.Size(379, 40);
            this.label19.TabIndex = 3;
            this.label19.Text = "||*無効の場合連携動作を行いません||";
            this.label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel14.SetVerticalDock(this.label19, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // bolLinkMcEnable
            // 
            this.bolLinkMcEnable.FalseText = "||無効||";
            this.bolLinkMcEnable.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel14.SetHorizontalDock(this.bolLinkMcEnable, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolLinkMcEnable.IsVertical = false;
            this.bolLinkMcEnable.Location = new System.Drawing.Point(190, 0);
            this.bolLinkMcEnable.Name = "bolLinkMcEnable";
            this.bolLinkMcEnable.ReversArrange = false;
            this.bolLinkMcEnable.Size = new System.Drawing.Size(170, 40);
            this.bolLinkMcEnable.Style = Ralvero.Common.UI.BoolBoxStyle.X0;
            this.bolLinkMcEnable.TabIndex = 1;
            this.bolLinkMcEnable.TrueText = "||有効||";
            this.bolLinkMcEnable.Value = true;
            this.linerPanel14.SetVerticalDock(this.bolLinkMcEnable, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.bolLinkMcEnable.ValueChanged += new System.EventHandler(this.ctrl_Change);
            // 
            // label21
            // 
            this.label21.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel14.SetHorizontalDock(this.label21, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label21.Location = new System.Drawing.Point(0, 0);
            this.label21.Name = "label21";
            this.label21.Size = new System.Drawing.Size(190, 40);
            this.label21.TabIndex = 0;
            this.label21.Text = "||連携動作が有効か||";
            this.label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel14.SetVerticalDock(this.label21, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // caption4
            // 
            this.caption4.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption4.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption4.Location = new System.Drawing.Point(0, 510);
            this.caption4.Name = "caption4";
            this.caption4.Size = new System.Drawing.Size(739, 40);
            this.caption4.Style = Ralvero.Common.UI.CaptionStyle.X0;
            this.caption4.TabIndex = 1;
            this.caption4.TabStop = false;
            this.caption4.Text = "||設備別設定||";
            // 
            // pnlConfig
            // 
            this.pnlConfig.AutoSize = true;
            this.pnlConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlConfig.Controls.Add(this.linerPanel13);
            this.pnlConfig.Controls.Add(this.pnlOutStopForecastTime);
            this.pnlConfig.Controls.Add(this.pnlStandbyTimeout);
            this.pnlConfig.Controls.Add(this.pnlPreMoveTime);
            this.pnlConfig.Controls.Add(this.pnlRunOrderSetting);
            this.pnlConfig.Controls.Add(this.linerPanel4);
            this.pnlConfig.Controls.Add(this.linerPanel3);
            this.pnlConfig.Controls.Add(this.linerPanel7);
            this.pnlConfig.Controls.Add(this.linerPanel12);
            this.pnlConfig.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlConfig.Location = new System.Drawing.Point(0, 40);
            this.pnlConfig.Name = "pnlConfig";
            this.pnlConfig.Size = new System.Drawing.Size(739, 470);
            this.pnlConfig.TabIndex = 5;
            // 
            // linerPanel13
            // 
            this.linerPanel13.Controls.Add(this.btnInterMcConfig);
            this.linerPanel13.Controls.Add(this.panel4);
            this.linerPanel13.Controls.Add(this.lblInterMcLinkEnable);
            this.linerPanel13.Controls.Add(this.label20);
            this.linerPanel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel13.Header.FontSize = 0F;
            this.linerPanel13.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel13.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel13.Header.Text = "";
            this.linerPanel13.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel13.Header.Visible = false;
            this.linerPanel13.Header.Width = 150;
            this.linerPanel13.Location = new System.Drawing.Point(0, 430);
            this.linerPanel13.Name = "linerPanel13";
            this.linerPanel13.Size = new System.Drawing.Size(739, 40);
            this.linerPanel13.TabIndex = 6;
            this.linerPanel13.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel13.UnderlineVisible = false;
            // 
            // btnInterMcConfig
            // 
            this.btnInterMcConfig.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnInterMcConfig.BackgroundImage")));
            this.btnInterMcConfig.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnInterMcConfig.BackgroundSize = Ralvero.Common.UI.BackgroundSize.AutoSize;
            this.btnInterMcConfig.DisabledImage = null;
            this.btnInterMcConfig.EnabledImage = null;
            this.btnInterMcConfig.FillColor = System.Drawing.Color.Transparent;
            this.btnInterMcConfig.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel13.SetHorizontalDock(this.btnInterMcConfig, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnInterMcConfig.Location = new System.Drawing.Point(300, 0);
            this.btnInterMcConfig.Name = "btnInterMcConfig";
            this.btnInterMcConfig.Size = new System.Drawing.Size(150, 40);
            this.btnInterMcConfig.Style = Ralvero.Common.UI.ButtonStyle.X0;
            this.btnInterMcConfig.TabIndex = 7;
            this.btnInterMcConfig.Text = "||連動設定||";
            this.btnInterMcConfig.UseVisualStyleBackColor = true;
            this.linerPanel13.SetVerticalDock(this.btnInterMcConfig, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnInterMcConfig.Click += new System.EventHandler(this.btnInterMcConfig_Click);
            // 
            // panel4
            // 
            this.linerPanel13.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel4.Location = new System.Drawing.Point(290, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(10, 40);
            this.panel4.TabIndex = 6;
            this.linerPanel13.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // lblInterMcLinkEnable
            // 
            this.lblInterMcLinkEnable.AutoEllipsis = true;
            this.lblInterMcLinkEnable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblInterMcLinkEnable.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel13.SetHorizontalDock(this.lblInterMcLinkEnable, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblInterMcLinkEnable.Location = new System.Drawing.Point(190, 0);
            this.lblInterMcLinkEnable.Name = "lblInterMcLinkEnable";
            this.lblInterMcLinkEnable.Size = new System.Drawing.Size(100, 40);
            this.lblInterMcLinkEnable.TabIndex = 4;
            this.lblInterMcLinkEnable.Text = "***";
            this.lblInterMcLinkEnable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel13.SetVerticalDock(this.lblInterMcLinkEnable, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // label20
            // 
            this.label20.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel13.SetHorizontalDock(this.label20, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label20.Location = new System.Drawing.Point(0, 0);
            this.label20.Name = "label20";
            this.label20.Size = new System.Drawing.Size(190, 40);
            this.label20.TabIndex = 0;
            this.label20.Text = "||設備間連動設定||";
            this.label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel13.SetVerticalDock(this.label20, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // pnlOutStopForecastTime
            // 
            this.pnlOutStopForecastTime.Controls.Add(this.label7);
            this.pnlOutStopForecastTime.Controls.Add(this.numOutStopForecastTime);
            this.pnlOutStopForecastTime.Controls.Add(this.label8);
            this.pnlOutStopForecastTime.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlOutStopForecastTime.Header.FontSize = 0F;
            this.pnlOutStopForecastTime.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlOutStopForecastTime.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlOutStopForecastTime.Header.Text = "";
            this.pnlOutStopForecastTime.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlOutStopForecastTime.Header.Visible = false;
            this.pnlOutStopForecastTime.Header.Width = 150;
            this.pnlOutStopForecastTime.Location = new System.Drawing.Point(0, 390);
            this.pnlOutStopForecastTime.Name = "pnlOutStopForecastTime";
            this.pnlOutStopForecastTime.Size = new System.Drawing.Size(739, 40);
            this.pnlOutStopForecastTime.TabIndex = 3;
            this.pnlOutStopForecastTime.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlOutStopForecastTime.UnderlineVisible = false;
            // 
            // label7
            // 
            this.label7.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlOutStopForecastTime.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label7.Location = new System.Drawing.Point(360, 0);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(379, 40);
            this.label7.TabIndex = 2;
            this.label7.Text = "||*停止予測時間よりこの時間経過した場合に次の設備へ待機します||";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlOutStopForecastTime.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // numOutStopForecastTime
            // 
            this.numOutStopForecastTime.CanInputText = true;
            this.pnlOutStopForecastTime.SetHorizontalDock(this.numOutStopForecastTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numOutStopForecastTime.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numOutStopForecastTime.Location = new System.Drawing.Point(190, 9);
            this.numOutStopForecastTime.Name = "numOutStopForecastTime";
            this.numOutStopForecastTime.Size = new System.Drawing.Size(170, 23);
            this.numOutStopForecastTime.TabIndex = 4;
            this.numOutStopForecastTime.Text = "0";
            this.numOutStopForecastTime.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlOutStopForecastTime.SetVerticalDock(this.numOutStopForecastTime, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.numOutStopForecastTime.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label8
            // 
            this.label8.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlOutStopForecastTime.SetHorizontalDock(this.label8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label8.Location = new System.Drawing.Point(0, 0);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(190, 40);
            this.label8.TabIndex = 0;
            this.label8.Text = "||停止予測外れ時間[分]||";
            this.label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlOutStopForecastTime.SetVerticalDock(this.label8, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // pnlStandbyTimeout
            // 
            this.pnlStandbyTimeout.Controls.Add(this.label5);
            this.pnlStandbyTimeout.Controls.Add(this.numStandbyTimeout);
            this.pnlStandbyTimeout.Controls.Add(this.label6);
            this.pnlStandbyTimeout.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlStandbyTimeout.Header.FontSize = 0F;
            this.pnlStandbyTimeout.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlStandbyTimeout.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlStandbyTimeout.Header.Text = "";
            this.pnlStandbyTimeout.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlStandbyTimeout.Header.Visible = false;
            this.pnlStandbyTimeout.Header.Width = 150;
            this.pnlStandbyTimeout.Location = new System.Drawing.Point(0, 350);
            this.pnlStandbyTimeout.Name = "pnlStandbyTimeout";
            this.pnlStandbyTimeout.Size = new System.Drawing.Size(739, 40);
            this.pnlStandbyTimeout.TabIndex = 2;
            this.pnlStandbyTimeout.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlStandbyTimeout.UnderlineVisible = false;
            // 
            // label5
            // 
            this.label5.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlStandbyTimeout.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label5.Location = new System.Drawing.Point(360, 0);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(379, 40);
            this.label5.TabIndex = 2;
            this.label5.Text = "||*待機中に他の設備が停止した場合移動開始を行う時間||";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlStandbyTimeout.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // numStandbyTimeout
            // 
            this.numStandbyTimeout.CanInputText = true;
            this.pnlStandbyTimeout.SetHorizontalDock(this.numStandbyTimeout, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numStandbyTimeout.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numStandbyTimeout.Location = new System.Drawing.Point(190, 9);
            this.numStandbyTimeout.Name = "numStandbyTimeout";
            this.numStandbyTimeout.Size = new System.Drawing.Size(170, 23);
            this.numStandbyTimeout.TabIndex = 4;
            this.numStandbyTimeout.Text = "0";
            this.numStandbyTimeout.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlStandbyTimeout.SetVerticalDock(this.numStandbyTimeout, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.numStandbyTimeout.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label6
            // 
            this.label6.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlStandbyTimeout.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label6.Location = new System.Drawing.Point(0, 0);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(190, 40);
            this.label6.TabIndex = 0;
            this.label6.Text = "||待機中別設備移動時間[分]||";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlStandbyTimeout.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // pnlPreMoveTime
            // 
            this.pnlPreMoveTime.Controls.Add(this.label4);
            this.pnlPreMoveTime.Controls.Add(this.numPreMoveTime);
            this.pnlPreMoveTime.Controls.Add(this.label3);
            this.pnlPreMoveTime.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlPreMoveTime.Header.FontSize = 0F;
            this.pnlPreMoveTime.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlPreMoveTime.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlPreMoveTime.Header.Text = "";
            this.pnlPreMoveTime.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlPreMoveTime.Header.Visible = false;
            this.pnlPreMoveTime.Header.Width = 150;
            this.pnlPreMoveTime.Location = new System.Drawing.Point(0, 310);
            this.pnlPreMoveTime.Name = "pnlPreMoveTime";
            this.pnlPreMoveTime.Size = new System.Drawing.Size(739, 40);
            this.pnlPreMoveTime.TabIndex = 1;
            this.pnlPreMoveTime.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlPreMoveTime.UnderlineVisible = false;
            // 
            // label4
            // 
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlPreMoveTime.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label4.Location = new System.Drawing.Point(360, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(379, 40);
            this.label4.TabIndex = 2;
            this.label4.Text = "||*停止予測がこの時間以下になった場合ロボットが移動します||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlPreMoveTime.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // numPreMoveTime
            // 
            this.numPreMoveTime.CanInputText = true;
            this.pnlPreMoveTime.SetHorizontalDock(this.numPreMoveTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.numPreMoveTime.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.numPreMoveTime.Location = new System.Drawing.Point(190, 9);
            this.numPreMoveTime.Name = "numPreMoveTime";
            this.numPreMoveTime.Size = new System.Drawing.Size(170, 23);
            this.numPreMoveTime.TabIndex = 3;
            this.numPreMoveTime.Text = "0";
            this.numPreMoveTime.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlPreMoveTime.SetVerticalDock(this.numPreMoveTime, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.numPreMoveTime.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label3
            // 
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlPreMoveTime.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(0, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(190, 40);
            this.label3.TabIndex = 0;
            this.label3.Text = "||停止事前移動開始時間[分]||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlPreMoveTime.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // pnlRunOrderSetting
            // 
            this.pnlRunOrderSetting.Controls.Add(this.label25);
            this.pnlRunOrderSetting.Controls.Add(this.dgvRunOrderSetting);
            this.pnlRunOrderSetting.Controls.Add(this.label26);
            this.pnlRunOrderSetting.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlRunOrderSetting.Header.FontSize = 0F;
            this.pnlRunOrderSetting.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlRunOrderSetting.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlRunOrderSetting.Header.Text = "";
            this.pnlRunOrderSetting.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlRunOrderSetting.Header.Visible = false;
            this.pnlRunOrderSetting.Header.Width = 150;
            this.pnlRunOrderSetting.Location = new System.Drawing.Point(0, 160);
            this.pnlRunOrderSetting.Name = "pnlRunOrderSetting";
            this.pnlRunOrderSetting.Size = new System.Drawing.Size(739, 150);
            this.pnlRunOrderSetting.TabIndex = 8;
            this.pnlRunOrderSetting.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlRunOrderSetting.UnderlineVisible = false;
            // 
            // label25
            // 
            this.label25.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlRunOrderSetting.SetHorizontalDock(this.label25, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label25.Location = new System.Drawing.Point(490, 0);
            this.label25.Name = "label25";
            this.label25.Size = new System.Drawing.Size(249, 150);
            this.label25.TabIndex = 3;
            this.label25.Text = "||*上から順番に実行を行います。\r\n 無効の設備は順番がスキップされその次の設備が実行されます。||";
            this.label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlRunOrderSetting.SetVerticalDock(this.label25, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // dgvRunOrderSetting
            // 
            this.dgvRunOrderSetting.AllowUserToAddRows = false;
            this.dgvRunOrderSetting.AllowUserToDeleteRows = false;
            this.dgvRunOrderSetting.AllowUserToResizeColumns = false;
            this.dgvRunOrderSetting.AllowUserToResizeRows = false;
            this.dgvRunOrderSetting.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvRunOrderSetting.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvRunOrderSetting.ColumnHeadersVisible = false;
            this.dgvRunOrderSetting.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmNo,
            this.clmMachinery,
            this.clmUp,
            this.clmDown});
            this.dgvRunOrderSetting.DoubleBuffered = true;
            this.dgvRunOrderSetting.HideSelection = false;
            this.pnlRunOrderSetting.SetHorizontalDock(this.dgvRunOrderSetting, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.dgvRunOrderSetting.Location = new System.Drawing.Point(190, 0);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Undefined;
            this.dgvRunOrderSetting.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgvRunOrderSetting.MultiSelect = false;
            this.dgvRunOrderSetting.Name = "dgvRunOrderSetting";
            this.dgvRunOrderSetting.ReadOnlyCellSkip = false;
            this.dgvRunOrderSetting.RowHeadersVisible = false;
            this.dgvRunOrderSetting.RowTemplate.Height = 25;
            this.dgvRunOrderSetting.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvRunOrderSetting.Size = new System.Drawing.Size(300, 150);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvRunOrderSetting.SortOption = dataGridViewSortOption2;
            this.dgvRunOrderSetting.TabIndex = 4;
            this.dgvRunOrderSetting.UseEditMenu = false;
            this.pnlRunOrderSetting.SetVerticalDock(this.dgvRunOrderSetting, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.dgvRunOrderSetting.VisualStyle = KMLib.Controls.DataGridViewVisualStyle.Flat;
            this.dgvRunOrderSetting.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvRunOrderSetting_CellClick);
            // 
            // clmNo
            // 
            this.clmNo.HeaderText = "clmNo";
            this.clmNo.Name = "clmNo";
            this.clmNo.ReadOnly = true;
            this.clmNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmNo.Width = 30;
            // 
            // clmMachinery
            // 
            this.clmMachinery.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmMachinery.HeaderText = "clmMachinery";
            this.clmMachinery.Name = "clmMachinery";
            this.clmMachinery.ReadOnly = true;
            this.clmMachinery.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmMachinery.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmUp
            // 
            this.clmUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.clmUp.HeaderText = "clmUp";
            this.clmUp.Name = "clmUp";
            this.clmUp.ReadOnly = true;
            this.clmUp.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmUp.Width = 30;
            // 
            // clmDown
            // 
            this.clmDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.clmDown.HeaderText = "clmDown";
            this.clmDown.Name = "clmDown";
            this.clmDown.ReadOnly = true;
            this.clmDown.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmDown.Width = 30;
            // 
            // label26
            // 
            this.label26.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlRunOrderSetting.SetHorizontalDock(this.label26, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label26.Location = new System.Drawing.Point(0, 0);
            this.label26.Name = "label26";
            this.label26.Size = new System.Drawing.Size(190, 150);
            this.label26.TabIndex = 0;
            this.label26.Text = "||順番設定||";
            this.label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlRunOrderSetting.SetVerticalDock(this.label26, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.label23);
            this.linerPanel4.Controls.Add(this.bolRunOrder);
            this.linerPanel4.Controls.Add(this.label24);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 120);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(739, 40);
            this.linerPanel4.TabIndex = 7;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // label23
            // 
            this.label23.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label23, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label23.Location = new System.Drawing.Point(390, 0);
            this.label23.Name = "label23";
            this.label23.Size = new System.Drawing.Size(349, 40);
            this.label23.TabIndex = 3;
            this.label23.Text = "||*指定順は有効な対象設備の実行順を指定します。||";
            this.label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.label23, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // bolRunOrder
            // 
            this.bolRunOrder.FalseText = "||指定順||";
            this.bolRunOrder.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.bolRunOrder, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolRunOrder.IsVertical = false;
            this.bolRunOrder.Location = new System.Drawing.Point(190, 0);
            this.bolRunOrder.Name = "bolRunOrder";
            this.bolRunOrder.ReversArrange = false;
            this.bolRunOrder.Size = new System.Drawing.Size(200, 40);
            this.bolRunOrder.Style = Ralvero.Common.UI.BoolBoxStyle.X0;
            this.bolRunOrder.TabIndex = 1;
            this.bolRunOrder.TrueText = "||停止順||";
            this.bolRunOrder.Value = true;
            this.linerPanel4.SetVerticalDock(this.bolRunOrder, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.bolRunOrder.ValueChanged += new System.EventHandler(this.ctrl_Change);
            // 
            // label24
            // 
            this.label24.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label24, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label24.Location = new System.Drawing.Point(0, 0);
            this.label24.Name = "label24";
            this.label24.Size = new System.Drawing.Size(190, 40);
            this.label24.TabIndex = 0;
            this.label24.Text = "||連携実行順||";
            this.label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.label24, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.btnEditAddress);
            this.linerPanel3.Controls.Add(this.lblErrAddress);
            this.linerPanel3.Controls.Add(this.label2);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 80);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(739, 40);
            this.linerPanel3.TabIndex = 0;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // btnEditAddress
            // 
            this.linerPanel3.SetHorizontalDock(this.btnEditAddress, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnEditAddress.Image = global::EvlaTix.TransferRobotArmLinkPlugin.Properties.Resources.edit;
            this.btnEditAddress.Location = new System.Drawing.Point(507, 5);
            this.btnEditAddress.Name = "btnEditAddress";
            this.btnEditAddress.Size = new System.Drawing.Size(35, 31);
            this.btnEditAddress.TabIndex = 2;
            this.btnEditAddress.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnEditAddress, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.btnEditAddress.Click += new System.EventHandler(this.btnEditAddress_Click);
            // 
            // lblErrAddress
            // 
            this.lblErrAddress.AutoEllipsis = true;
            this.lblErrAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblErrAddress.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.lblErrAddress, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblErrAddress.Location = new System.Drawing.Point(190, 9);
            this.lblErrAddress.Name = "lblErrAddress";
            this.lblErrAddress.Size = new System.Drawing.Size(317, 23);
            this.lblErrAddress.TabIndex = 3;
            this.lblErrAddress.Text = "***";
            this.lblErrAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.lblErrAddress, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // label2
            // 
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(190, 40);
            this.label2.TabIndex = 0;
            this.label2.Text = "||異常通知メールアドレス||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.label10);
            this.linerPanel7.Controls.Add(this.bolEnabled);
            this.linerPanel7.Controls.Add(this.label9);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 40);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(739, 40);
            this.linerPanel7.TabIndex = 4;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // label10
            // 
            this.label10.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel7.SetHorizontalDock(this.label10, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label10.Location = new System.Drawing.Point(390, 0);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(349, 40);
            this.label10.TabIndex = 3;
            this.label10.Text = "||無効の場合本設定での動作を行いません||";
            this.label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.SetVerticalDock(this.label10, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // bolEnabled
            // 
            this.bolEnabled.FalseText = "||無効||";
            this.bolEnabled.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel7.SetHorizontalDock(this.bolEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolEnabled.IsVertical = false;
            this.bolEnabled.Location = new System.Drawing.Point(190, 0);
            this.bolEnabled.Name = "bolEnabled";
            this.bolEnabled.ReversArrange = false;
            this.bolEnabled.Size = new System.Drawing.Size(200, 40);
            this.bolEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.X0;
            this.bolEnabled.TabIndex = 1;
            this.bolEnabled.TrueText = "||有効||";
            this.bolEnabled.Value = true;
            this.linerPanel7.SetVerticalDock(this.bolEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.bolEnabled.ValueChanged += new System.EventHandler(this.ctrl_Change);
            // 
            // label9
            // 
            this.label9.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel7.SetHorizontalDock(this.label9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label9.Location = new System.Drawing.Point(0, 0);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(190, 40);
            this.label9.TabIndex = 0;
            this.label9.Text = "||設定が有効か||";
            this.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.SetVerticalDock(this.label9, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // linerPanel12
            // 
            this.linerPanel12.Controls.Add(this.txtInfoName);
            this.linerPanel12.Controls.Add(this.label17);
            this.linerPanel12.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel12.Header.FontSize = 0F;
            this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel12.Header.Text = "";
            this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.Header.Visible = false;
            this.linerPanel12.Header.Width = 150;
            this.linerPanel12.Location = new System.Drawing.Point(0, 0);
            this.linerPanel12.Name = "linerPanel12";
            this.linerPanel12.Size = new System.Drawing.Size(739, 40);
            this.linerPanel12.TabIndex = 5;
            this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel12.UnderlineVisible = false;
            // 
            // txtInfoName
            // 
            this.linerPanel12.SetHorizontalDock(this.txtInfoName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.txtInfoName.Location = new System.Drawing.Point(190, 9);
            this.txtInfoName.Name = "txtInfoName";
            this.txtInfoName.Size = new System.Drawing.Size(342, 23);
            this.txtInfoName.TabIndex = 1;
            this.linerPanel12.SetVerticalDock(this.txtInfoName, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.txtInfoName.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label17
            // 
            this.label17.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel12.SetHorizontalDock(this.label17, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label17.Location = new System.Drawing.Point(0, 0);
            this.label17.Name = "label17";
            this.label17.Size = new System.Drawing.Size(190, 40);
            this.label17.TabIndex = 0;
            this.label17.Text = "||設定名称||";
            this.label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel12.SetVerticalDock(this.label17, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // caption3
            // 
            this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption3.Location = new System.Drawing.Point(0, 0);
            this.caption3.Name = "caption3";
            this.caption3.Size = new System.Drawing.Size(739, 40);
            this.caption3.Style = Ralvero.Common.UI.CaptionStyle.X0;
            this.caption3.TabIndex = 0;
            this.caption3.TabStop = false;
            this.caption3.Text = "||連携設定||";
            // 
            // panelEx1
            // 
            this.panelEx1.AutoScrollControlIntoView = true;
            this.panelEx1.BackColor = System.Drawing.Color.Transparent;
            this.panelEx1.BorderColor = System.Drawing.Color.Black;
            this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx1.BorderWidth = 0;
            this.panelEx1.Curvature = 0;
            this.panelEx1.Cutting = 0;
            this.panelEx1.Dock = System.Windows.Forms.DockStyle.Left;
            this.panelEx1.FillColor = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new System.Drawing.Point(213, 0);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = false;
            this.panelEx1.ShowVSeparator = true;
            this.panelEx1.Size = new System.Drawing.Size(5, 638);
            this.panelEx1.TabIndex = 0;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.linerPanel2);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel3.Location = new System.Drawing.Point(0, 643);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(974, 75);
            this.panel3.TabIndex = 0;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.linerPanel1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(974, 75);
            this.linerPanel2.TabIndex = 1;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnCancel);
            this.linerPanel1.Controls.Add(this.btnEnd);
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel2.SetHorizontalDock(this.linerPanel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.linerPanel1.Location = new System.Drawing.Point(237, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(500, 75);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            this.linerPanel2.SetVerticalDock(this.linerPanel1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = Ralvero.Common.UI.BackgroundSize.AutoSize;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnCancel.Location = new System.Drawing.Point(295, 12);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(160, 50);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.X0;
            this.btnCancel.TabIndex = 1;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnEnd
            // 
            this.btnEnd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEnd.BackgroundImage")));
            this.btnEnd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEnd.BackgroundSize = Ralvero.Common.UI.BackgroundSize.AutoSize;
            this.btnEnd.DisabledImage = null;
            this.btnEnd.EnabledImage = null;
            this.btnEnd.FillColor = System.Drawing.Color.Transparent;
            this.btnEnd.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnEnd.Location = new System.Drawing.Point(45, 12);
            this.btnEnd.Name = "btnEnd";
            this.btnEnd.Size = new System.Drawing.Size(160, 50);
            this.btnEnd.Style = Ralvero.Common.UI.ButtonStyle.X0;
            this.btnEnd.TabIndex = 0;
            this.btnEnd.Text = "||設定完了||";
            this.btnEnd.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.btnEnd.Click += new System.EventHandler(this.btnEnd_Click);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // panelEx2
            // 
            this.panelEx2.AutoScrollControlIntoView = true;
            this.panelEx2.BackColor = System.Drawing.Color.Transparent;
            this.panelEx2.BorderColor = System.Drawing.Color.Black;
            this.panelEx2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx2.BorderWidth = 0;
            this.panelEx2.Curvature = 0;
            this.panelEx2.Cutting = 0;
            this.panelEx2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panelEx2.FillColor = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2Position = 0.5F;
            this.panelEx2.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx2.Location = new System.Drawing.Point(0, 638);
            this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new System.Drawing.Size(974, 5);
            this.panelEx2.TabIndex = 2;
            this.panelEx2.UseCurvatureLeftBottom = true;
            this.panelEx2.UseCurvatureLeftTop = true;
            this.panelEx2.UseCurvatureRightBottom = true;
            this.panelEx2.UseCurvatureRightTop = true;
            this.panelEx2.UseCuttingLeftBottom = true;
            this.panelEx2.UseCuttingLeftTop = true;
            this.panelEx2.UseCuttingRightBottom = true;
            this.panelEx2.UseCuttingRightTop = true;
            // 
            // ConfigEditCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "ConfigEditCtrl";
            this.Size = new System.Drawing.Size(1074, 718);
            this.Load += new System.EventHandler(this.ConfigEditCtrl_Load);
            this.pnlMain.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvMcList)).EndInit();
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            this.pnlMcConfigWarning.ResumeLayout(false);
            this.pnlMcConfigWarning.PerformLayout();
            this.pnlMcConfig.ResumeLayout(false);
            this.pnlMcConfig.PerformLayout();
            this.pnlStopConfig.ResumeLayout(false);
            this.lpStopTaskNo.ResumeLayout(false);
            this.lpStopTaskNo.PerformLayout();
            this.lpStopStyleNo.ResumeLayout(false);
            this.lpStopStyleNo.PerformLayout();
            this.pnlStopStationNo.ResumeLayout(false);
            this.pnlStopStationNo.PerformLayout();
            this.linerPanel9.ResumeLayout(false);
            this.pnlWaitStationNo.ResumeLayout(false);
            this.pnlWaitStationNo.PerformLayout();
            this.linerPanel14.ResumeLayout(false);
            this.pnlConfig.ResumeLayout(false);
            this.linerPanel13.ResumeLayout(false);
            this.pnlOutStopForecastTime.ResumeLayout(false);
            this.pnlOutStopForecastTime.PerformLayout();
            this.pnlStandbyTimeout.ResumeLayout(false);
            this.pnlStandbyTimeout.PerformLayout();
            this.pnlPreMoveTime.ResumeLayout(false);
            this.pnlPreMoveTime.PerformLayout();
            this.pnlRunOrderSetting.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvRunOrderSetting)).EndInit();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            this.linerPanel12.ResumeLayout(false);
            this.linerPanel12.PerformLayout();
            this.panel3.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private Panel panel1;
        private Panel panel2;
        private Caption caption1;
        private Caption caption2;
        private Label lblTransferRobot;
        private KmDataGridView dgvMcList;
        private DataGridViewTextBoxColumn clmMcName;
        private Caption caption3;
        private Caption caption4;
        private Editor editor;
        private BoolBox bolEnabled;
        private Label label9;
        private Label label10;
        private NumericBox numPreMoveTime;
        private Label label3;
        private NumericBox numOutStopForecastTime;
        private Label label7;
        private Label label8;
        private Panel pnlConfig;
        private Panel pnlMcConfig;
        private Panel panel3;
        private LinerPanel linerPanel1;
        private KmButton btnCancel;
        private KmButton btnEnd;
        private LinerPanel linerPanel2;
        private LinerPanel linerPanel3;
        private Label label2;
        private Button btnEditAddress;
        private Label lblErrAddress;
        private LinerPanel linerPanel7;
        private LinerPanel linerPanel12;
        private NumericBox numStandbyTimeout;
        private Label label5;
        private Label label4;
        private Label label6;
        private Panel pnlMcConfigWarning;
        private Label label1;
        private PanelEx panelEx1;
        private Label label15;
        private Label label16;
        private NumericBox numStopStationNo;
        private Label label11;
        private NumericBox numWaitStationNo;
        private Label label12;
        private Label lblProcessStopLinkDet;
        private Label label14;
        private Panel pnlStopConfig;
        private LinerPanel pnlWaitStationNo;
        private LinerPanel pnlStandbyTimeout;
        private LinerPanel pnlOutStopForecastTime;
        private LinerPanel pnlPreMoveTime;
        private LinerPanel linerPanel9;
        private LinerPanel pnlStopStationNo;
        private PanelEx panelEx2;
        private TextBox txtInfoName;
        private Label label17;
        private ToolTip toolTip;
        private LinerPanel linerPanel13;
        private Label lblInterMcLinkEnable;
        private Label label20;
        private Panel panel4;
        private KmButton btnInterMcConfig;
        private LinerPanel linerPanel14;
        private Label label19;
        private BoolBox bolLinkMcEnable;
        private Label label21;
        private BoolBox bolStopLinkEnabled;
        private Caption caption5;
        private NumericBox numStopTaskNo;
        private Label label22;
        private LinerPanel lpStopTaskNo;
        private LinerPanel lpStopStyleNo;
        private NumericBox numStopStyleNo;
        private Label label18;
        private LinerPanel linerPanel4;
        private Label label23;
        private BoolBox bolRunOrder;
        private Label label24;
        private LinerPanel pnlRunOrderSetting;
        private Label label25;
        private KmDataGridView dgvRunOrderSetting;
        private DataGridViewTextBoxColumn clmNo;
        private DataGridViewTextBoxColumn clmMachinery;
        private DataGridViewButtonExColumn clmUp;
        private DataGridViewButtonExColumn clmDown;
        private Label label26;
        private Label label13;
    }
}

namespace EvlaTix.McImproveMatrixPlugin.Forms
{
    partial class DataForm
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

        #region Windowsフォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DataForm));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.btnOutToExcel = new EvlaTix.KMLib.Controls.KmButton();
            this.btnClmVisibleSw = new EvlaTix.KMLib.Controls.KmButton();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.configEditor = new EvlaTix.McImproveMatrixPlugin.Forms.SearchCycleTimeHistoryArgsEditor();
            this.clmCountry = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCompany = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmFactory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmBuilding = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLine = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMc = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmProgram = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmWorkNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmProcessName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmMaterial = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmAggDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmVolume = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmCycleTimeMed = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmProductionLoad = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmToolPotentialSum = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmLoadEqSum = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmTapFastRewindSum = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmAirCutSum = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmPauseTimeSum = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmChipRemovePauseSum = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmToolPotentialMed = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmLoadEqMed = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmTapFastRewindMed = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmAirCutMed = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmToolPoteResultSum = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmEqPotentialResultSum = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmTapPotentialResultSum = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmPauseTimeMed = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmChipRemovePauseMed = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmChipFragPrgCount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmChatterPotentialMonth = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmChatterPotentialMid = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmChipFragPotentialMonth = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.clmChipFragPotentialMid = new Ralvero.Common.UI.DataGridViewHBarChartColumn();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.Controls.Add(this.configEditor);
            this.pnlConfig.Size = new System.Drawing.Size(250, 610);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.btnOutToExcel);
            this.pnlTool.Controls.Add(this.btnClmVisibleSw);
            this.pnlTool.Size = new System.Drawing.Size(1199, 35);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dgv);
            this.pnlMain.Location = new System.Drawing.Point(260, 39);
            this.pnlMain.Size = new System.Drawing.Size(939, 700);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.btnUpdate);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 739);
            this.pnlBottom.Size = new System.Drawing.Size(1199, 0);
            // 
            // btnUpdate
            // 
            this.btnUpdate.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.btnUpdate.BackColor = System.Drawing.Color.Transparent;
            this.btnUpdate.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnUpdate.BackgroundImage")));
            this.btnUpdate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnUpdate.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnUpdate.Image = null;
            this.btnUpdate.Location = new System.Drawing.Point(45, 5);
            this.btnUpdate.Margin = new System.Windows.Forms.Padding(4);
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new System.Drawing.Size(160, 50);
            this.btnUpdate.TabIndex = 3;
            this.btnUpdate.Text = "||更新||";
            this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
            // 
            // btnOutToExcel
            // 
            this.btnOutToExcel.AutoSize = true;
            this.btnOutToExcel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnOutToExcel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOutToExcel.BackgroundImage")));
            this.btnOutToExcel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOutToExcel.BackgroundSize = 0;
            this.btnOutToExcel.DisabledImage = null;
            this.btnOutToExcel.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnOutToExcel.EnabledImage = null;
            this.btnOutToExcel.FillColor = System.Drawing.Color.Transparent;
            this.btnOutToExcel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnOutToExcel.FlatAppearance.BorderSize = 0;
            this.btnOutToExcel.Image = ((System.Drawing.Image)(resources.GetObject("btnOutToExcel.Image")));
            this.btnOutToExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnOutToExcel.Location = new System.Drawing.Point(155, 2);
            this.btnOutToExcel.Margin = new System.Windows.Forms.Padding(4);
            this.btnOutToExcel.Name = "btnOutToExcel";
            this.btnOutToExcel.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnOutToExcel.Size = new System.Drawing.Size(153, 31);
            this.btnOutToExcel.Style = Ralvero.Common.UI.ButtonStyle.Gradient;
            this.btnOutToExcel.TabIndex = 4;
            this.btnOutToExcel.Text = "||EXCEL出力||";
            this.btnOutToExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnOutToExcel.UseVisualStyleBackColor = true;
            this.btnOutToExcel.Click += new System.EventHandler(this.btnOutToExcel_Click);
            // 
            // btnClmVisibleSw
            // 
            this.btnClmVisibleSw.AutoSize = true;
            this.btnClmVisibleSw.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnClmVisibleSw.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClmVisibleSw.BackgroundImage")));
            this.btnClmVisibleSw.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClmVisibleSw.BackgroundSize = 0;
            this.btnClmVisibleSw.DisabledImage = null;
            this.btnClmVisibleSw.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnClmVisibleSw.EnabledImage = null;
            this.btnClmVisibleSw.FillColor = System.Drawing.Color.Transparent;
            this.btnClmVisibleSw.FillColor2 = System.Drawing.Color.Transparent;
            this.btnClmVisibleSw.FlatAppearance.BorderSize = 0;
            this.btnClmVisibleSw.Image = global::EvlaTix.McImproveMatrixPlugin.Properties.Resources.Select20;
            this.btnClmVisibleSw.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnClmVisibleSw.Location = new System.Drawing.Point(2, 2);
            this.btnClmVisibleSw.Margin = new System.Windows.Forms.Padding(4);
            this.btnClmVisibleSw.Name = "btnClmVisibleSw";
            this.btnClmVisibleSw.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnClmVisibleSw.Size = new System.Drawing.Size(153, 31);
            this.btnClmVisibleSw.Style = Ralvero.Common.UI.ButtonStyle.Gradient;
            this.btnClmVisibleSw.TabIndex = 3;
            this.btnClmVisibleSw.Text = "||列表示設定||";
            this.btnClmVisibleSw.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnClmVisibleSw.UseVisualStyleBackColor = true;
            this.btnClmVisibleSw.Click += new System.EventHandler(this.btnClmVisibleSw_Click);
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeColumns = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmCountry,
            this.clmCompany,
            this.clmFactory,
            this.clmBuilding,
            this.clmLine,
            this.clmMc,
            this.clmProgram,
            this.clmWorkNum,
            this.clmProcessName,
            this.clmMaterial,
            this.clmAggDate,
            this.clmVolume,
            this.clmCycleTimeMed,
            this.clmProductionLoad,
            this.clmToolPotentialSum,
            this.clmLoadEqSum,
            this.clmTapFastRewindSum,
            this.clmAirCutSum,
            this.clmPauseTimeSum,
            this.clmChipRemovePauseSum,
            this.clmToolPotentialMed,
            this.clmLoadEqMed,
            this.clmTapFastRewindMed,
            this.clmAirCutMed,
            this.clmToolPoteResultSum,
            this.clmEqPotentialResultSum,
            this.clmTapPotentialResultSum,
            this.clmPauseTimeMed,
            this.clmChipRemovePauseMed,
            this.clmChipFragPrgCount,
            this.clmChatterPotentialMonth,
            this.clmChatterPotentialMid,
            this.clmChipFragPotentialMonth,
            this.clmChipFragPotentialMid});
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
            this.dgv.RowTemplate.Height = 25;
            this.dgv.Size = new System.Drawing.Size(939, 700);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = KMLib.Controls.DataGridViewVisualStyle.Excel;
            this.dgv.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellDoubleClick);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // configEditor
            // 
            this.configEditor.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.configEditor.Config = null;
            this.configEditor.Dock = System.Windows.Forms.DockStyle.Top;
            this.configEditor.Location = new System.Drawing.Point(6, 6);
            this.configEditor.Name = "configEditor";
            this.configEditor.Seq = null;
            this.configEditor.Size = new System.Drawing.Size(238, 571);
            this.configEditor.TabIndex = 0;
            this.configEditor.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.configEditor_CtlChange);
            // 
            // clmCountry
            // 
            this.clmCountry.Frozen = true;
            this.clmCountry.HeaderText = "||国名||";
            this.clmCountry.Name = "clmCountry";
            this.clmCountry.ReadOnly = true;
            // 
            // clmCompany
            // 
            this.clmCompany.Frozen = true;
            this.clmCompany.HeaderText = "||社名||";
            this.clmCompany.Name = "clmCompany";
            this.clmCompany.ReadOnly = true;
            // 
            // clmFactory
            // 
            this.clmFactory.Frozen = true;
            this.clmFactory.HeaderText = "||工場||";
            this.clmFactory.Name = "clmFactory";
            this.clmFactory.ReadOnly = true;
            // 
            // clmBuilding
            // 
            this.clmBuilding.Frozen = true;
            this.clmBuilding.HeaderText = "||建屋名||";
            this.clmBuilding.Name = "clmBuilding";
            this.clmBuilding.ReadOnly = true;
            // 
            // clmLine
            // 
            this.clmLine.Frozen = true;
            this.clmLine.HeaderText = "||ライン名||";
            this.clmLine.Name = "clmLine";
            this.clmLine.ReadOnly = true;
            // 
            // clmMc
            // 
            this.clmMc.Frozen = true;
            this.clmMc.HeaderText = "||設備||";
            this.clmMc.Name = "clmMc";
            this.clmMc.ReadOnly = true;
            // 
            // clmProgram
            // 
            this.clmProgram.HeaderText = "||プログラム名||";
            this.clmProgram.Name = "clmProgram";
            this.clmProgram.ReadOnly = true;
            // 
            // clmWorkNum
            // 
            this.clmWorkNum.HeaderText = "||品番||";
            this.clmWorkNum.Name = "clmWorkNum";
            this.clmWorkNum.ReadOnly = true;
            // 
            // clmProcessName
            // 
            this.clmProcessName.HeaderText = "||工程名||";
            this.clmProcessName.Name = "clmProcessName";
            this.clmProcessName.ReadOnly = true;
            // 
            // clmMaterial
            // 
            this.clmMaterial.HeaderText = "||材質||";
            this.clmMaterial.Name = "clmMaterial";
            this.clmMaterial.ReadOnly = true;
            // 
            // clmAggDate
            // 
            this.clmAggDate.HeaderText = "||集計月||";
            this.clmAggDate.Name = "clmAggDate";
            this.clmAggDate.ReadOnly = true;
            // 
            // clmVolume
            // 
            this.clmVolume.HeaderText = "||出来高||";
            this.clmVolume.Name = "clmVolume";
            this.clmVolume.ReadOnly = true;
            // 
            // clmCycleTimeMed
            // 
            this.clmCycleTimeMed.HeaderText = "||サイクルタイム\n中央値\n[min]||";
            this.clmCycleTimeMed.Name = "clmCycleTimeMed";
            this.clmCycleTimeMed.ReadOnly = true;
            // 
            // clmProductionLoad
            // 
            this.clmProductionLoad.HeaderText = "||生産負荷\n[min/month]||";
            this.clmProductionLoad.Name = "clmProductionLoad";
            this.clmProductionLoad.ReadOnly = true;
            // 
            // clmToolPotentialSum
            // 
            this.clmToolPotentialSum.HeaderText = "||工具改善ポテンシャル\n[min/month]||";
            this.clmToolPotentialSum.Name = "clmToolPotentialSum";
            this.clmToolPotentialSum.ReadOnly = true;
            // 
            // clmLoadEqSum
            // 
            this.clmLoadEqSum.HeaderText = "||切削抵抗一定化\nポテンシャル\n[min/month]||";
            this.clmLoadEqSum.Name = "clmLoadEqSum";
            this.clmLoadEqSum.ReadOnly = true;
            // 
            // clmTapFastRewindSum
            // 
            this.clmTapFastRewindSum.HeaderText = "||タップ早戻し\nポテンシャル\n[min/month]||";
            this.clmTapFastRewindSum.Name = "clmTapFastRewindSum";
            this.clmTapFastRewindSum.ReadOnly = true;
            // 
            // clmAirCutSum
            // 
            this.clmAirCutSum.HeaderText = "||エアカット\nポテンシャル\n[min/month]||";
            this.clmAirCutSum.Name = "clmAirCutSum";
            this.clmAirCutSum.ReadOnly = true;
            // 
            // clmPauseTimeSum
            // 
            this.clmPauseTimeSum.HeaderText = "||工程内一時停止時間\n[min/month]||";
            this.clmPauseTimeSum.Name = "clmPauseTimeSum";
            this.clmPauseTimeSum.ReadOnly = true;
            // 
            // clmChipRemovePauseSum
            // 
            this.clmChipRemovePauseSum.HeaderText = "||工程内停止時間\n(切屑除去)\n[min/month]||";
            this.clmChipRemovePauseSum.Name = "clmChipRemovePauseSum";
            this.clmChipRemovePauseSum.ReadOnly = true;
            // 
            // clmToolPotentialMed
            // 
            this.clmToolPotentialMed.HeaderText = "||工具改善ポテンシャル\n中央値[min]||";
            this.clmToolPotentialMed.Name = "clmToolPotentialMed";
            this.clmToolPotentialMed.ReadOnly = true;
            // 
            // clmLoadEqMed
            // 
            this.clmLoadEqMed.HeaderText = "||切削抵抗一定化ポテンシャル\n中央値[min]||";
            this.clmLoadEqMed.Name = "clmLoadEqMed";
            this.clmLoadEqMed.ReadOnly = true;
            // 
            // clmTapFastRewindMed
            // 
            this.clmTapFastRewindMed.HeaderText = "||タップ早戻しポテンシャル\n中央値[min]||";
            this.clmTapFastRewindMed.Name = "clmTapFastRewindMed";
            this.clmTapFastRewindMed.ReadOnly = true;
            // 
            // clmAirCutMed
            // 
            this.clmAirCutMed.HeaderText = "||エアカットポテンシャル\n中央値[min]||";
            this.clmAirCutMed.Name = "clmAirCutMed";
            this.clmAirCutMed.ReadOnly = true;
            // 
            // clmToolPoteResultSum
            // 
            this.clmToolPoteResultSum.HeaderText = "||工具改善実績\n合計値[min]||";
            this.clmToolPoteResultSum.Name = "clmToolPoteResultSum";
            this.clmToolPoteResultSum.ReadOnly = true;
            // 
            // clmEqPotentialResultSum
            // 
            this.clmEqPotentialResultSum.HeaderText = "||切削抵抗一定化実績\n合計値[min||";
            this.clmEqPotentialResultSum.Name = "clmEqPotentialResultSum";
            // 
            // clmTapPotentialResultSum
            // 
            this.clmTapPotentialResultSum.HeaderText = "||タップ早戻し実績\n合計値[min]||";
            this.clmTapPotentialResultSum.Name = "clmTapPotentialResultSum";
            // 
            // clmPauseTimeMed
            // 
            this.clmPauseTimeMed.HeaderText = "||工程内一時停止時間\n中央値[min]||";
            this.clmPauseTimeMed.Name = "clmPauseTimeMed";
            this.clmPauseTimeMed.ReadOnly = true;
            // 
            // clmChipRemovePauseMed
            // 
            this.clmChipRemovePauseMed.HeaderText = "||工程内停止時間中央値\n(切屑除去)[min/month]||";
            this.clmChipRemovePauseMed.Name = "clmChipRemovePauseMed";
            this.clmChipRemovePauseMed.ReadOnly = true;
            // 
            // clmChipFragPrgCount
            // 
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.clmChipFragPrgCount.DefaultCellStyle = dataGridViewCellStyle2;
            this.clmChipFragPrgCount.HeaderText = "||切屑分断適用||";
            this.clmChipFragPrgCount.Name = "clmChipFragPrgCount";
            this.clmChipFragPrgCount.ReadOnly = true;
            // 
            // clmChatterPotentialMonth
            // 
            this.clmChatterPotentialMonth.HeaderText = "||びびり抑制制御ポテンシャル\n[min/month]||";
            this.clmChatterPotentialMonth.Name = "clmChatterPotentialMonth";
            // 
            // clmChatterPotentialMid
            // 
            this.clmChatterPotentialMid.HeaderText = "||びびり抑制制御ポテンシャル\n中央値[min]||";
            this.clmChatterPotentialMid.Name = "clmChatterPotentialMid";
            // 
            // clmChipFragPotentialMonth
            // 
            this.clmChipFragPotentialMonth.HeaderText = "||切屑分断制御ポテンシャル[min/month]||";
            this.clmChipFragPotentialMonth.Name = "clmChipFragPotentialMonth";
            // 
            // clmChipFragPotentialMid
            // 
            this.clmChipFragPotentialMid.HeaderText = "||切屑分断制御ポテンシャル中央値[min]||";
            this.clmChipFragPotentialMid.Name = "clmChipFragPotentialMid";
            // 
            // DataForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1199, 739);
            this.ConfigTitle = "||検索条件||";
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "DataForm";
            this.Text = "||機械加工改善マトリクス||";
            this.ToolPanelHeight = 35;
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.DataForm_FormClosed);
            this.Load += new System.EventHandler(this.DataForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private EvlaTix.KMLib.Controls.PrimaryButton btnUpdate;
        private EvlaTix.KMLib.Controls.KmButton btnOutToExcel;
        private EvlaTix.KMLib.Controls.KmButton btnClmVisibleSw;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private Ralvero.Common.UI.Editor editor;
        private SearchCycleTimeHistoryArgsEditor configEditor;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCountry;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCompany;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmFactory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmBuilding;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLine;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMc;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmProgram;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmWorkNum;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmProcessName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMaterial;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmAggDate;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmVolume;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmCycleTimeMed;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmProductionLoad;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmToolPotentialSum;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmLoadEqSum;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmTapFastRewindSum;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmAirCutSum;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmPauseTimeSum;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmChipRemovePauseSum;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmToolPotentialMed;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmLoadEqMed;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmTapFastRewindMed;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmAirCutMed;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmToolPoteResultSum;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmEqPotentialResultSum;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmTapPotentialResultSum;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmPauseTimeMed;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmChipRemovePauseMed;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmChipFragPrgCount;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmChatterPotentialMonth;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmChatterPotentialMid;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmChipFragPotentialMonth;
        private Ralvero.Common.UI.DataGridViewHBarChartColumn clmChipFragPotentialMid;
    }
}

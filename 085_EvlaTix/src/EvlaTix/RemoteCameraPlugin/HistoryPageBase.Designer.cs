namespace EvlaTix.RemoteCameraPlugin {
    partial class HistoryPageBase {
        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private Ralvero.Common.UI.Editor editor;
        private System.Windows.Forms.Label lblDetail;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.DateTimePicker dtSearchEndDate;
        private System.Windows.Forms.DateTimePicker dtSearchBeginDate;
        private EvlaTix.KMLib.Controls.KmButton btnUpdate;
        private System.Windows.Forms.Label label1;
        private EvlaTix.KMLib.Controls.KmDataGridView grid;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolCutDist;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmSumProcessTime;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmWorkNum;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCutForceIntegralValue;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmHasCuttingChipsChange;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCuttingChipsChangeDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmGain;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmExposure;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmResolution;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmWorkPartsName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmWorkPartsNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmWorkId;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmProcessName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMainPrgNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmDummy;
        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose( disposing );
        }

        #region コンポーネント デザイナで生成したコード

        /// <summary> 
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager( typeof( HistoryPageBase ) );
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.editor = new Ralvero.Common.UI.Editor( this.components );
            this.lblDetail = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnUpdate = new EvlaTix.KMLib.Controls.KmButton();
            this.dtSearchEndDate = new System.Windows.Forms.DateTimePicker();
            this.label1 = new System.Windows.Forms.Label();
            this.dtSearchBeginDate = new System.Windows.Forms.DateTimePicker();
            this.grid = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolCutDist = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmSumProcessTime = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmWorkNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCutForceIntegralValue = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmHasCuttingChipsChange = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCuttingChipsChangeDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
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
            this.pnlMain.Controls.Add( this.grid );
            this.pnlMain.Controls.Add( this.linerPanel1 );
            this.pnlMain.Controls.Add( this.lblDetail );
            this.pnlMain.Size = new System.Drawing.Size( 1300, 800 );
            this.pnlMain.TabIndex = 1;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler( this.editor_ConfigToCtl );
            this.editor.CtlToConfig += new System.EventHandler( this.editor_CtlToConfig );
            this.editor.Validate += new System.EventHandler( this.editor_Validate );
            this.editor.AfterUpdate += new System.EventHandler( this.editor_AfterUpdate );
            // 
            // lblDetail
            // 
            this.lblDetail.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblDetail.Font = new System.Drawing.Font( "MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)) );
            this.lblDetail.Location = new System.Drawing.Point( 0, 0 );
            this.lblDetail.Name = "lblDetail";
            this.lblDetail.Size = new System.Drawing.Size( 1300, 50 );
            this.lblDetail.TabIndex = 4;
            this.lblDetail.Text = "***";
            this.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add( this.btnUpdate );
            this.linerPanel1.Controls.Add( this.dtSearchEndDate );
            this.linerPanel1.Controls.Add( this.label1 );
            this.linerPanel1.Controls.Add( this.dtSearchBeginDate );
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point( 0, 50 );
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size( 1300, 40 );
            this.linerPanel1.TabIndex = 5;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnUpdate
            // 
            this.btnUpdate.BackgroundImage = ((System.Drawing.Image)(resources.GetObject( "btnUpdate.BackgroundImage" )));
            this.btnUpdate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnUpdate.BackgroundSize = 0;
            this.btnUpdate.DisabledImage = null;
            this.btnUpdate.EnabledImage = null;
            this.btnUpdate.FillColor = System.Drawing.Color.Transparent;
            this.btnUpdate.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock( this.btnUpdate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
            this.btnUpdate.Location = new System.Drawing.Point( 439, 5 );
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new System.Drawing.Size( 100, 31 );
            this.btnUpdate.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnUpdate.TabIndex = 3;
            this.btnUpdate.Text = "||更新||";
            this.btnUpdate.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock( this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Middle );
            this.btnUpdate.Click += new System.EventHandler( this.btnUpdate_Click );
            // 
            // dtSearchEndDate
            // 
            this.linerPanel1.SetHorizontalDock( this.dtSearchEndDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
            this.dtSearchEndDate.Location = new System.Drawing.Point( 239, 9 );
            this.dtSearchEndDate.Name = "dtSearchEndDate";
            this.dtSearchEndDate.Size = new System.Drawing.Size( 200, 23 );
            this.dtSearchEndDate.TabIndex = 1;
            this.linerPanel1.SetVerticalDock( this.dtSearchEndDate, Ralvero.Common.UI.LinerPanelVerticalDock.Middle );
            this.dtSearchEndDate.Validated += new System.EventHandler( this.ctrl_Changed );
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel1.SetHorizontalDock( this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
            this.label1.Location = new System.Drawing.Point( 200, 12 );
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size( 39, 16 );
            this.label1.TabIndex = 2;
            this.label1.Text = "||～||";
            this.linerPanel1.SetVerticalDock( this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle );
            // 
            // dtSearchBeginDate
            // 
            this.linerPanel1.SetHorizontalDock( this.dtSearchBeginDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
            this.dtSearchBeginDate.Location = new System.Drawing.Point( 0, 9 );
            this.dtSearchBeginDate.Name = "dtSearchBeginDate";
            this.dtSearchBeginDate.Size = new System.Drawing.Size( 200, 23 );
            this.dtSearchBeginDate.TabIndex = 0;
            this.linerPanel1.SetVerticalDock( this.dtSearchBeginDate, Ralvero.Common.UI.LinerPanelVerticalDock.Middle );
            this.dtSearchBeginDate.Validated += new System.EventHandler( this.ctrl_Changed );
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
            this.grid.Columns.AddRange( new System.Windows.Forms.DataGridViewColumn[] {
            this.clmDate,
            this.clmToolCutDist,
            this.clmSumProcessTime,
            this.clmWorkNum,
            this.clmCutForceIntegralValue,
            this.clmHasCuttingChipsChange,
            this.clmCuttingChipsChangeDate,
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
            this.clmDummy} );
            this.grid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grid.DoubleBuffered = true;
            this.grid.HideSelection = false;
            this.grid.Location = new System.Drawing.Point( 0, 90 );
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.MouseOver;
            this.grid.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.grid.MultiSelect = false;
            this.grid.Name = "grid";
            this.grid.ReadOnlyCellSkip = false;
            this.grid.RowHeadersVisible = false;
            this.grid.RowTemplate.Height = 30;
            this.grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.grid.ShowCellErrors = false;
            this.grid.ShowEditingIcon = false;
            this.grid.ShowRowErrors = false;
            this.grid.Size = new System.Drawing.Size( 1300, 710 );
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.grid.SortOption = dataGridViewSortOption1;
            this.grid.TabIndex = 6;
            this.grid.UseEditMenu = false;
            this.grid.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.ReadOnly1;
            this.grid.CellMouseDoubleClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler( this.grid_CellMouseDoubleClick );
            this.grid.SelectionChanged += new System.EventHandler( this.grid_SelectionChanged );
            // 
            // clmDate
            // 
            this.clmDate.HeaderText = "||撮影日時||";
            this.clmDate.Name = "clmDate";
            this.clmDate.ReadOnly = true;
            this.clmDate.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmDate.Width = 74;
            // 
            // clmToolCutDist
            // 
            this.clmToolCutDist.HeaderText = "||工具刃先移動距離[km]||";
            this.clmToolCutDist.Name = "clmToolCutDist";
            this.clmToolCutDist.ReadOnly = true;
            this.clmToolCutDist.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolCutDist.Width = 117;
            // 
            // clmSumProcessTime
            // 
            this.clmSumProcessTime.HeaderText = "||総加工時間[分]||";
            this.clmSumProcessTime.Name = "clmSumProcessTime";
            this.clmSumProcessTime.ReadOnly = true;
            this.clmSumProcessTime.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmSumProcessTime.Width = 107;
            // 
            // clmWorkNum
            // 
            this.clmWorkNum.HeaderText = "||加工個数||";
            this.clmWorkNum.Name = "clmWorkNum";
            this.clmWorkNum.ReadOnly = true;
            this.clmWorkNum.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmWorkNum.Width = 74;
            // 
            // clmCutForceIntegralValue
            // 
            this.clmCutForceIntegralValue.HeaderText = "||切削力積分値[En]||";
            this.clmCutForceIntegralValue.Name = "clmCutForceIntegralValue";
            this.clmCutForceIntegralValue.ReadOnly = true;
            this.clmCutForceIntegralValue.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmCutForceIntegralValue.Width = 103;
            // 
            // clmHasCuttingChipsChange
            // 
            this.clmHasCuttingChipsChange.HeaderText = "||刃先変更有無||";
            this.clmHasCuttingChipsChange.Name = "clmHasCuttingChipsChange";
            this.clmHasCuttingChipsChange.ReadOnly = true;
            this.clmHasCuttingChipsChange.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmHasCuttingChipsChange.Width = 88;
            // 
            // clmCuttingChipsChangeDate
            // 
            this.clmCuttingChipsChangeDate.HeaderText = "||刃先変更日時||";
            this.clmCuttingChipsChangeDate.Name = "clmCuttingChipsChangeDate";
            this.clmCuttingChipsChangeDate.ReadOnly = true;
            this.clmCuttingChipsChangeDate.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmCuttingChipsChangeDate.Width = 88;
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
            this.clmMainPrgNo.HeaderText = "||メインプログラムNo||";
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
            // HistoryPageBase
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "HistoryPageBase";
            this.Size = new System.Drawing.Size( 1400, 800 );
            this.Load += new System.EventHandler( this.TargetSelectPage_Load );
            this.pnlMain.ResumeLayout( false );
            this.linerPanel1.ResumeLayout( false );
            this.linerPanel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grid)).EndInit();
            this.ResumeLayout( false );

        }
       
        #endregion
    }
}

using EvlaTix.EnOceanSensorInfoPlugin.Properties;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMV;
using System;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.EnOceanSensorInfoPlugin
{
    partial class InfoForm : MdiChildFormBase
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
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle24 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption6 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(InfoForm));
            this.grid = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.btnExcelOutput = new EvlaTix.KMLib.Controls.KmButton();
            this.outputShortcutFileCtrl = new EvlaTix.KMLib.Controls.OutputShortcutFileCtrl();
            this.clmName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmSensorType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmSensorModel = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmDeviceId = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmChNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmSetting = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLastCommunicationDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmNoReactionDay = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLastAccessDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCountry = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCompany = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmFactory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmBuilding = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLineName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmEquipmentName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmPcName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmImageCount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmBatteryLevel = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.grid)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.outputShortcutFileCtrl);
            this.pnlTool.Controls.Add(this.btnExcelOutput);
            this.pnlTool.Controls.Add(this.btnMcSelect);
            this.pnlTool.Size = new System.Drawing.Size(823, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.grid);
            this.pnlMain.Location = new System.Drawing.Point(0, 38);
            this.pnlMain.Size = new System.Drawing.Size(823, 542);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 580);
            this.pnlBottom.Size = new System.Drawing.Size(823, 0);
            // 
            // grid
            // 
            this.grid.AllowUserToAddRows = false;
            this.grid.AllowUserToDeleteRows = false;
            this.grid.AllowUserToResizeColumns = false;
            this.grid.AllowUserToResizeRows = false;
            this.grid.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.grid.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.grid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.grid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmName,
            this.clmSensorType,
            this.clmSensorModel,
            this.clmDeviceId,
            this.clmChNo,
            this.clmSetting,
            this.clmLastCommunicationDate,
            this.clmNoReactionDay,
            this.clmLastAccessDate,
            this.clmCountry,
            this.clmCompany,
            this.clmFactory,
            this.clmBuilding,
            this.clmLineName,
            this.clmEquipmentName,
            this.clmPcName,
            this.clmImageCount,
            this.clmBatteryLevel});
            this.grid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grid.DoubleBuffered = true;
            this.grid.HideSelection = false;
            this.grid.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle24.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle24.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle24.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle24.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle24.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle24.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle24.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Default;
            this.grid.MouseOverCellStyle = dataGridViewMouseOverCellStyle24;
            this.grid.Name = "grid";
            this.grid.ReadOnlyCellSkip = false;
            this.grid.RowHeadersVisible = false;
            this.grid.RowTemplate.Height = 30;
            this.grid.ShowCellErrors = false;
            this.grid.ShowEditingIcon = false;
            this.grid.ShowRowErrors = false;
            this.grid.Size = new System.Drawing.Size(823, 542);
            dataGridViewSortOption6.ValueEmptyIsLast = false;
            this.grid.SortOption = dataGridViewSortOption6;
            this.grid.TabIndex = 0;
            this.grid.UseEditMenu = false;
            this.grid.VisualStyle = KMLib.Controls.DataGridViewVisualStyle.Ixberia;
            this.grid.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.grid_CellDoubleClick);
            // 
            // btnMcSelect
            // 
            this.btnMcSelect.AutoSize = true;
            this.btnMcSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnMcSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMcSelect.BackgroundImage")));
            this.btnMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMcSelect.BackgroundSize = 0;
            this.btnMcSelect.DisabledImage = null;
            this.btnMcSelect.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnMcSelect.EnabledImage = null;
            this.btnMcSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnMcSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMcSelect.Image = global::EvlaTix.EnOceanSensorInfoPlugin.Properties.Resources.Select20;
            this.btnMcSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnMcSelect.Location = new System.Drawing.Point(2, 2);
            this.btnMcSelect.Name = "btnMcSelect";
            this.btnMcSelect.Padding = new System.Windows.Forms.Padding(20, 0, 20, 0);
            this.btnMcSelect.Size = new System.Drawing.Size(157, 30);
            this.btnMcSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnMcSelect.TabIndex = 2;
            this.btnMcSelect.Text = "||設備選択||";
            this.btnMcSelect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnMcSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnMcSelect.UseVisualStyleBackColor = true;
            this.btnMcSelect.Click += new System.EventHandler(this.btnMcSelect_Click);
            // 
            // btnExcelOutput
            // 
            this.btnExcelOutput.AutoSize = true;
            this.btnExcelOutput.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnExcelOutput.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnExcelOutput.BackgroundImage")));
            this.btnExcelOutput.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnExcelOutput.BackgroundSize = 0;
            this.btnExcelOutput.DisabledImage = null;
            this.btnExcelOutput.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnExcelOutput.EnabledImage = null;
            this.btnExcelOutput.FillColor = System.Drawing.Color.Transparent;
            this.btnExcelOutput.FillColor2 = System.Drawing.Color.Transparent;
            this.btnExcelOutput.Image = global::EvlaTix.EnOceanSensorInfoPlugin.Properties.Resources.Excel20;
            this.btnExcelOutput.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnExcelOutput.Location = new System.Drawing.Point(159, 2);
            this.btnExcelOutput.Name = "btnExcelOutput";
            this.btnExcelOutput.Padding = new System.Windows.Forms.Padding(20, 0, 20, 0);
            this.btnExcelOutput.Size = new System.Drawing.Size(173, 30);
            this.btnExcelOutput.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnExcelOutput.TabIndex = 3;
            this.btnExcelOutput.Text = "||EXCEL出力||";
            this.btnExcelOutput.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnExcelOutput.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnExcelOutput.UseVisualStyleBackColor = true;
            this.btnExcelOutput.Click += new System.EventHandler(this.btnExcelOutput_Click);
            // 
            // outputShortcutFileCtrl
            // 
            this.outputShortcutFileCtrl.Dock = System.Windows.Forms.DockStyle.Left;
            this.outputShortcutFileCtrl.FlatButtonEnabled = false;
            this.outputShortcutFileCtrl.Location = new System.Drawing.Point(332, 2);
            this.outputShortcutFileCtrl.Name = "outputShortcutFileCtrl";
            this.outputShortcutFileCtrl.Size = new System.Drawing.Size(40, 30);
            this.outputShortcutFileCtrl.TabIndex = 12;
            this.outputShortcutFileCtrl.TextVisible = false;
            this.outputShortcutFileCtrl.OutputShortcut += new System.EventHandler(this.outputShortcutFileCtrl_OutputShortcut);
            // 
            // clmName
            // 
            this.clmName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmName.Frozen = true;
            this.clmName.HeaderText = "||名称||";
            this.clmName.Name = "clmName";
            this.clmName.ReadOnly = true;
            this.clmName.Width = 80;
            // 
            // clmSensorType
            // 
            this.clmSensorType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmSensorType.Frozen = true;
            this.clmSensorType.HeaderText = "||センサ種類||";
            this.clmSensorType.Name = "clmSensorType";
            this.clmSensorType.ReadOnly = true;
            this.clmSensorType.Width = 118;
            // 
            // clmSensorModel
            // 
            this.clmSensorModel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmSensorModel.HeaderText = "||センサ型番||";
            this.clmSensorModel.Name = "clmSensorModel";
            this.clmSensorModel.ReadOnly = true;
            this.clmSensorModel.Width = 118;
            // 
            // clmDeviceId
            // 
            this.clmDeviceId.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmDeviceId.HeaderText = "||デバイスID||";
            this.clmDeviceId.Name = "clmDeviceId";
            this.clmDeviceId.ReadOnly = true;
            this.clmDeviceId.Width = 113;
            // 
            // clmChNo
            // 
            this.clmChNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmChNo.HeaderText = "||送信機Ch||";
            this.clmChNo.Name = "clmChNo";
            this.clmChNo.ReadOnly = true;
            this.clmChNo.Width = 115;
            // 
            // clmSetting
            // 
            this.clmSetting.HeaderText = "||設定||";
            this.clmSetting.Name = "clmSetting";
            this.clmSetting.ReadOnly = true;
            this.clmSetting.Width = 250;
            // 
            // clmLastCommunicationDate
            // 
            this.clmLastCommunicationDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmLastCommunicationDate.HeaderText = "||最終送信日時||";
            this.clmLastCommunicationDate.Name = "clmLastCommunicationDate";
            this.clmLastCommunicationDate.ReadOnly = true;
            this.clmLastCommunicationDate.Width = 96;
            // 
            // clmNoReactionDay
            // 
            this.clmNoReactionDay.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmNoReactionDay.HeaderText = "||無反応期間[日]||";
            this.clmNoReactionDay.Name = "clmNoReactionDay";
            this.clmNoReactionDay.ReadOnly = true;
            this.clmNoReactionDay.Width = 115;
            // 
            // clmLastAccessDate
            // 
            this.clmLastAccessDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmLastAccessDate.HeaderText = "||最終アクセス日時||";
            this.clmLastAccessDate.Name = "clmLastAccessDate";
            this.clmLastAccessDate.ReadOnly = true;
            this.clmLastAccessDate.Width = 99;
            // 
            // clmCountry
            // 
            this.clmCountry.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmCountry.HeaderText = "||国名||";
            this.clmCountry.Name = "clmCountry";
            this.clmCountry.ReadOnly = true;
            this.clmCountry.Width = 67;
            // 
            // clmCompany
            // 
            this.clmCompany.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmCompany.HeaderText = "||社名||";
            this.clmCompany.Name = "clmCompany";
            this.clmCompany.ReadOnly = true;
            this.clmCompany.Width = 67;
            // 
            // clmFactory
            // 
            this.clmFactory.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmFactory.HeaderText = "||工場名||";
            this.clmFactory.Name = "clmFactory";
            this.clmFactory.ReadOnly = true;
            this.clmFactory.Width = 81;
            // 
            // clmBuilding
            // 
            this.clmBuilding.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmBuilding.HeaderText = "||建屋||";
            this.clmBuilding.Name = "clmBuilding";
            this.clmBuilding.ReadOnly = true;
            this.clmBuilding.Width = 67;
            // 
            // clmLineName
            // 
            this.clmLineName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmLineName.HeaderText = "||ライン名||";
            this.clmLineName.Name = "clmLineName";
            this.clmLineName.ReadOnly = true;
            this.clmLineName.Width = 70;
            // 
            // clmEquipmentName
            // 
            this.clmEquipmentName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmEquipmentName.HeaderText = "||設備||";
            this.clmEquipmentName.Name = "clmEquipmentName";
            this.clmEquipmentName.ReadOnly = true;
            this.clmEquipmentName.Width = 67;
            // 
            // clmPcName
            // 
            this.clmPcName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmPcName.HeaderText = "||稼働PC名||";
            this.clmPcName.Name = "clmPcName";
            this.clmPcName.ReadOnly = true;
            this.clmPcName.Width = 86;
            // 
            // clmImageCount
            // 
            this.clmImageCount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmImageCount.HeaderText = "||写真||";
            this.clmImageCount.Name = "clmImageCount";
            this.clmImageCount.ReadOnly = true;
            this.clmImageCount.Width = 67;
            // 
            // clmBatteryLevel
            // 
            this.clmBatteryLevel.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells;
            this.clmBatteryLevel.HeaderText = "||電池残量[%]||";
            this.clmBatteryLevel.Name = "clmBatteryLevel";
            this.clmBatteryLevel.ReadOnly = true;
            this.clmBatteryLevel.Width = 88;
            // 
            // InfoForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(823, 580);
            this.ConfigPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "InfoForm";
            this.Text = "||設置センサ一覧||";
            this.Load += new System.EventHandler(this.InfoForm_Load);
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.grid)).EndInit();
            this.ResumeLayout(false);

        }
        #endregion
        private KmDataGridView grid;
        private KmButton btnExcelOutput;
        private KmButton btnMcSelect;
        private OutputShortcutFileCtrl outputShortcutFileCtrl;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmSensorType;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmSensorModel;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmDeviceId;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmChNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmSetting;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLastCommunicationDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmNoReactionDay;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLastAccessDate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCountry;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCompany;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmFactory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmBuilding;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLineName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmEquipmentName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmPcName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmImageCount;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmBatteryLevel;
    }
}

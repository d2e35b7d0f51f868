using Common = Ralvero.Common;
using Ralvero.Common.UI;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio;
using System;
using System.Windows.Forms;
using EvlaTix.AndonPlugin.Controls;
using McMapView = EvlaTix.AndonPlugin.Controls.McMapView;

namespace EvlaTix.AndonPlugin.Forms
{
    partial class AndonForm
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AndonForm));
            this.pnlBottomView = new System.Windows.Forms.Panel();
            this.bottomSelector = new Common.UI.Selector();
            this.productionProgressGraph = new Controls.ProductionProgressGraph();
            this.operationRateView = new Controls.OperationRateView();
            this.productionHistoryView = new Controls.ProductionHistoryView();
            this.alarmView = new Controls.AlarmView();
            this.sensorDataView = new Controls.SensorDataView();
            this.energyDataView = new Controls.EnergyDataView();
            this.thermometerView = new Controls.ThermometerView();
            this.sensorDataGridView = new Controls.SensorDataGridView();
            this.refreshTimer = new System.Windows.Forms.Timer(this.components);
            this.pnlLeftView = new System.Windows.Forms.Panel();
            this.LeftSelector = new Common.UI.Selector();
            this.mcListView = new Controls.McListView();
            this.productionPlanView = new Controls.ProductionPlanListView();
            this.selectedMcView = new Controls.SelectedMcView();
            this.panel4 = new System.Windows.Forms.Panel();
            this.editDashboardCtrl = new KMLib.AppDashBoards.EditDashboardCtrl();
            this.btnVisibleMcSelect = new KMLib.Controls.KmButton();
            this.leftSplitter = new KMLib.Controls.KmSplitter();
            this.bottomSplitter = new KMLib.Controls.KmSplitter();
            this.progressRing = new Common.UI.ProgressRing();
            this.mapView = new Controls.McMapView();
            this.pnlMain.SuspendLayout();
            this.pnlBottomView.SuspendLayout();
            this.bottomSelector.SuspendLayout();
            this.pnlLeftView.SuspendLayout();
            this.LeftSelector.SuspendLayout();
            this.panel4.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Location = new System.Drawing.Point(0, 0);
            this.pnlConfig.Size = new System.Drawing.Size(250, 713);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.progressRing);
            this.pnlMain.Controls.Add(this.mapView);
            this.pnlMain.Controls.Add(this.bottomSplitter);
            this.pnlMain.Controls.Add(this.pnlBottomView);
            this.pnlMain.Controls.Add(this.leftSplitter);
            this.pnlMain.Controls.Add(this.pnlLeftView);
            this.pnlMain.Location = new System.Drawing.Point(0, 0);
            this.pnlMain.Size = new System.Drawing.Size(1484, 661);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 661);
            this.pnlBottom.Size = new System.Drawing.Size(1484, 0);
            // 
            // pnlBottomView
            // 
            this.pnlBottomView.Controls.Add(this.bottomSelector);
            this.pnlBottomView.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlBottomView.Location = new System.Drawing.Point(310, 461);
            this.pnlBottomView.Name = "pnlBottomView";
            this.pnlBottomView.Size = new System.Drawing.Size(1174, 200);
            this.pnlBottomView.TabIndex = 2;
            // 
            // bottomSelector
            // 
            this.bottomSelector.Controls.Add(this.productionProgressGraph);
            this.bottomSelector.Controls.Add(this.operationRateView);
            this.bottomSelector.Controls.Add(this.productionHistoryView);
            this.bottomSelector.Controls.Add(this.alarmView);
            this.bottomSelector.Controls.Add(this.sensorDataView);
            this.bottomSelector.Controls.Add(this.energyDataView);
            this.bottomSelector.Controls.Add(this.thermometerView);
            this.bottomSelector.Controls.Add(this.sensorDataGridView);
            this.bottomSelector.Dock = System.Windows.Forms.DockStyle.Fill;
            this.bottomSelector.Font = new System.Drawing.Font("Meiryo UI", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.bottomSelector.ListBackColor = System.Drawing.Color.White;
            this.bottomSelector.ListBorderStyle = System.Windows.Forms.BorderStyle.None;
            this.bottomSelector.ListDock = System.Windows.Forms.DockStyle.Top;
            this.bottomSelector.ListEnabled = true;
            this.bottomSelector.ListForeColor = System.Drawing.SystemColors.ControlText;
            this.bottomSelector.ListItemHeight = 22;
            this.bottomSelector.ListItemWidth = 200;
            this.bottomSelector.ListSelectionBackColor = System.Drawing.SystemColors.Highlight;
            this.bottomSelector.ListSelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.bottomSelector.ListVisible = true;
            this.bottomSelector.ListWidth = 1174;
            this.bottomSelector.Location = new System.Drawing.Point(0, 0);
            this.bottomSelector.Name = "bottomSelector";
            this.bottomSelector.Size = new System.Drawing.Size(1174, 200);
            this.bottomSelector.SplitterSize = 1;
            this.bottomSelector.TabIndex = 5;
            this.bottomSelector.SelectionChanged += new System.EventHandler(this.selector_SelectionChanged);
            // 
            // productionProgressGraph
            // 
            this.productionProgressGraph.Andon = null;
            this.productionProgressGraph.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.bottomSelector.SetListName(this.productionProgressGraph, "productionProgressGraph");
            this.bottomSelector.SetListVisible(this.productionProgressGraph, true);
            this.productionProgressGraph.Location = new System.Drawing.Point(-5000, -5000);
            this.productionProgressGraph.Size = new System.Drawing.Size(1174, 177);
            this.productionProgressGraph.TabIndex = 27;
            // 
            // operationRateView
            // 
            this.operationRateView.Andon = null;
            this.operationRateView.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.bottomSelector.SetListName(this.operationRateView, "operationRateView");
            this.bottomSelector.SetListVisible(this.operationRateView, true);
            this.operationRateView.Location = new System.Drawing.Point(-5000, -5000);
            this.operationRateView.Size = new System.Drawing.Size(1174, 177);
            this.operationRateView.TabIndex = 26;
            // 
            // productionHistoryView
            // 
            this.productionHistoryView.Andon = null;
            this.productionHistoryView.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.bottomSelector.SetListName(this.productionHistoryView, "productionHistoryView");
            this.bottomSelector.SetListVisible(this.productionHistoryView, true);
            this.productionHistoryView.Location = new System.Drawing.Point(-5000, -5000);
            this.productionHistoryView.Size = new System.Drawing.Size(1174, 177);
            this.productionHistoryView.TabIndex = 26;
            // 
            // alarmView
            // 
            this.alarmView.Andon = null;
            this.alarmView.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.bottomSelector.SetListName(this.alarmView, "alarmView");
            this.bottomSelector.SetListVisible(this.alarmView, true);
            this.alarmView.Location = new System.Drawing.Point(-5000, -5000);
            this.alarmView.Size = new System.Drawing.Size(1174, 177);
            this.alarmView.TabIndex = 27;
            // 
            // sensorDataView
            // 
            this.sensorDataView.Andon = null;
            this.sensorDataView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.sensorDataView.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.bottomSelector.SetListName(this.sensorDataView, "sensorDataView");
            this.bottomSelector.SetListVisible(this.sensorDataView, true);
            this.sensorDataView.Location = new System.Drawing.Point(0, 23);
            this.sensorDataView.Size = new System.Drawing.Size(1174, 177);
            this.sensorDataView.TabIndex = 28;
            // 
            // energyDataView
            // 
            this.energyDataView.Andon = null;
            this.energyDataView.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.bottomSelector.SetListName(this.energyDataView, "energyDataView");
            this.bottomSelector.SetListVisible(this.energyDataView, true);
            this.energyDataView.Location = new System.Drawing.Point(-5000, -5000);
            this.energyDataView.Size = new System.Drawing.Size(1174, 177);
            this.energyDataView.TabIndex = 29;
            // 
            // thermometerView
            // 
            this.thermometerView.Andon = null;
            this.thermometerView.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.bottomSelector.SetListName(this.thermometerView, "thermometerView");
            this.bottomSelector.SetListVisible(this.thermometerView, true);
            this.thermometerView.Location = new System.Drawing.Point(-5000, -5000);
            this.thermometerView.Size = new System.Drawing.Size(1174, 177);
            this.thermometerView.TabIndex = 30;
            // 
            // sensorDataGridView
            // 
            this.sensorDataGridView.Andon = null;
            this.sensorDataGridView.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.bottomSelector.SetListName(this.sensorDataGridView, "sensorDataGridView");
            this.bottomSelector.SetListVisible(this.sensorDataGridView, true);
            this.sensorDataGridView.Location = new System.Drawing.Point(-5000, -5000);
            this.sensorDataGridView.Size = new System.Drawing.Size(1174, 177);
            this.sensorDataGridView.TabIndex = 31;
            // 
            // refreshTimer
            // 
            this.refreshTimer.Enabled = true;
            this.refreshTimer.Interval = 10000;
            this.refreshTimer.Tick += new System.EventHandler(this.refreshTimer_Tick);
            // 
            // pnlLeftView
            // 
            this.pnlLeftView.Controls.Add(this.LeftSelector);
            this.pnlLeftView.Controls.Add(this.selectedMcView);
            this.pnlLeftView.Controls.Add(this.panel4);
            this.pnlLeftView.Dock = System.Windows.Forms.DockStyle.Left;
            this.pnlLeftView.Location = new System.Drawing.Point(0, 0);
            this.pnlLeftView.Name = "pnlLeftView";
            this.pnlLeftView.Size = new System.Drawing.Size(300, 661);
            this.pnlLeftView.TabIndex = 7;
            // 
            // LeftSelector
            // 
            this.LeftSelector.Controls.Add(this.mcListView);
            this.LeftSelector.Controls.Add(this.productionPlanView);
            this.LeftSelector.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LeftSelector.Font = new System.Drawing.Font("Meiryo UI", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.LeftSelector.ListBackColor = System.Drawing.Color.White;
            this.LeftSelector.ListBorderStyle = System.Windows.Forms.BorderStyle.None;
            this.LeftSelector.ListDock = System.Windows.Forms.DockStyle.Top;
            this.LeftSelector.ListEnabled = true;
            this.LeftSelector.ListForeColor = System.Drawing.SystemColors.ControlText;
            this.LeftSelector.ListItemHeight = 26;
            this.LeftSelector.ListItemWidth = 120;
            this.LeftSelector.ListSelectionBackColor = System.Drawing.SystemColors.Highlight;
            this.LeftSelector.ListSelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.LeftSelector.ListVisible = true;
            this.LeftSelector.ListWidth = 300;
            this.LeftSelector.Location = new System.Drawing.Point(0, 335);
            this.LeftSelector.Name = "LeftSelector";
            this.LeftSelector.Size = new System.Drawing.Size(300, 326);
            this.LeftSelector.SplitterSize = 0;
            this.LeftSelector.TabIndex = 6;
            this.LeftSelector.SelectionChanged += new System.EventHandler(this.selector_SelectionChanged);
            this.LeftSelector.Resize += new System.EventHandler(this.LeftSelector_Resize);
            // 
            // mcListView
            // 
            this.mcListView.Andon = null;
            this.mcListView.AutoScroll = true;
            this.mcListView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.mcListView.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.LeftSelector.SetListName(this.mcListView, "mcListView");
            this.LeftSelector.SetListVisible(this.mcListView, true);
            this.mcListView.Location = new System.Drawing.Point(0, 26);
            this.mcListView.Size = new System.Drawing.Size(300, 300);
            this.mcListView.TabIndex = 3;
            // 
            // productionPlanView
            // 
            this.productionPlanView.Andon = null;
            this.productionPlanView.AutoScroll = true;
            this.productionPlanView.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.LeftSelector.SetListName(this.productionPlanView, "productionPlanView");
            this.LeftSelector.SetListVisible(this.productionPlanView, true);
            this.productionPlanView.Location = new System.Drawing.Point(-5000, -5000);
            this.productionPlanView.Size = new System.Drawing.Size(300, 299);
            this.productionPlanView.TabIndex = 28;
            // 
            // selectedMcView
            // 
            this.selectedMcView.Andon = null;
            this.selectedMcView.Dock = System.Windows.Forms.DockStyle.Top;
            this.selectedMcView.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.selectedMcView.Location = new System.Drawing.Point(0, 35);
            this.selectedMcView.Size = new System.Drawing.Size(300, 300);
            this.selectedMcView.TabIndex = 4;
            // 
            // panel4
            // 
            this.panel4.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.panel4.Controls.Add(this.editDashboardCtrl);
            this.panel4.Controls.Add(this.btnVisibleMcSelect);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Padding = new System.Windows.Forms.Padding(2);
            this.panel4.Size = new System.Drawing.Size(300, 35);
            this.panel4.TabIndex = 0;
            // 
            // editDashboardCtrl
            // 
            this.editDashboardCtrl.Dock = System.Windows.Forms.DockStyle.Left;
            this.editDashboardCtrl.Location = new System.Drawing.Point(185, 2);
            this.editDashboardCtrl.Name = "editDashboardCtrl";
            this.editDashboardCtrl.Size = new System.Drawing.Size(40, 31);
            this.editDashboardCtrl.TabIndex = 3;
            this.editDashboardCtrl.EditDashboard += new System.EventHandler(this.editDashboardCtrl_EditDashboard);
            // 
            // btnVisibleMcSelect
            // 
            this.btnVisibleMcSelect.AutoSize = true;
            this.btnVisibleMcSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnVisibleMcSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnVisibleMcSelect.BackgroundImage")));
            this.btnVisibleMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnVisibleMcSelect.BackgroundSize = 0;
            this.btnVisibleMcSelect.DisabledImage = null;
            this.btnVisibleMcSelect.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnVisibleMcSelect.EnabledImage = null;
            this.btnVisibleMcSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnVisibleMcSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnVisibleMcSelect.FlatAppearance.BorderSize = 0;
            this.btnVisibleMcSelect.Image = global::EvlaTix.AndonPlugin.Properties.Resources.Select20;
            this.btnVisibleMcSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnVisibleMcSelect.Location = new System.Drawing.Point(2, 2);
            this.btnVisibleMcSelect.Margin = new System.Windows.Forms.Padding(4);
            this.btnVisibleMcSelect.Name = "btnVisibleMcSelect";
            this.btnVisibleMcSelect.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnVisibleMcSelect.Size = new System.Drawing.Size(183, 31);
            this.btnVisibleMcSelect.Style = default(Common.UI.ButtonStyle);
            this.btnVisibleMcSelect.TabIndex = 2;
            this.btnVisibleMcSelect.Text = "||表示設備選択||";
            this.btnVisibleMcSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnVisibleMcSelect.UseVisualStyleBackColor = true;
            this.btnVisibleMcSelect.Click += new System.EventHandler(this.btnVisibleMcSelect_Click);
            // 
            // leftSplitter
            // 
            this.leftSplitter.BackColor = System.Drawing.Color.Transparent;
            this.leftSplitter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("leftSplitter.BackgroundImage")));
            this.leftSplitter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.leftSplitter.CanExpand = true;
            this.leftSplitter.Location = new System.Drawing.Point(300, 0);
            this.leftSplitter.MinSize = 0;
            this.leftSplitter.MouseOverBackColor = System.Drawing.Color.Empty;
            this.leftSplitter.Name = "leftSplitter";
            this.leftSplitter.Size = new System.Drawing.Size(10, 661);
            this.leftSplitter.TabIndex = 4;
            this.leftSplitter.TabStop = false;
            // 
            // bottomSplitter
            // 
            this.bottomSplitter.BackColor = System.Drawing.Color.Transparent;
            this.bottomSplitter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("bottomSplitter.BackgroundImage")));
            this.bottomSplitter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.bottomSplitter.CanExpand = true;
            this.bottomSplitter.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.bottomSplitter.Location = new System.Drawing.Point(310, 451);
            this.bottomSplitter.MinSize = 0;
            this.bottomSplitter.MouseOverBackColor = System.Drawing.Color.Empty;
            this.bottomSplitter.Name = "bottomSplitter";
            this.bottomSplitter.Size = new System.Drawing.Size(1174, 10);
            this.bottomSplitter.TabIndex = 3;
            this.bottomSplitter.TabStop = false;
            // 
            // progressRing
            // 
            this.progressRing.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.progressRing.AngleGap = 5D;
            this.progressRing.Count = 16;
            this.progressRing.Duration = 1.5D;
            this.progressRing.IsLoading = true;
            this.progressRing.Location = new System.Drawing.Point(1442, 619);
            this.progressRing.Margin = new System.Windows.Forms.Padding(22);
            this.progressRing.Name = "progressRing";
            this.progressRing.Padding = new System.Windows.Forms.Padding(5);
            this.progressRing.RingFillColor = System.Drawing.Color.FromArgb(((int)(((byte)(51)))), ((int)(((byte)(153)))), ((int)(((byte)(255)))));
            this.progressRing.RingRatio = 0.7D;
            this.progressRing.RingStrokeColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
            this.progressRing.Size = new System.Drawing.Size(40, 40);
            this.progressRing.TabIndex = 29;
            // 
            // mapView
            // 
            this.mapView.Andon = null;
            this.mapView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.mapView.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mapView.Location = new System.Drawing.Point(310, 0);
            this.mapView.Margin = new System.Windows.Forms.Padding(0);
            this.mapView.Size = new System.Drawing.Size(1174, 451);
            this.mapView.TabIndex = 5;
            // 
            // AndonForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.BackColor = System.Drawing.SystemColors.Control;
            this.ClientSize = new System.Drawing.Size(1484, 661);
            this.ConfigPanelVisible = false;
            this.ConfigTitleVisible = false;
            this.ConfigToolPanelVisible = false;
            this.Font = new System.Drawing.Font("Meiryo UI", 12F);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "AndonForm";
            this.Text = "||あんどん||";
            this.ToolPanelVisible = false;
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.AndonForm_FormClosed);
            this.Load += new System.EventHandler(this.AndonForm_Load);
            this.pnlMain.ResumeLayout(false);
            this.pnlBottomView.ResumeLayout(false);
            this.bottomSelector.ResumeLayout(false);
            this.bottomSelector.PerformLayout();
            this.pnlLeftView.ResumeLayout(false);
            this.LeftSelector.ResumeLayout(false);
            this.LeftSelector.PerformLayout();
            this.panel4.ResumeLayout(false);
            this.panel4.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
        private Ralvero.Common.UI.Selector bottomSelector;
        private McMapView mapView;

        private Panel pnlBottomView;
        private KmSplitter bottomSplitter;
        private KmSplitter leftSplitter;
        private System.Windows.Forms.Timer refreshTimer;
        private Panel pnlLeftView;
        private Panel panel4;
        private KmButton btnVisibleMcSelect;
        private Selector LeftSelector;
        private ProductionHistoryView productionHistoryView;
        private OperationRateView operationRateView;
        private AlarmView alarmView;
        private ProductionPlanListView productionPlanView;
        private McListView mcListView;
        private ProgressRing progressRing;
        private SelectedMcView selectedMcView;
        private ProductionProgressGraph productionProgressGraph;
        private SensorDataView sensorDataView;
        private EnergyDataView energyDataView;
        private ThermometerView thermometerView;
        private SensorDataGridView sensorDataGridView;
        private EditDashboardCtrl editDashboardCtrl;
    }
}

namespace EvlaTix.EdgeDeviceStatusPlugin.Andons {
	partial class AndonForm {
		/// <summary>
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
		protected override void Dispose(bool disposing) {
			if (disposing && (components != null)) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows フォーム デザイナーで生成されたコード

		/// <summary>
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent() {
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AndonForm));
			this.refreshTimer = new System.Windows.Forms.Timer(this.components);
			this.panel4 = new System.Windows.Forms.Panel();
			this.btnSelect = new EvlaTix.KMLib.Controls.KmButton();
			this.map = new EvlaTix.KMLib.Controls.KmMapView();
			this.legendView = new Ralvero.Common.UI.LegendView();
			this.infoListViewHost = new System.Windows.Forms.Integration.ElementHost();
			this.infoListView = new EvlaTix.EdgeDeviceStatusPlugin.Andons.InfoListView();
			this.selectedInfoViewHost = new System.Windows.Forms.Integration.ElementHost();
			this.selectedInfoView = new EvlaTix.EdgeDeviceStatusPlugin.Andons.SelectedInfoView();
			this.panel1 = new System.Windows.Forms.Panel();
			this.pnlConfig.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.panel4.SuspendLayout();
			this.panel1.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlConfig
			// 
			this.pnlConfig.Controls.Add(this.infoListViewHost);
			this.pnlConfig.Controls.Add(this.selectedInfoViewHost);
			this.pnlConfig.Controls.Add(this.panel4);
			this.pnlConfig.Location = new System.Drawing.Point(0, 0);
			this.pnlConfig.Padding = new System.Windows.Forms.Padding(0);
			this.pnlConfig.Size = new System.Drawing.Size(300, 961);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.map);
			this.pnlMain.Controls.Add(this.panel1);
			this.pnlMain.Location = new System.Drawing.Point(310, 0);
			this.pnlMain.Size = new System.Drawing.Size(1174, 961);
			// 
			// pnlBottom
			// 
			this.pnlBottom.Location = new System.Drawing.Point(0, 961);
			this.pnlBottom.Size = new System.Drawing.Size(1484, 0);
			// 
			// refreshTimer
			// 
			this.refreshTimer.Enabled = true;
			this.refreshTimer.Interval = 5000;
			this.refreshTimer.Tick += new System.EventHandler(this.refreshTimer_Tick);
			// 
			// panel4
			// 
			this.panel4.BackColor = System.Drawing.SystemColors.ControlLightLight;
			this.panel4.Controls.Add(this.btnSelect);
			this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel4.Location = new System.Drawing.Point(0, 0);
			this.panel4.Name = "panel4";
			this.panel4.Padding = new System.Windows.Forms.Padding(2);
			this.panel4.Size = new System.Drawing.Size(300, 35);
			this.panel4.TabIndex = 1;
			// 
			// btnSelect
			// 
			this.btnSelect.AutoSize = true;
			this.btnSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.btnSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelect.BackgroundImage")));
			this.btnSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnSelect.BackgroundSize = 0;
			this.btnSelect.DisabledImage = null;
			this.btnSelect.Dock = System.Windows.Forms.DockStyle.Left;
			this.btnSelect.EnabledImage = null;
			this.btnSelect.FillColor = System.Drawing.Color.Transparent;
			this.btnSelect.FillColor2 = System.Drawing.Color.Transparent;
			this.btnSelect.FlatAppearance.BorderSize = 0;
			this.btnSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnSelect.Location = new System.Drawing.Point(2, 2);
			this.btnSelect.Margin = new System.Windows.Forms.Padding(4);
			this.btnSelect.Name = "btnSelect";
			this.btnSelect.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
			this.btnSelect.Size = new System.Drawing.Size(146, 31);
			this.btnSelect.Style = Ralvero.Common.UI.ButtonStyle.Plain;
			this.btnSelect.TabIndex = 2;
			this.btnSelect.Text = "||エッジデバイス選択||";
			this.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.btnSelect.UseVisualStyleBackColor = true;
			this.btnSelect.Click += new System.EventHandler(this.btnSelect_Click);
			// 
			// map
			// 
			this.map.Dock = System.Windows.Forms.DockStyle.Fill;
			this.map.Location = new System.Drawing.Point(0, 35);
			this.map.MapType = EvlaTix.KMLib.Controls.MapType.RoadMap;
			this.map.Margin = new System.Windows.Forms.Padding(72, 28, 72, 28);
			this.map.Name = "map";
			this.map.Size = new System.Drawing.Size(1174, 926);
			this.map.TabIndex = 0;
			// 
			// legendView
			// 
			this.legendView.BackColor = System.Drawing.SystemColors.ControlLightLight;
			this.legendView.CanContainInvisibleSeries = false;
			this.legendView.CheckVisible = false;
			this.legendView.ColorTextEnabled = false;
			this.legendView.Dock = System.Windows.Forms.DockStyle.Fill;
			this.legendView.Font = new System.Drawing.Font("MS UI Gothic", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.legendView.ForeColor = System.Drawing.Color.White;
			this.legendView.HighlightForeColor = System.Drawing.Color.Empty;
			this.legendView.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Center;
			this.legendView.ItemHeight = 30;
			this.legendView.ItemSeparatorSize = 2;
			this.legendView.ItemWidth = 100;
			this.legendView.Location = new System.Drawing.Point(4, 4);
			this.legendView.Margin = new System.Windows.Forms.Padding(4);
			this.legendView.MarkWidth = 10;
			this.legendView.MinimumSize = new System.Drawing.Size(1, 1);
			this.legendView.Name = "legendView";
			this.legendView.Size = new System.Drawing.Size(1166, 27);
			this.legendView.TabIndex = 2;
			this.legendView.WordWrap = false;
			// 
			// infoListViewHost
			// 
			this.infoListViewHost.Dock = System.Windows.Forms.DockStyle.Fill;
			this.infoListViewHost.Location = new System.Drawing.Point(0, 335);
			this.infoListViewHost.Name = "infoListViewHost";
			this.infoListViewHost.Size = new System.Drawing.Size(300, 626);
			this.infoListViewHost.TabIndex = 2;
			this.infoListViewHost.Text = "elementHost1";
			this.infoListViewHost.Child = this.infoListView;
			// 
			// selectedInfoViewHost
			// 
			this.selectedInfoViewHost.Dock = System.Windows.Forms.DockStyle.Top;
			this.selectedInfoViewHost.Location = new System.Drawing.Point(0, 35);
			this.selectedInfoViewHost.Name = "selectedInfoViewHost";
			this.selectedInfoViewHost.Size = new System.Drawing.Size(300, 300);
			this.selectedInfoViewHost.TabIndex = 0;
			this.selectedInfoViewHost.Text = "elementHost1";
			this.selectedInfoViewHost.Child = this.selectedInfoView;
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.legendView);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel1.Location = new System.Drawing.Point(0, 0);
			this.panel1.Name = "panel1";
			this.panel1.Padding = new System.Windows.Forms.Padding(4);
			this.panel1.Size = new System.Drawing.Size(1174, 35);
			this.panel1.TabIndex = 3;
			// 
			// AndonForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(1484, 961);
			this.ConfigPanelWidth = 300;
			this.ConfigTitleVisible = false;
			this.ConfigToolPanelVisible = false;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "AndonForm";
			this.Text = "||エッジデバイスあんどん||";
			this.ToolPanelVisible = false;
			this.Load += new System.EventHandler(this.AndonForm_Load);
			this.pnlConfig.ResumeLayout(false);
			this.pnlMain.ResumeLayout(false);
			this.panel4.ResumeLayout(false);
			this.panel4.PerformLayout();
			this.panel1.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion
		private System.Windows.Forms.Timer refreshTimer;
		private System.Windows.Forms.Integration.ElementHost selectedInfoViewHost;
		private SelectedInfoView selectedInfoView;
		private System.Windows.Forms.Panel panel4;
		private EvlaTix.KMLib.Controls.KmButton btnSelect;
		private System.Windows.Forms.Integration.ElementHost infoListViewHost;
		private InfoListView infoListView;
		private EvlaTix.KMLib.Controls.KmMapView map;
		private Ralvero.Common.UI.LegendView legendView;
		private System.Windows.Forms.Panel panel1;
	}
}

using System;
using System.ComponentModel;
using System.Drawing;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.WorkEnvironmentAndonPlugin.Forms
{
	partial class AndonForm:MdiChildFormBase
	{
		IContainer components;
		System.Windows.Forms.Integration.ElementHost selectedInfoViewHost;
		SelectedInfoView selectedInfoView;
		System.Windows.Forms.Timer refreshTimer;
		System.Windows.Forms.Panel panel4;
		KmSplitter mapBottomSplitter;
		KmButton btnSelect;
		System.Windows.Forms.Integration.ElementHost infoListViewHost;
		InfoListView infoListView;
		KmMapView map;
		LegendView legendView;
		SensorDataView sensorDataView;
		TrackBarEx trackBar;
		System.Windows.Forms.Panel pnlBottomView;
		System.Windows.Forms.Panel panel1;
		LinerPanel linerPanel3;
		System.Windows.Forms.Label label1;
		protected override void Dispose(bool disposing)
		{
			if(disposing && (components != null)) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows フォーム デザイナーで生成されたコード

		/// <summary>
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディターで変更しないでください。
		/// </summary>
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Usage", "CA2213:破棄可能なフィールドを破棄します", Justification = "<保留中>")]
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AndonForm));
			this.refreshTimer = new System.Windows.Forms.Timer(this.components);
			this.panel4 = new System.Windows.Forms.Panel();
			this.btnSelect = new EvlaTix.KMLib.Controls.KmButton();
			this.map = new EvlaTix.KMLib.Controls.KmMapView();
			this.legendView = new Ralvero.Common.UI.LegendView();
			this.panel1 = new System.Windows.Forms.Panel();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.label1 = new System.Windows.Forms.Label();
			this.trackBar = new Ralvero.Common.UI.TrackBarEx();
			this.mapBottomSplitter = new EvlaTix.KMLib.Controls.KmSplitter();
			this.pnlBottomView = new System.Windows.Forms.Panel();
			this.sensorDataView = new EvlaTix.WorkEnvironmentAndonPlugin.SensorDataView();
			this.infoListViewHost = new System.Windows.Forms.Integration.ElementHost();
			this.infoListView = new EvlaTix.WorkEnvironmentAndonPlugin.InfoListView();
			this.selectedInfoViewHost = new System.Windows.Forms.Integration.ElementHost();
			this.selectedInfoView = new EvlaTix.WorkEnvironmentAndonPlugin.Forms.SelectedInfoView();
			this.pnlConfig.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.panel4.SuspendLayout();
			this.panel1.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.trackBar)).BeginInit();
			this.pnlBottomView.SuspendLayout();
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
			this.pnlMain.Controls.Add(this.mapBottomSplitter);
			this.pnlMain.Controls.Add(this.pnlBottomView);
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
			this.btnSelect.Image = global::EvlaTix.WorkEnvironmentAndonPlugin.Properties.Resources.Select20;
			this.btnSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnSelect.Location = new System.Drawing.Point(2, 2);
			this.btnSelect.Margin = new System.Windows.Forms.Padding(4);
			this.btnSelect.Name = "btnSelect";
			this.btnSelect.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
			this.btnSelect.Size = new System.Drawing.Size(163, 31);
			this.btnSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnSelect.TabIndex = 2;
			this.btnSelect.Text = "||表示設備選択||";
			this.btnSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.btnSelect.UseVisualStyleBackColor = true;
			this.btnSelect.Click += new System.EventHandler(this.btnSelect_Click);
			// 
			// map
			// 
			this.map.Dock = System.Windows.Forms.DockStyle.Fill;
			this.map.Location = new System.Drawing.Point(0, 35);
			this.map.MapType = EvlaTix.KMLib.Controls.MapType.OpenStreetMap;
			this.map.Margin = new System.Windows.Forms.Padding(47202, 2759, 47202, 2759);
			this.map.Name = "map";
			this.map.Size = new System.Drawing.Size(1174, 616);
			this.map.TabIndex = 0;
			// 
			// legendView
			// 
			this.legendView.BackColor = System.Drawing.SystemColors.ControlLightLight;
			this.legendView.CanContainInvisibleSeries = false;
			this.legendView.CheckIsSwitchOnlyByGlyph = false;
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
			this.legendView.Size = new System.Drawing.Size(919, 27);
			this.legendView.TabIndex = 2;
			this.legendView.WordWrap = false;
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.legendView);
			this.panel1.Controls.Add(this.linerPanel3);
			this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel1.Location = new System.Drawing.Point(0, 0);
			this.panel1.Name = "panel1";
			this.panel1.Padding = new System.Windows.Forms.Padding(4);
			this.panel1.Size = new System.Drawing.Size(1174, 35);
			this.panel1.TabIndex = 3;
			// 
			// linerPanel3
			// 
			this.linerPanel3.BackColor = System.Drawing.SystemColors.ControlLightLight;
			this.linerPanel3.Controls.Add(this.label1);
			this.linerPanel3.Controls.Add(this.trackBar);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Right;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(923, 4);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(247, 27);
			this.linerPanel3.TabIndex = 7;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel3.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.label1.Location = new System.Drawing.Point(63, 7);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(64, 13);
			this.label1.TabIndex = 0;
			this.label1.Text = "||表示サイズ||";
			this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.linerPanel3.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
			// 
			// trackBar
			// 
			this.trackBar.BackColor = System.Drawing.SystemColors.ControlLightLight;
			this.linerPanel3.SetHorizontalDock(this.trackBar, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.trackBar.Location = new System.Drawing.Point(127, 0);
			this.trackBar.Maximum = 210;
			this.trackBar.Minimum = 10;
			this.trackBar.Name = "trackBar";
			this.trackBar.ScaledLargeChange = 5D;
			this.trackBar.ScaledMaximum = 210D;
			this.trackBar.ScaledMinimum = 10D;
			this.trackBar.ScaledSmallChange = 1D;
			this.trackBar.ScaledTickFrequency = 20D;
			this.trackBar.ScaledValue = 100D;
			this.trackBar.ScalingRate = 1D;
			this.trackBar.Size = new System.Drawing.Size(120, 45);
			this.trackBar.TabIndex = 7;
			this.trackBar.TickFrequency = 20;
			this.trackBar.Value = 100;
			this.linerPanel3.SetVerticalDock(this.trackBar, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.trackBar.Scroll += new System.EventHandler(this.trackBar_Scroll);
			// 
			// mapBottomSplitter
			// 
			this.mapBottomSplitter.BackColor = System.Drawing.Color.Transparent;
			this.mapBottomSplitter.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("mapBottomSplitter.BackgroundImage")));
			this.mapBottomSplitter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
			this.mapBottomSplitter.CanExpand = true;
			this.mapBottomSplitter.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.mapBottomSplitter.Location = new System.Drawing.Point(0, 651);
			this.mapBottomSplitter.MinSize = 0;
			this.mapBottomSplitter.MouseOverBackColor = System.Drawing.Color.Empty;
			this.mapBottomSplitter.Name = "mapBottomSplitter";
			this.mapBottomSplitter.Size = new System.Drawing.Size(1174, 10);
			this.mapBottomSplitter.TabIndex = 4;
			this.mapBottomSplitter.TabStop = false;
			// 
			// pnlBottomView
			// 
			this.pnlBottomView.Controls.Add(this.sensorDataView);
			this.pnlBottomView.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.pnlBottomView.Location = new System.Drawing.Point(0, 661);
			this.pnlBottomView.Name = "pnlBottomView";
			this.pnlBottomView.Size = new System.Drawing.Size(1174, 300);
			this.pnlBottomView.TabIndex = 6;
			// 
			// sensorDataView
			// 
			this.sensorDataView.Dock = System.Windows.Forms.DockStyle.Fill;
			this.sensorDataView.Location = new System.Drawing.Point(0, 0);
			this.sensorDataView.Margin = new System.Windows.Forms.Padding(2, 2, 2, 2);
			this.sensorDataView.Name = "sensorDataView";
			this.sensorDataView.Size = new System.Drawing.Size(1174, 300);
			this.sensorDataView.TabIndex = 5;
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
			// AndonForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.ClientSize = new System.Drawing.Size(1484, 961);
			this.ConfigPanelWidth = 300;
			this.ConfigTitleVisible = false;
			this.ConfigToolPanelVisible = false;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "AndonForm";
			this.Text = "||作業環境監視あんどん||";
			this.ToolPanelVisible = false;
			this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.AndonForm_FormClosed);
			this.Load += new System.EventHandler(this.AndonForm_Load);
			this.pnlConfig.ResumeLayout(false);
			this.pnlMain.ResumeLayout(false);
			this.panel4.ResumeLayout(false);
			this.panel4.PerformLayout();
			this.panel1.ResumeLayout(false);
			this.linerPanel3.ResumeLayout(false);
			this.linerPanel3.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.trackBar)).EndInit();
			this.pnlBottomView.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion
	}
}

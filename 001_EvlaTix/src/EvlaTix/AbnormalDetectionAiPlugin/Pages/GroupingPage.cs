/*
 * A wizard page for sorting data items into normal, abnormal and excluded groups. It has an item
 * grid at the bottom and two trend graphs above it: the left one sits under the normal caption and
 * the right one under the abnormal caption. On navigation, both graphs and the grid are
 * initialised from the shared Config and Result, and values are fetched asynchronously. Flow fills
 * the trend-type combo and then redraws the grid and graphs, in that order. Grid selection and
 * graph double-clicks are mirrored between the controls, and a scale change on either graph is
 * copied to the other.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Linq.Expressions;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

using GalleVio.Ai;
using EvlaTix.KMLib.Work;
using EvlaTix.KMLib.Controls;


#pragma warning disable

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
	internal class GroupingPage : LearningPageBase
	{
		#region 画面部品(自動作成)

		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(GroupingPage));
			this.panel1 = new System.Windows.Forms.Panel();
			this.label2 = new System.Windows.Forms.Label();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.itemGrid = new EvlaTix.AbnormalDetectionAiPlugin.SearchResultItemGrid();
			this.splitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.cboTrendType = new System.Windows.Forms.ComboBox();
			this.lblTrendType = new System.Windows.Forms.Label();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.label20 = new System.Windows.Forms.Label();
			this.label21 = new System.Windows.Forms.Label();
			this.linerPanel13 = new Ralvero.Common.UI.LinerPanel();
			this.ngGraph = new EvlaTix.AbnormalDetectionAiPlugin.TrendGraph();
			this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
			this.okGraph = new EvlaTix.AbnormalDetectionAiPlugin.TrendGraph();
			this.pnlMain.SuspendLayout();
			this.panel1.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.linerPanel13.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.linerPanel13);
			this.pnlMain.Controls.Add(this.linerPanel3);
			this.pnlMain.Controls.Add(this.linerPanel2);
			this.pnlMain.Controls.Add(this.splitter1);
			this.pnlMain.Controls.Add(this.itemGrid);
			this.pnlMain.Controls.Add(this.linerPanel1);
			this.pnlMain.Size = new System.Drawing.Size(1200, 900);
			this.pnlMain.TabIndex = 1;
			// 
			// panel1
			// 
			this.panel1.Controls.Add(this.label2);
			this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.panel1.Location = new System.Drawing.Point(0, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(1200, 70);
			this.panel1.TabIndex = 0;
			this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// label2
			// 
			this.label2.Dock = System.Windows.Forms.DockStyle.Fill;
			this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.label2.Location = new System.Drawing.Point(0, 0);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(1200, 70);
			this.label2.TabIndex = 3;
			this.label2.Text = "||データを 正常 / 異常 / 除外 に分類してください。||";
			this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.panel1);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(0, 0);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(1200, 70);
			this.linerPanel1.TabIndex = 2;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// itemGrid
			// 
			this.itemGrid.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.itemGrid.Location = new System.Drawing.Point(0, 486);
			this.itemGrid.Name = "itemGrid";
			this.itemGrid.Size = new System.Drawing.Size(1200, 414);
			this.itemGrid.TabIndex = 13;
			this.itemGrid.ConfigChanged += new System.EventHandler(this.itemGrid_ConfigChanged);
			this.itemGrid.SelectionChanged += new System.EventHandler(this.itemGrid_SelectionChanged);
			this.itemGrid.JudgeReset += new System.EventHandler(this.itemGrid_JudgeReset);
			// 
			// splitter1
			// 
			this.splitter1.BackColor = System.Drawing.Color.Transparent;
			this.splitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splitter1.BackgroundImage")));
			this.splitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
			this.splitter1.CanExpand = true;
			this.splitter1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.splitter1.Location = new System.Drawing.Point(0, 476);
			this.splitter1.MinSize = 0;
			this.splitter1.MouseOverBackColor = System.Drawing.Color.Empty;
			this.splitter1.Name = "splitter1";
			this.splitter1.Size = new System.Drawing.Size(1200, 10);
			this.splitter1.TabIndex = 14;
			this.splitter1.TabStop = false;
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.cboTrendType);
			this.linerPanel2.Controls.Add(this.lblTrendType);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(0, 70);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
			this.linerPanel2.Size = new System.Drawing.Size(1200, 41);
			this.linerPanel2.TabIndex = 15;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// cboTrendType
			// 
			this.cboTrendType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboTrendType.FormattingEnabled = true;
			this.linerPanel2.SetHorizontalDock(this.cboTrendType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.cboTrendType.Location = new System.Drawing.Point(108, 8);
			this.cboTrendType.Name = "cboTrendType";
			this.cboTrendType.Size = new System.Drawing.Size(350, 24);
			this.cboTrendType.TabIndex = 2;
			this.linerPanel2.SetVerticalDock(this.cboTrendType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.cboTrendType.SelectedIndexChanged += new System.EventHandler(this.cboTrendType_SelectedIndexChanged);
			// 
			// lblTrendType
			// 
			this.lblTrendType.AutoSize = true;
			this.linerPanel2.SetHorizontalDock(this.lblTrendType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.lblTrendType.Location = new System.Drawing.Point(3, 12);
			this.lblTrendType.Name = "lblTrendType";
			this.lblTrendType.Size = new System.Drawing.Size(105, 16);
			this.lblTrendType.TabIndex = 1;
			this.lblTrendType.Text = "||グラフ表示値||";
			this.lblTrendType.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.linerPanel2.SetVerticalDock(this.lblTrendType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.label20);
			this.linerPanel3.Controls.Add(this.label21);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(0, 111);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(1200, 36);
			this.linerPanel3.TabIndex = 16;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// label20
			// 
			this.label20.BackColor = System.Drawing.SystemColors.ControlDark;
			this.label20.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel3.SetHorizontalDock(this.label20, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label20.Location = new System.Drawing.Point(600, 0);
			this.label20.Name = "label20";
			this.label20.Size = new System.Drawing.Size(600, 36);
			this.label20.TabIndex = 1;
			this.label20.Text = "||異常||";
			this.label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.linerPanel3.SetVerticalDock(this.label20, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// label21
			// 
			this.label21.BackColor = System.Drawing.SystemColors.ControlDark;
			this.label21.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel3.SetHorizontalDock(this.label21, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.label21.Location = new System.Drawing.Point(0, 0);
			this.label21.Name = "label21";
			this.label21.Size = new System.Drawing.Size(600, 36);
			this.label21.TabIndex = 2;
			this.label21.Text = "||正常||";
			this.label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.linerPanel3.SetVerticalDock(this.label21, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// linerPanel13
			// 
			this.linerPanel13.Controls.Add(this.ngGraph);
			this.linerPanel13.Controls.Add(this.linerPanelSeparator1);
			this.linerPanel13.Controls.Add(this.okGraph);
			this.linerPanel13.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel13.Header.FontSize = 0F;
			this.linerPanel13.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel13.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.linerPanel13.Header.Text = "";
			this.linerPanel13.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel13.Header.Visible = false;
			this.linerPanel13.Header.Width = 150;
			this.linerPanel13.Location = new System.Drawing.Point(0, 147);
			this.linerPanel13.Name = "linerPanel13";
			this.linerPanel13.Size = new System.Drawing.Size(1200, 329);
			this.linerPanel13.TabIndex = 17;
			this.linerPanel13.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel13.UnderlineVisible = false;
			// 
			// ngGraph
			// 
			this.ngGraph.CanLineSelect = true;
			this.ngGraph.CanMultiSelect = true;
			this.ngGraph.HeaderText = "";
			this.linerPanel13.SetHorizontalDock(this.ngGraph, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.ngGraph.Location = new System.Drawing.Point(604, 0);
			this.ngGraph.Margin = new System.Windows.Forms.Padding(243, 65, 243, 65);
			this.ngGraph.Name = "ngGraph";
			this.ngGraph.SelectedItem = null;
			this.ngGraph.Size = new System.Drawing.Size(596, 329);
			this.ngGraph.TabIndex = 4;
			this.linerPanel13.SetVerticalDock(this.ngGraph, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.ngGraph.XAxisTypeAuto = true;
			this.ngGraph.LineDblClicked += new System.EventHandler(this.ngGraph_LineDblClicked);
			this.ngGraph.ScaleChanged += new System.EventHandler(this.ngGraph_ScaleChanged);
			// 
			// linerPanelSeparator1
			// 
			this.linerPanel13.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.linerPanelSeparator1.Location = new System.Drawing.Point(595, 0);
			this.linerPanelSeparator1.Name = "linerPanelSeparator1";
			this.linerPanelSeparator1.Padding = new System.Windows.Forms.Padding(2);
			this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanelSeparator1.SeparatorWidth = 1;
			this.linerPanelSeparator1.Size = new System.Drawing.Size(9, 329);
			this.linerPanelSeparator1.TabIndex = 2;
			this.linerPanel13.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// okGraph
			// 
			this.okGraph.CanLineSelect = true;
			this.okGraph.CanMultiSelect = true;
			this.okGraph.HeaderText = "";
			this.linerPanel13.SetHorizontalDock(this.okGraph, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.okGraph.Location = new System.Drawing.Point(0, 0);
			this.okGraph.Margin = new System.Windows.Forms.Padding(243, 65, 243, 65);
			this.okGraph.Name = "okGraph";
			this.okGraph.SelectedItem = null;
			this.okGraph.Size = new System.Drawing.Size(595, 329);
			this.okGraph.TabIndex = 3;
			this.linerPanel13.SetVerticalDock(this.okGraph, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.okGraph.XAxisTypeAuto = true;
			this.okGraph.LineDblClicked += new System.EventHandler(this.okGraph_LineDblClicked);
			this.okGraph.ScaleChanged += new System.EventHandler(this.okGraph_ScaleChanged);
			// 
			// GroupingPage
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Name = "GroupingPage";
			this.Size = new System.Drawing.Size(1300, 900);
			this.Load += new System.EventHandler(this.GroupingPage_Load);
			this.pnlMain.ResumeLayout(false);
			this.panel1.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.linerPanel2.ResumeLayout(false);
			this.linerPanel2.PerformLayout();
			this.linerPanel3.ResumeLayout(false);
			this.linerPanel13.ResumeLayout(false);
			this.ResumeLayout(false);
		}

		private System.ComponentModel.IContainer components = null;
		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.Label label2;
		private LinerPanel linerPanel1;
		private SearchResultItemGrid itemGrid;
		private KmSplitter splitter1;
		private LinerPanel linerPanel2;
		private System.Windows.Forms.ComboBox cboTrendType;
		private System.Windows.Forms.Label lblTrendType;
		private LinerPanel linerPanel3;
		private System.Windows.Forms.Label label20;
		private System.Windows.Forms.Label label21;
		private LinerPanel linerPanel13;
		private TrendGraph ngGraph;
		private LinerPanelSeparator linerPanelSeparator1;
		private TrendGraph okGraph;



		#endregion



		/// <summary>
		/// Set when the next draw should recompute the graph scale. The last Flow step passes it to
		/// Draw and clears it, so only one draw rescales after navigation, a judge reset or a value
		/// fetch.
		/// </summary>
		private bool ScaleRefresh { get; set; }
		/// <summary>
		/// Makes the download-limit dialog appear only on the first value fetch of this page
		/// instance.
		/// </summary>
		private bool LimitSelected { get; set; }



		#region コンストラクタ

		public GroupingPage()
		{
			this.InitializeComponent();
			Gui.Init(this);

			this.label2.Text = ResStr(1); // 【ラベル】データを 正常 / 異常 / 除外 に分類してください。
			this.lblTrendType.Text = ResStr(2); // 【ラベル】グラフ表示値
			this.label20.Text = ResStr(3); // 【ラベル】異常
			this.label21.Text = ResStr(4); // 【ラベル】正常
		}

		#endregion



		#region 基本設定

		public override bool CanUsePrevButton { get { return true; } }
		public override bool CanUseNextButton { get { return true; } }

		public override void GoForward()
		{
			// Control state is pushed before validation so that ValidateOkNgItems checks the
			// current grouping.
			this.OnCtlChange(true);
			LearningConfigMixIn.ValidateOkNgItems(this.Config);

			this.NavigateNext();
		}

		#endregion



		#region フロー記述

		protected override EditorFlow<LearningSeq> Flow
		{
			get
			{
				var r = new EditorFlow<LearningSeq>(this.Seq);

				r.AddConfigToCtl(() =>
				{
					// Item colours come from okGraph's standard colours.
					this.Result.RefreshItemsColor((i) => this.okGraph.GetStandardColor(i));
				});

				// Process sources list TrendInfos by name with unit. Other sources list CSV column
				// indexes shown by column name, and ValueOrDefault covers an index that has no
				// entry in ColNames.
				if (this.Config.SrcDataType.IsProcess())
				{
					r.Add(() =>
					{
						this.cboTrendType.Items.Set(this.Seq.Config.TrendInfos, (x) => x.NameWithUnit);
					});
					r.Add(this.cboTrendType, (_) => this.Result.SelectedTrendInfo);
				}
				else
				{
					r.Add(() =>
					{
						this.cboTrendType.Items.Set(this.Seq.Config.CsvColIndexes, (i) => this.Result.ColNames.ValueOrDefault(i));
					});
					r.Add(this.cboTrendType, (_) => this.Result.SelectedColIndex);
				}

				r.AddConfigToCtl(() =>
				{
					this.itemGrid.Draw();
				});

				r.AddConfigToCtl(() =>
				{
					// Both graphs take the grid's selection before drawing. Synchronising the Y
					// scale after both draws makes the two groups share one vertical range.
					this.okGraph.SelectedItems = this.itemGrid.SelectedItems;
					this.ngGraph.SelectedItems = this.itemGrid.SelectedItems;
					this.okGraph.Draw(ScaleRefresh);
					this.ngGraph.Draw(ScaleRefresh);
					this.okGraph.SynchronizeYScale(this.ngGraph);
					ScaleRefresh = false;
				});

				return r;
			}
		}

		#endregion



		#region コントロールイベント

		private void itemGrid_ConfigChanged(object sender, EventArgs e)
		{
			this.OnCtlChange(true);
		}

		private void itemGrid_JudgeReset(object sender, EventArgs e)
		{
			// Rebuilds the item keys in Result from Config and forces a rescale on the next draw.
			LearningConfigMixIn.RefreshItemKeys(this.Config, this.Result, true);
			this.ScaleRefresh = true;
			this.OnCtlChange(false);
		}

		private void itemGrid_SelectionChanged(object sender, EventArgs e)
		{
			this.Draw();
			this.OnCtlChange(true);
		}

		#endregion



		protected override void OnNavigatingInner()
		{
			this.ScaleRefresh = true;
			this.okGraph.Init(this.Config, this.Result.Items, true);
			this.ngGraph.Init(this.Config, this.Result.Items, false);
			this.itemGrid.Init(this.Config, this.Result.Items);

			this.RefreshValueAsync();
		}

		#region コントロールイベント

		private void okGraph_ScaleChanged(object sender, EventArgs e)
		{
			this.ngGraph.CopyScaleXy(this.okGraph);
		}

		private void ngGraph_ScaleChanged(object sender, EventArgs e)
		{
			this.okGraph.CopyScaleXy(this.ngGraph);
		}

		private void okGraph_LineDblClicked(object sender, EventArgs e)
		{
			this.itemGrid.SelectItems(this.okGraph.SelectedItems);
		}

		private void ngGraph_LineDblClicked(object sender, EventArgs e)
		{
			this.itemGrid.SelectItems(this.ngGraph.SelectedItems);
		}

		private void cboTrendType_SelectedIndexChanged(object sender, EventArgs e)
		{
			// While a fetch is still running, the change is passed on with false and no second
			// fetch is started.
			if (this.Result.ValueRefreshing)
			{
				this.OnCtlChange(false);
				return;
			}

			this.OnCtlChange(true);
			RefreshValueAsync();
		}

		#endregion



		private void RefreshValueAsync()
		{
			// Only one fetch runs at a time.
			if (this.Result.ValueRefreshing) return;

			if (!LimitSelected)
			{
				ValueDownloadLimitForm.ShowDialog(this.Result);
				LimitSelected = true;
				this.Draw();
			}

			System.Action afterAction = () =>
			{
				// The callback does nothing if the page is no longer current. It polls every 0.1
				// seconds until the window handle exists, then marshals the rescale and redraw
				// onto the UI thread, ignoring exceptions from OnCtlChange.
				if (this.NavigationFrame?.CurrentPage != this) return;

				while (!this.IsHandleCreated)
				{
					0.1.Sec().Sleep();
				}

				this.BeginInvokeIfRequired(() =>
				{
					this.ScaleRefresh = true;

					Skin.ExceptionIgnore(() =>
					{
						this.OnCtlChange(true);
					});
				});
			};

			this.Result.RefreshValueAsync(this.Seq, afterAction);
		}

		private static String ResStr(int no) { return ViewerPlugin.ResStr.Get(theme, no); }
		private const String theme = "GroupingPage";

		private void GroupingPage_Load(object sender, EventArgs e)
		{
			// Deferred so that the splitter position and the first redraw run after loading
			// completes.
			this.BeginInvoke(new System.Action(() =>
			{
				this.splitter1.AdjustPosition();
				OnCtlChange(true);
			}));
		}
	}
}

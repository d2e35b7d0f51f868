/*
 * Shows a production plan sequence as one of two graphs, chosen in a graph-type combo box and
 * optionally narrowed to one plan in a plan combo box. The constructor binds both combo boxes
 * through an EditorFlow, and the editor's events pass values between the controls and the
 * selection properties. Init must supply a sequence before Draw does anything. The window button
 * moves the whole main panel into a separate owned Form, and the panel comes back when that form
 * closes.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.ProductionPlanPlugin.Properties;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.ProductionPlans;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Action = System.Action;

namespace EvlaTix.ProductionPlanPlugin
{
	internal class ProductionPlanGraphView : UserControl
	{
		#region フレームワーク生成部
		private System.ComponentModel.IContainer components;

		private Editor editor;

		private LinerPanel linerPanel1;
		private ComboBox cboGraphPlan;
		private LinerPanelSeparator linerPanelSeparator4;
		private ComboBox cboGraphType;
		private LinerPanelSeparator linerPanelSeparator1;
		private KmButton btnWindow;
		private Panel pnlMain;
		private LinerPanelSeparator linerPanelSeparator2;
		private Label lblMcInfo;
		private LinerPanel pnlMcInfo;
		private Panel pnlGraph;
		private ProductionPlanTimeGraph timeGraph;
		private ProductionPlanCountProgressGraph countProgressGraph;
		private Panel panel1;
		#endregion

		#region プロパティ
		/// <summary>
		/// Set by Init; while null, Draw returns without touching the controls.
		/// </summary>
		private ProductionPlanSeq Seq { get; set; } = null;
		private EditorFlow<ProductionPlanGraphView> Flow { get; } = null;
		/// <summary>
		/// Non-null only while pnlMain is hosted in the separate form; that form's FormClosed
		/// handler clears it.
		/// </summary>
		private Form Window { get; set; } = null;
		public bool IsSeparatedWindow => Window != null;
		#endregion

		#region イベント
		/// <summary>
		/// Starts with an empty handler so Draw can raise it without a null check.
		/// </summary>
		public event EventHandler DrawChange = (_, _) =>{ };
		#endregion

		#region 基本処理
		public ProductionPlanGraphView()
		{
			InitializeComponent();
			// In the designer only the generated layout is built, with no bindings.
			if (Program.IsDesignMode)
				return;
			Gui.Init(this);
			this.RefreshTabIndex();
			lblMcInfo.Text = ResStr(3);

			Flow = new(this);

			Flow.AddConfigToCtl(() =>
			{
				cboGraphType.Items.Set(Graphs, x => x.Name);
			});
			Flow.Add(cboGraphType, x => x.SelectedGraph);
			Flow.AddConfigToCtl(() =>
			{
				// The leading null entry is shown with resource text 1 and stands for all plans
				// together.
				cboGraphPlan.Items.Set(GraphPlans, x => x == null ? ResStr(1) : x.DisplayName);
			});
			Flow.Add(cboGraphPlan, x => x.SelectedGraphPlan);
			Flow.Add(cboGraphPlan.RefreshDropDownWidth);
		}
		#endregion

		#region 設定
		public void Init(ProductionPlanSeq seq)
		{
			this.Seq = seq;
			lblMcInfo.Text = ResStr(2) + ProductionPlanSearchConfigMixIn.GetMc(Seq.Config, Seq).ToDisplayString("/");
			Draw();
		}
		private void ctl_CtlChange(object sender, EventArgs e)
		{
			// Lets the editor process the combo change before the graph is redrawn.
			editor.Update();
			Draw();
		}
		private void editor_ConfigToCtl(object sender, EventArgs e)
		{
			Flow.ConfigToCtl();
		}
		private void editor_CtlToConfig(object sender, EventArgs e)
		{
			Flow.CtlToConfig();
		}
		private void editor_Validate(object sender, EventArgs e)
		{
			Seq.Validate();
			// Both selections are checked against lists rebuilt on each read, since the plan list
			// changes with Seq.
			SelectedGraph = Graphs.ValidateValue(SelectedGraph);
			SelectedGraphPlan = GraphPlans.ValidateValue(SelectedGraphPlan);
		}
		#endregion

		#region 描画
		/// <summary>
		/// A new array on each read; the count-progress graph comes first, then the time graph.
		/// </summary>
		IList<ProductionPlanGraphBase> Graphs =>
			new ProductionPlanGraphBase[] { countProgressGraph, timeGraph };

		ProductionPlanGraphBase SelectedGraph { get; set; } = null;

		/// <summary>
		/// Index 0 is always null, followed by Seq's plans; with no Seq the list holds only the
		/// null.
		/// </summary>
		IList<ProductionPlan> GraphPlans =>
			new ProductionPlan[] { null }.Concat(Seq?.Plans.Items ?? []).ToList();
		ProductionPlan SelectedGraphPlan { get; set; } = null;

		public void Draw()
		{
			if (Seq == null)
				return;

			// Runs the redraw on the UI thread when Draw is called from another thread.
			this.InvokeIfRequired(() =>
			{
				editor.Update(false);
				pnlMcInfo.Visible = IsSeparatedWindow;
				btnWindow.EnabledImage = null;
				btnWindow.DisabledImage = null;
				btnWindow.Image = IsSeparatedWindow ? Properties.Resources.WindowClose : Properties.Resources.Window;
				btnWindow.Init();

				// A null plan selection draws the sequence's whole plan list instead of one plan.
				SelectedGraph.Draw(Seq.Plans, SelectedGraphPlan ?? (IDateProductionPlanItemList)Seq.Plans);
				SelectedGraph.Visible = true;
				foreach (var g in Graphs)
					g.Visible = g == SelectedGraph;
				DrawChange.Invoke(this, EventArgs.Empty);
			});
		}
		#endregion

		#region 窓
		private void btnWindow_Click(object sender, EventArgs e)
		{
			if (!IsSeparatedWindow)
			{
				int width = (ParentForm?.Width ?? ClientSize.Width) / 2;
				// Example: a 1200×800 parent form gives width 600 and height 400 + 30 + 20 = 450
				// with the designer's 30-pixel info panel.
				int height = (ParentForm?.Height ?? ClientSize.Height) * 1 / 2 + pnlMcInfo.Height + 20;
				var frm = new Form
				{
					BackColor = this.BackColor,
					ShowIcon = false,
					StartPosition = FormStartPosition.CenterScreen,
					Owner = ParentForm,
					Width = width,
					Height = height,
					Font = this.Font,
					MaximizeBox = true
				};
				pnlMain.Parent = frm;
				// However the form is closed, pnlMain returns to this control and the view
				// redraws.
				frm.FormClosed += (_, _) =>
				{
					pnlMain.Parent = this;
					Window = null;
					Draw();
				};
				Window = frm;
				Window.Show();
			}
			else
			{
				// Close raises FormClosed, whose handler re-parents the panel and clears Window.
				Window.Close();
			}
			Draw();
		}
		public void SetVisible(bool visible)
		{
			// While separated this control stays hidden, because the graph is shown in the window.
			this.Visible = !IsSeparatedWindow & visible;
			if (!visible)
				Window?.Close();
		}
		#endregion

		#region その他
		/// <summary>
		/// Looks up resource text by this class's name and the given number.
		/// </summary>
		private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ProductionPlanGraphView), no);
		#endregion

		#region フレームワーク生成部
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

		#region コンポーネント デザイナーで生成されたコード

		/// <summary> 
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ProductionPlanGraphView));
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.linerPanelSeparator2 = new Ralvero.Common.UI.LinerPanelSeparator();
			this.cboGraphPlan = new System.Windows.Forms.ComboBox();
			this.linerPanelSeparator4 = new Ralvero.Common.UI.LinerPanelSeparator();
			this.cboGraphType = new System.Windows.Forms.ComboBox();
			this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
			this.btnWindow = new EvlaTix.KMLib.Controls.KmButton();
			this.pnlMain = new System.Windows.Forms.Panel();
			this.pnlGraph = new System.Windows.Forms.Panel();
			this.pnlMcInfo = new Ralvero.Common.UI.LinerPanel();
			this.lblMcInfo = new System.Windows.Forms.Label();
			this.panel1 = new System.Windows.Forms.Panel();
			this.countProgressGraph = new EvlaTix.ProductionPlanPlugin.ProductionPlanCountProgressGraph();
			this.timeGraph = new EvlaTix.ProductionPlanPlugin.ProductionPlanTimeGraph();
			this.linerPanel1.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.pnlGraph.SuspendLayout();
			this.pnlMcInfo.SuspendLayout();
			this.SuspendLayout();
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			this.editor.Validate += new System.EventHandler(this.editor_Validate);
			// 
			// linerPanel1
			// 
			this.linerPanel1.BackColor = System.Drawing.SystemColors.ControlLightLight;
			this.linerPanel1.Controls.Add(this.linerPanelSeparator2);
			this.linerPanel1.Controls.Add(this.cboGraphPlan);
			this.linerPanel1.Controls.Add(this.linerPanelSeparator4);
			this.linerPanel1.Controls.Add(this.cboGraphType);
			this.linerPanel1.Controls.Add(this.linerPanelSeparator1);
			this.linerPanel1.Controls.Add(this.btnWindow);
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
			this.linerPanel1.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
			this.linerPanel1.Size = new System.Drawing.Size(1236, 30);
			this.linerPanel1.TabIndex = 4;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// linerPanelSeparator2
			// 
			this.linerPanel1.SetHorizontalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.linerPanelSeparator2.Location = new System.Drawing.Point(629, 0);
			this.linerPanelSeparator2.Name = "linerPanelSeparator2";
			this.linerPanelSeparator2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanelSeparator2.SeparatorWidth = 0;
			this.linerPanelSeparator2.Size = new System.Drawing.Size(637, 30);
			this.linerPanelSeparator2.TabIndex = 15;
			this.linerPanel1.SetVerticalDock(this.linerPanelSeparator2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// cboGraphPlan
			// 
			this.cboGraphPlan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboGraphPlan.FormattingEnabled = true;
			this.linerPanel1.SetHorizontalDock(this.cboGraphPlan, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.cboGraphPlan.Location = new System.Drawing.Point(229, 5);
			this.cboGraphPlan.Name = "cboGraphPlan";
			this.cboGraphPlan.Size = new System.Drawing.Size(400, 20);
			this.cboGraphPlan.TabIndex = 14;
			this.linerPanel1.SetVerticalDock(this.cboGraphPlan, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.cboGraphPlan.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
			// 
			// linerPanelSeparator4
			// 
			this.linerPanel1.SetHorizontalDock(this.linerPanelSeparator4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.linerPanelSeparator4.Location = new System.Drawing.Point(224, 0);
			this.linerPanelSeparator4.Name = "linerPanelSeparator4";
			this.linerPanelSeparator4.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanelSeparator4.SeparatorWidth = 0;
			this.linerPanelSeparator4.Size = new System.Drawing.Size(5, 30);
			this.linerPanelSeparator4.TabIndex = 13;
			this.linerPanel1.SetVerticalDock(this.linerPanelSeparator4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// cboGraphType
			// 
			this.cboGraphType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboGraphType.FormattingEnabled = true;
			this.linerPanel1.SetHorizontalDock(this.cboGraphType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.cboGraphType.Location = new System.Drawing.Point(44, 5);
			this.cboGraphType.Name = "cboGraphType";
			this.cboGraphType.Size = new System.Drawing.Size(180, 20);
			this.cboGraphType.TabIndex = 12;
			this.linerPanel1.SetVerticalDock(this.cboGraphType, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			this.cboGraphType.SelectedIndexChanged += new System.EventHandler(this.ctl_CtlChange);
			// 
			// linerPanelSeparator1
			// 
			this.linerPanel1.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.linerPanelSeparator1.Location = new System.Drawing.Point(39, 0);
			this.linerPanelSeparator1.Name = "linerPanelSeparator1";
			this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanelSeparator1.SeparatorWidth = 0;
			this.linerPanelSeparator1.Size = new System.Drawing.Size(5, 30);
			this.linerPanelSeparator1.TabIndex = 11;
			this.linerPanel1.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// btnWindow
			// 
			this.btnWindow.BackColor = System.Drawing.Color.Transparent;
			this.btnWindow.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWindow.BackgroundImage")));
			this.btnWindow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnWindow.BackgroundSize = 0;
			this.btnWindow.DisabledImage = null;
			this.btnWindow.EnabledImage = null;
			this.btnWindow.FillColor = System.Drawing.Color.Transparent;
			this.btnWindow.FillColor2 = System.Drawing.Color.Transparent;
			this.btnWindow.FlatAppearance.BorderSize = 0;
			this.btnWindow.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
			this.linerPanel1.SetHorizontalDock(this.btnWindow, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.btnWindow.Image = global::EvlaTix.ProductionPlanPlugin.Properties.Resources.Window;
			this.btnWindow.Location = new System.Drawing.Point(3, 0);
			this.btnWindow.Name = "btnWindow";
			this.btnWindow.Size = new System.Drawing.Size(36, 30);
			this.btnWindow.Style = Ralvero.Common.UI.ButtonStyle.Monochromize;
			this.btnWindow.TabIndex = 6;
			this.btnWindow.UseVisualStyleBackColor = false;
			this.linerPanel1.SetVerticalDock(this.btnWindow, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnWindow.Click += new System.EventHandler(this.btnWindow_Click);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.pnlGraph);
			this.pnlMain.Controls.Add(this.pnlMcInfo);
			this.pnlMain.Controls.Add(this.linerPanel1);
			this.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlMain.Location = new System.Drawing.Point(0, 0);
			this.pnlMain.Name = "pnlMain";
			this.pnlMain.Size = new System.Drawing.Size(1236, 349);
			this.pnlMain.TabIndex = 8;
			// 
			// pnlGraph
			// 
			this.pnlGraph.AutoSize = true;
			this.pnlGraph.Controls.Add(this.countProgressGraph);
			this.pnlGraph.Controls.Add(this.timeGraph);
			this.pnlGraph.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlGraph.Location = new System.Drawing.Point(0, 60);
			this.pnlGraph.Name = "pnlGraph";
			this.pnlGraph.Size = new System.Drawing.Size(1236, 289);
			this.pnlGraph.TabIndex = 10;
			// 
			// pnlMcInfo
			// 
			this.pnlMcInfo.BackColor = System.Drawing.SystemColors.Control;
			this.pnlMcInfo.Controls.Add(this.lblMcInfo);
			this.pnlMcInfo.Controls.Add(this.panel1);
			this.pnlMcInfo.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlMcInfo.Header.FontSize = 0F;
			this.pnlMcInfo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.pnlMcInfo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
			this.pnlMcInfo.Header.Text = "";
			this.pnlMcInfo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.pnlMcInfo.Header.Visible = false;
			this.pnlMcInfo.Header.Width = 150;
			this.pnlMcInfo.Location = new System.Drawing.Point(0, 30);
			this.pnlMcInfo.Name = "pnlMcInfo";
			this.pnlMcInfo.Size = new System.Drawing.Size(1236, 30);
			this.pnlMcInfo.TabIndex = 9;
			this.pnlMcInfo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.pnlMcInfo.UnderlineVisible = false;
			// 
			// lblMcInfo
			// 
			this.lblMcInfo.AutoSize = true;
			this.pnlMcInfo.SetHorizontalDock(this.lblMcInfo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.lblMcInfo.Location = new System.Drawing.Point(36, 9);
			this.lblMcInfo.Name = "lblMcInfo";
			this.lblMcInfo.Size = new System.Drawing.Size(259, 12);
			this.lblMcInfo.TabIndex = 0;
			this.lblMcInfo.Text = "||設備：国名/社名/工場名/建屋名/ライン名/設備名||";
			this.pnlMcInfo.SetVerticalDock(this.lblMcInfo, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
			// 
			// panel1
			// 
			this.pnlMcInfo.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
			this.panel1.Location = new System.Drawing.Point(0, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(36, 30);
			this.panel1.TabIndex = 1;
			this.pnlMcInfo.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			// 
			// countProgressGraph
			// 
			this.countProgressGraph.Dock = System.Windows.Forms.DockStyle.Fill;
			this.countProgressGraph.Location = new System.Drawing.Point(0, 0);
			this.countProgressGraph.Margin = new System.Windows.Forms.Padding(4);
			this.countProgressGraph.Size = new System.Drawing.Size(1236, 289);
			this.countProgressGraph.TabIndex = 8;
			// 
			// timeGraph
			// 
			this.timeGraph.Dock = System.Windows.Forms.DockStyle.Fill;
			this.timeGraph.Location = new System.Drawing.Point(0, 0);
			this.timeGraph.Margin = new System.Windows.Forms.Padding(4);
			this.timeGraph.Size = new System.Drawing.Size(1236, 289);
			this.timeGraph.TabIndex = 6;
			// 
			// ProductionPlanGraphView
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.Controls.Add(this.pnlMain);
			this.Name = "ProductionPlanGraphView";
			this.Size = new System.Drawing.Size(1236, 349);
			this.linerPanel1.ResumeLayout(false);
			this.pnlMain.ResumeLayout(false);
			this.pnlMain.PerformLayout();
			this.pnlGraph.ResumeLayout(false);
			this.pnlMcInfo.ResumeLayout(false);
			this.pnlMcInfo.PerformLayout();
			this.ResumeLayout(false);

		}

		#endregion

		#endregion
	}
}

/*
 * Lets the user pick one source machine from Seq.Mcs and two match options, then shows that
 * machine and the alternatives returned by Seq.SearchAlternativeMcs in two grids. The editor's
 * ConfigToCtl and CtlToConfig handlers copy the selection and checkbox states between the controls
 * and Seq. Search results are kept in SrcMc and AlternativeMcs. DrawDgv renders them, and Draw
 * uses SrcMc to enable Excel export.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Properties;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMV;
using EvlaTix.KMV.Controls;
using GalleVio;
using GalleVio.AzureDb.Plugin;
using GalleVio.LoadViews;
using GalleVio.OperationRates;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.AlternativeMachinerySearch.Forms
{
	public class SearchForm : MdiChildFormBase
	{
		private System.ComponentModel.IContainer components;
		private LinerPanel linerPanel1;
		private PrimaryButton btnSearch;
		private CheckableMcSelectCtrl chkMcSelect;
		private Panel panel2;
		private McInfoGrid mcInfoDestView;
		private Caption caption2;
		private Panel panel1;
		private McInfoGrid mcInfoSrcView;
		private Caption caption1;
		private LinerPanel linerPanel2;
		private KmCheckBox chkMcTypeMatch;
		private KmCheckBox chkCncMatch;
		private Editor editor;
		private LinerPanelSeparator linerPanelSeparator1;
		private LinerPanel linerPanel3;
		private KmButton btnOutToExcel;

		public bool AutoDrawEnabled { get; set; }
		/// <summary>
		/// The load, button and checkbox handlers use Seq without a null check, so it must be
		/// assigned before the form is shown.
		/// </summary>
		public MachinerySearchSeq Seq { get; set; }

		public SearchForm()
		{
			InitializeComponent();
			// In design mode the form returns here, so fonts and resource strings are applied only
			// at run time.
			if (Program.IsDesignMode) return;
			this.ChangeFont();
			Gui.Init(this);

			btnSearch.Image = KMLib.Properties.Resources.Refresh24;
			btnSearch.Text = ResStr(3);
			chkMcSelect.Text = ResStr(4);
			caption1.Text = ResStr(5);
			chkMcTypeMatch.Text = ResStr(6);
			chkCncMatch.Text = ResStr(7);
			caption2.Text = ResStr(8);

			Text = ResStr(9);

			btnOutToExcel.Text = ResStr(10);
		}

		public override string MenuId => ViewerPlugin.MenuId;

		void btnSearch_Click(object sender, EventArgs e)
		{
			// With no source machine selected, the form shows a message and runs no search.
			if (Seq.SrcMcInfo == null)
			{
				MsgBox.Show(ResStr(1));
				return;
			}
			DrawDgv(true);
			editor.Update();
		}

		void RefreshMc()
		{
			// Both grids get the same aggregate list from one search.
			Skin.Progress(ResStr(2), () =>
			{
				var (srcMc, list, aggList) = Seq.SearchAlternativeMcs();
				SrcMc = srcMc;
				AlternativeMcs = list;
				mcInfoSrcView.AggData = aggList;
				mcInfoDestView.AggData = aggList;
			});
		}

		/// <summary>
		/// Starts as an empty instance, so Draw and DrawDgv have an object to read before the first
		/// search.
		/// </summary>
		MachineInfo SrcMc { get; set; } = new MachineInfo();
		List<MachineInfo> AlternativeMcs { get; set; } = new List<MachineInfo>();

		void CtrlChange(object sender, ConfigCtlChangeEventArgs e)
		{
			editor.Update();
		}

		void DrawDgv(bool refreshMc)
		{
			// Draw runs first so the export button is updated even on the early return. It runs
			// again after the search to reflect the new SrcMc.
			Draw();
			if (Seq.SrcMcInfo == null) return;

			if (refreshMc) RefreshMc();
			Draw();

			var srcDatas = new List<MachineInfoView.VisibleData>()
			{
				new MachineInfoView.VisibleData { InfoKey = SrcMc }
			};
			mcInfoSrcView.DrawDataGrid(srcDatas);
			mcInfoSrcView.DgvResizeFromDatas(new List<MachineInfoKey>() { SrcMc });

			var destDatas = AlternativeMcs.Select(x => new MachineInfoView.VisibleData
			{
				InfoKey = x
			}).ToList();
			mcInfoDestView.DrawDataGrid(destDatas);
			mcInfoDestView.DgvResizeFromDatas(AlternativeMcs.Cast<MachineInfoKey>().ToList());
		}

		void Draw()
		{
			// A null SrcMc or an empty McId keeps export disabled.
			btnOutToExcel.Enabled = (((MachineInfoKey)SrcMc)?.McId ?? "").IsNullOrEmpty().Not();
		}


		void editor_ConfigToCtl(object sender, EventArgs e)
		{
			chkMcSelect.McInfo = Seq.SrcMcInfo;
			chkCncMatch.Checked = Seq.IsCncMakerMatch;
			chkMcTypeMatch.Checked = Seq.IsMcTypeMatch;

			Draw();
		}

		void editor_CtlToConfig(object sender, EventArgs e)
		{
			Seq.SrcMcInfo = chkMcSelect.McInfo;
			Seq.IsCncMakerMatch = chkCncMatch.Checked;
			Seq.IsMcTypeMatch = chkMcTypeMatch.Checked;
		}

		void SearchForm_Load(object sender, EventArgs e)
		{
			chkMcSelect.GetMcInfosFunc = () => Seq.Mcs;

			mcInfoSrcView.DgvInit();
			mcInfoDestView.DgvInit();
			mcInfoDestView.SetSyncControls(mcInfoSrcView);
			// Only the destination grid opens a load view on double-click.
			mcInfoDestView.CellDoubleClickAction = CellClickAction;

			editor.Update(false);

			// The redraw is queued through BeginInvoke, so DrawDgv runs on the UI thread after
			// Load finishes.
			if (AutoDrawEnabled)
				AsyncWork.StartNow(() => BeginInvoke(() => DrawDgv(true)));
		}

		void CellClickAction(DataGridView dgv, DataGridViewCellMouseEventArgs e)
		{
			// Header clicks (negative RowIndex) are ignored. The machine is read from CurrentRow's
			// tag, not from e.RowIndex.
			if (e.RowIndex >= 0 && dgv.Rows.Count > e.RowIndex)
			{
				var machineInfo = dgv.CurrentRow.TagOrDefault<MachineInfoView.VisibleData>().InfoKey;
				var mc = MachineInfo.FromInfoKey(machineInfo);
				// Shows daily load from midnight 14 days ago to midnight today. For example, a
				// click on the 20th covers the 6th to the 20th.
				Program.Viewer.ShowLoadResultForm(mc, LoadGraphType.Both, DateTime.Now.AddDays(-14).Date, DateTime.Now.Date, LoadAggregateType.Day);
			}
		}

		/// <summary>
		/// Either match checkbox triggers a full new search, not just a redraw.
		/// </summary>
		void ctrl_change(object sender, EventArgs e)
		{
			editor.Update();
			DrawDgv(true);
		}

		public void SetMc(string mcId)
		{
			// An unknown mcId sets SrcMcInfo to null, which the search button then reports.
			Seq.SrcMcInfo = Seq.Mcs.FirstOrDefault(x => x.McId == mcId);
		}

		static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("SearchForm", no);
		}

		void btnOutToExcel_Click(object sender, EventArgs e)
		{
			// Exports what the grids currently hold, together with the source grid's rate column
			// indexes and threshold.
			var srcDatas = mcInfoSrcView.GetDgvDataInfoList(true, false, true);
			var destDatas = mcInfoDestView.GetDgvDataInfoList(true, false, true);
			var indexOfRate = mcInfoSrcView.GetAggRateIndexes();

			Seq.OutToExcel(this, srcDatas, destDatas, indexOfRate, mcInfoSrcView.OperationRateThreshold);
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Wires both match checkboxes to ctrl_change and the machine selector to CtrlChange.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			var resources = new System.ComponentModel.ComponentResourceManager(typeof(SearchForm));
			this.linerPanel1 = new LinerPanel();
			this.btnSearch = new PrimaryButton();
			this.chkMcSelect = new CheckableMcSelectCtrl();
			this.panel1 = new Panel();
			this.mcInfoSrcView = new McInfoGrid();
			this.caption1 = new Caption();
			this.panel2 = new Panel();
			this.mcInfoDestView = new McInfoGrid();
			this.linerPanel2 = new LinerPanel();
			this.chkMcTypeMatch = new KmCheckBox();
			this.linerPanelSeparator1 = new LinerPanelSeparator();
			this.chkCncMatch = new KmCheckBox();
			this.caption2 = new Caption();
			this.editor = new Editor(this.components);
			this.linerPanel3 = new LinerPanel();
			this.btnOutToExcel = new KmButton();
			this.pnlConfig.SuspendLayout();
			this.pnlTool.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.pnlConfigTool.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.panel1.SuspendLayout();
			this.panel2.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlConfig
			// 
			this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
			this.pnlConfig.Controls.Add(this.chkMcSelect);
			this.pnlConfig.Location = new System.Drawing.Point(0, 0);
			this.pnlConfig.Size = new System.Drawing.Size(250, 442);
			// 
			// pnlTool
			// 
			this.pnlTool.Controls.Add(this.linerPanel3);
			this.pnlTool.Size = new System.Drawing.Size(947, 34);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.panel2);
			this.pnlMain.Controls.Add(this.panel1);
			this.pnlMain.Size = new System.Drawing.Size(687, 502);
			// 
			// pnlConfigTool
			// 
			this.pnlConfigTool.Controls.Add(this.linerPanel1);
			// 
			// pnlBottom
			// 
			this.pnlBottom.Location = new System.Drawing.Point(0, 540);
			this.pnlBottom.Size = new System.Drawing.Size(947, 0);
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.btnSearch);
			this.linerPanel1.Dock = DockStyle.Fill;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point(0, 0);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(250, 60);
			this.linerPanel1.TabIndex = 0;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// btnSearch
			// 
			this.btnSearch.BackColor = System.Drawing.Color.Transparent;
			this.btnSearch.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel1.SetHorizontalDock(this.btnSearch, LinerPanelHorizontalDock.Center);
			this.btnSearch.Image = null;
			this.btnSearch.Location = new System.Drawing.Point(37, 8);
			this.btnSearch.Name = "btnSearch";
			this.btnSearch.Size = new System.Drawing.Size(176, 45);
			this.btnSearch.TabIndex = 0;
			this.btnSearch.Text = "||更新||";
			this.linerPanel1.SetVerticalDock(this.btnSearch, LinerPanelVerticalDock.Center);
			this.btnSearch.Click += new EventHandler(this.btnSearch_Click);
			// 
			// chkMcSelect
			// 
			this.chkMcSelect.AutoSize = true;
			this.chkMcSelect.AutoSizeMode = AutoSizeMode.GrowAndShrink;
			this.chkMcSelect.CanMultiSelect = false;
			this.chkMcSelect.Dock = DockStyle.Top;
			this.chkMcSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.chkMcSelect.Location = new System.Drawing.Point(6, 6);
			this.chkMcSelect.Margin = new Padding(0);
			this.chkMcSelect.Name = "chkMcSelect";
			this.chkMcSelect.Padding = new Padding(10, 32, 0, 0);
			this.chkMcSelect.Size = new System.Drawing.Size(238, 75);
			this.chkMcSelect.TabIndex = 0;
			this.chkMcSelect.Text = "||対象設備||";
			this.chkMcSelect.TitleCheckBoxVisible = false;
			this.chkMcSelect.TitleChecked = true;
			this.chkMcSelect.CtlChange += new EventHandler<ConfigCtlChangeEventArgs>(this.CtrlChange);
			// 
			// panel1
			// 
			this.panel1.AutoSize = true;
			this.panel1.AutoSizeMode = AutoSizeMode.GrowAndShrink;
			this.panel1.Controls.Add(this.mcInfoSrcView);
			this.panel1.Controls.Add(this.caption1);
			this.panel1.Dock = DockStyle.Top;
			this.panel1.Location = new System.Drawing.Point(0, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(687, 126);
			this.panel1.TabIndex = 0;
			// 
			// mcInfoSrcView
			// 
			this.mcInfoSrcView.AggData = ((List<IAggregate>)(resources.GetObject("mcInfoSrcView.AggData")));
			this.mcInfoSrcView.AutoSize = true;
			this.mcInfoSrcView.AutoSizeEnabled = true;
			this.mcInfoSrcView.AutoSizeMode = AutoSizeMode.GrowAndShrink;
			this.mcInfoSrcView.CellDoubleClickAction = null;
			this.mcInfoSrcView.Dock = DockStyle.Top;
			this.mcInfoSrcView.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.mcInfoSrcView.IsTransferredMcData = true;
			this.mcInfoSrcView.Location = new System.Drawing.Point(0, 26);
			this.mcInfoSrcView.Margin = new Padding(6, 5, 6, 5);
			this.mcInfoSrcView.MinimumSize = new System.Drawing.Size(0, 100);
			this.mcInfoSrcView.Name = "mcInfoSrcView";
			this.mcInfoSrcView.OperationRateThreshold = null;
			this.mcInfoSrcView.Size = new System.Drawing.Size(687, 100);
			this.mcInfoSrcView.TabIndex = 3;
			// 
			// caption1
			// 
			this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption1.Dock = DockStyle.Top;
			this.caption1.Location = new System.Drawing.Point(0, 0);
			this.caption1.Name = "caption1";
			this.caption1.Size = new System.Drawing.Size(687, 26);
			this.caption1.Style = CaptionStyle.Line;
			this.caption1.TabIndex = 0;
			this.caption1.TabStop = false;
			this.caption1.Text = "||振回し元設備||";
			// 
			// panel2
			// 
			this.panel2.Controls.Add(this.mcInfoDestView);
			this.panel2.Controls.Add(this.linerPanel2);
			this.panel2.Controls.Add(this.caption2);
			this.panel2.Dock = DockStyle.Fill;
			this.panel2.Location = new System.Drawing.Point(0, 126);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(687, 376);
			this.panel2.TabIndex = 1;
			// 
			// mcInfoDestView
			// 
			this.mcInfoDestView.AggData = ((List<IAggregate>)(resources.GetObject("mcInfoDestView.AggData")));
			this.mcInfoDestView.AutoSizeEnabled = false;
			this.mcInfoDestView.CellDoubleClickAction = null;
			this.mcInfoDestView.Dock = DockStyle.Fill;
			this.mcInfoDestView.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.mcInfoDestView.IsTransferredMcData = true;
			this.mcInfoDestView.Location = new System.Drawing.Point(0, 62);
			this.mcInfoDestView.Margin = new Padding(4);
			this.mcInfoDestView.Name = "mcInfoDestView";
			this.mcInfoDestView.OperationRateThreshold = null;
			this.mcInfoDestView.Size = new System.Drawing.Size(687, 314);
			this.mcInfoDestView.TabIndex = 2;
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add(this.chkMcTypeMatch);
			this.linerPanel2.Controls.Add(this.linerPanelSeparator1);
			this.linerPanel2.Controls.Add(this.chkCncMatch);
			this.linerPanel2.Dock = DockStyle.Top;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point(0, 26);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Padding = new Padding(10, 0, 10, 0);
			this.linerPanel2.Size = new System.Drawing.Size(687, 36);
			this.linerPanel2.TabIndex = 3;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// chkMcTypeMatch
			// 
			this.chkMcTypeMatch.AutoSize = true;
			this.chkMcTypeMatch.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkMcTypeMatch.BackgroundImage")));
			this.chkMcTypeMatch.BackgroundImageLayout = ImageLayout.Stretch;
			this.chkMcTypeMatch.FillColor = System.Drawing.Color.Transparent;
			this.chkMcTypeMatch.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel2.SetHorizontalDock(this.chkMcTypeMatch, LinerPanelHorizontalDock.Left);
			this.chkMcTypeMatch.Location = new System.Drawing.Point(175, 8);
			this.chkMcTypeMatch.Name = "chkMcTypeMatch";
			this.chkMcTypeMatch.PressColorRate = 80;
			this.chkMcTypeMatch.Size = new System.Drawing.Size(174, 20);
			this.chkMcTypeMatch.Style = ButtonStyle.Normal;
			this.chkMcTypeMatch.TabIndex = 2;
			this.chkMcTypeMatch.Text = "||設備詳細タイプ一致||";
			this.chkMcTypeMatch.UseVisualStyleBackColor = true;
			this.linerPanel2.SetVerticalDock(this.chkMcTypeMatch, LinerPanelVerticalDock.Center);
			this.chkMcTypeMatch.CheckedChanged += new EventHandler(this.ctrl_change);
			// 
			// linerPanelSeparator1
			// 
			this.linerPanel2.SetHorizontalDock(this.linerPanelSeparator1, LinerPanelHorizontalDock.Left);
			this.linerPanelSeparator1.Location = new System.Drawing.Point(165, 0);
			this.linerPanelSeparator1.Name = "linerPanelSeparator1";
			this.linerPanelSeparator1.Padding = new Padding(3);
			this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanelSeparator1.SeparatorWidth = 1;
			this.linerPanelSeparator1.Size = new System.Drawing.Size(10, 36);
			this.linerPanelSeparator1.TabIndex = 3;
			this.linerPanel2.SetVerticalDock(this.linerPanelSeparator1, LinerPanelVerticalDock.Fill);
			// 
			// chkCncMatch
			// 
			this.chkCncMatch.AutoSize = true;
			this.chkCncMatch.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkCncMatch.BackgroundImage")));
			this.chkCncMatch.BackgroundImageLayout = ImageLayout.Stretch;
			this.chkCncMatch.FillColor = System.Drawing.Color.Transparent;
			this.chkCncMatch.FillColor2 = System.Drawing.Color.Transparent;
			this.linerPanel2.SetHorizontalDock(this.chkCncMatch, LinerPanelHorizontalDock.Left);
			this.chkCncMatch.Location = new System.Drawing.Point(10, 8);
			this.chkCncMatch.Name = "chkCncMatch";
			this.chkCncMatch.PressColorRate = 80;
			this.chkCncMatch.Size = new System.Drawing.Size(155, 20);
			this.chkCncMatch.Style = ButtonStyle.Normal;
			this.chkCncMatch.TabIndex = 0;
			this.chkCncMatch.Text = "||CNCメーカー一致||";
			this.chkCncMatch.UseVisualStyleBackColor = true;
			this.linerPanel2.SetVerticalDock(this.chkCncMatch, LinerPanelVerticalDock.Center);
			this.chkCncMatch.CheckedChanged += new EventHandler(this.ctrl_change);
			// 
			// caption2
			// 
			this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption2.Dock = DockStyle.Top;
			this.caption2.Location = new System.Drawing.Point(0, 0);
			this.caption2.Name = "caption2";
			this.caption2.Size = new System.Drawing.Size(687, 26);
			this.caption2.Style = CaptionStyle.Line;
			this.caption2.TabIndex = 1;
			this.caption2.TabStop = false;
			this.caption2.Text = "||振回し可能設備一覧||";
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new EventHandler(this.editor_CtlToConfig);
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.btnOutToExcel);
			this.linerPanel3.Dock = DockStyle.Left;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new Padding(0, 0, 4, 0);
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point(2, 2);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size(361, 30);
			this.linerPanel3.TabIndex = 0;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// btnOutToExcel
			// 
			this.btnOutToExcel.AutoSize = true;
			this.btnOutToExcel.AutoSizeMode = AutoSizeMode.GrowAndShrink;
			this.btnOutToExcel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOutToExcel.BackgroundImage")));
			this.btnOutToExcel.BackgroundImageLayout = ImageLayout.Stretch;
			this.btnOutToExcel.BackgroundSize = 0;
			this.btnOutToExcel.DisabledImage = null;
			this.btnOutToExcel.EnabledImage = null;
			this.btnOutToExcel.FillColor = System.Drawing.Color.Transparent;
			this.btnOutToExcel.FillColor2 = System.Drawing.Color.Transparent;
			this.btnOutToExcel.FlatAppearance.BorderSize = 0;
			this.linerPanel3.SetHorizontalDock(this.btnOutToExcel, LinerPanelHorizontalDock.Left);
			this.btnOutToExcel.Image = ((System.Drawing.Image)(resources.GetObject("btnOutToExcel.Image")));
			this.btnOutToExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.btnOutToExcel.Location = new System.Drawing.Point(0, 0);
			this.btnOutToExcel.Margin = new Padding(4);
			this.btnOutToExcel.Name = "btnOutToExcel";
			this.btnOutToExcel.Padding = new Padding(10, 0, 10, 0);
			this.btnOutToExcel.Size = new System.Drawing.Size(138, 26);
			this.btnOutToExcel.Style = ButtonStyle.Normal;
			this.btnOutToExcel.TabIndex = 4;
			this.btnOutToExcel.Text = "||EXCEL出力||";
			this.btnOutToExcel.TextImageRelation = TextImageRelation.ImageBeforeText;
			this.btnOutToExcel.UseVisualStyleBackColor = true;
			this.linerPanel3.SetVerticalDock(this.btnOutToExcel, LinerPanelVerticalDock.Fill);
			this.btnOutToExcel.Click += new EventHandler(this.btnOutToExcel_Click);
			// 
			// SearchForm
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 16F);
			this.AutoScaleMode = AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(947, 540);
			this.ConfigTitleVisible = false;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "SearchForm";
			this.Text = "||振回し先設備検索||";
			this.Load += new EventHandler(this.SearchForm_Load);
			this.pnlConfig.ResumeLayout(false);
			this.pnlConfig.PerformLayout();
			this.pnlTool.ResumeLayout(false);
			this.pnlMain.ResumeLayout(false);
			this.pnlMain.PerformLayout();
			this.pnlConfigTool.ResumeLayout(false);
			this.linerPanel1.ResumeLayout(false);
			this.panel1.ResumeLayout(false);
			this.panel1.PerformLayout();
			this.panel2.ResumeLayout(false);
			this.linerPanel2.ResumeLayout(false);
			this.linerPanel2.PerformLayout();
			this.linerPanel3.ResumeLayout(false);
			this.linerPanel3.PerformLayout();
			this.ResumeLayout(false);
		}
	}
}

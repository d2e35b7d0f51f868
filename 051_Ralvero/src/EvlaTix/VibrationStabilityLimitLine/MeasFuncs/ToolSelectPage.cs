/*
 * Lets the user choose a machine and then one of its tools before measurement. The machine button
 * opens a picker, reads that machine's tools under a progress display, and fills the grid with one
 * row per tool, tagging each row with its Tool. Selecting a row stores that Tool. GoForward needs
 * both a machine and a tool, copies them into the shared MeasSeq, and navigates to the next page.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.VibrationStabilityLimitLine.Seq;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.VibrationStabilityLimitLine.MeasFuncs
{
	public partial class ToolSelectPage : KmNavigationPage
	{
		/// <summary>
		/// Shared sequence state: Init clears its targets, and GoForward fills them.
		/// </summary>
		private MeasSeq MeasSeq { get; set; }

		public ToolSelectPage(MeasSeq measSeq)
		{
			InitializeComponent();

			lblDetail.Text = ResStr(4);// "||測定の対象とする設備と工具を選択してください。||";
			btnSelectMc.Text = ResStr(5);// "||設備選択||";
			caption1.Text = ResStr(6);// "||対象設備||";
			clmToolNo.HeaderText = ResStr(7);// "||工具番号||";
			clmCategory.HeaderText = ResStr(8);// "||カテゴリ大分類||";
			clmSubCategory.HeaderText = ResStr(9);// "||カテゴリ小分類||";
			clmToolMaker.HeaderText = ResStr(10);// "||工具メーカー||";
			clmToolModelNo.HeaderText = ResStr(11);// "||工具型番||";
			caption2.Text = ResStr(12);// "||対象工具||";

			pnlMain.BackColor = Gui.BackColor;

			MeasSeq = measSeq;

			Init();
		}

		public override bool CanUsePrevButton => false;

		public override bool IsLargeArea => true;

		private MachineInfoKey SelectedMcInfoKey { get; set; }

		private Tools CurrentTools { get; set; }

		private Tool SelectedTool { get; set; }

		private void btnSelectMc_Click(object sender, EventArgs e)
		{
			var infos = MainSeq.GetMachineInfos();
			// The current key is passed as the preselection. A null result means the picker was
			// cancelled, which leaves the machine, tools and grid unchanged.
			var info = KMLib.MachineInfoMixIn.SelectItem(infos, this, SelectedMcInfoKey);
			if (info == null)
			{
				return;
			}

			// Cleared before loading so that a failed read leaves no machine chosen. GoForward
			// then refuses to proceed until a read succeeds.
			SelectedMcInfoKey = null;
			Skin.Progress(ResStr(1), () =>
			{
				if (ReadTool(info).Not())
				{
					Program.ShowErrMsgBox(ResStr(2));
					return;
				}

				SelectedMcInfoKey = info;
				Draw();
			});
		}

		private bool ReadTool(MachineInfoKey info)
		{
			// Cleared even when the read fails, so no tool from the previous machine stays chosen.
			// On failure, CurrentTools and the grid keep their old contents.
			SelectedTool = null;
			if (info == null)
			{
				return false;
			}

			Tools tools;
			if (Program.Viewer.DbManager.ReadTools(info.McId, out tools).Not())
			{
				return false;
			}

			CurrentTools = tools;

			DrawTools();

			return true;
		}

		private void DrawTools()
		{
			// Rows follow the order of Items.Values. For example, three items give rows 0 to 2.
			// Each row's Tag holds its Tool so that the selection handler can recover it.
			dgvTool.RowCount = CurrentTools.First.Items.Count;

			var list = CurrentTools.First.Items.Values.ToList();
			var toolInfos = MeasSeq.MainSeq.ToolInfos;
			for (int i = 0; i < CurrentTools.First.Items.Count; i++)
			{
				var tool = list[i];
				dgvTool[clmToolNo, i].Value = tool.ToolNoStr;
				dgvTool[clmCategory, i].Value = toolInfos.FindCategory(tool.ToolCategory).GetName();
				dgvTool[clmSubCategory, i].Value = toolInfos.FindSubcategory(tool.ToolSubcategory).GetName();
				dgvTool[clmToolMaker, i].Value = toolInfos.FindManufacture(tool.Tool_ChipMaker).GetName();
				dgvTool[clmToolModelNo, i].Value = tool.ModelNo1;
				dgvTool.Rows[i].Tag = tool;
			}
			// With no row selected, SelectedTool stays null until the user picks a row.
			dgvTool.ClearSelection();
		}

		protected override void DrawInner()
		{
			// Shows an empty label while no machine is selected.
			lblMcInfo.Text = SelectedMcInfoKey?.McStr(",") ?? "";
		}

		public override void GoForward()
		{
			if (SelectedMcInfoKey == null || SelectedTool == null)
			{
				MsgBox.Show(ResStr(3));
				return;
			}

			// Both targets are written before InitDeviceSetting and GetNextPage run.
			MeasSeq.TargetMc = SelectedMcInfoKey;
			MeasSeq.TargetTool = SelectedTool;

			MeasSeq.InitDeviceSetting();

			var nextPage = MeasSeq.GetNextPage(GetType());

			NavigationFrame.Navigate(nextPage);
		}

		private void dgvTool_SelectionChanged(object sender, EventArgs e)
		{
			// An empty selection keeps the previously stored tool. A row without a Tool tag is
			// ignored.
			if (dgvTool.SelectedRows.Count <= 0) return;

			var tool = dgvTool.SelectedRows[0].TagOrDefault<Tool>();
			if (tool == null) return;

			SelectedTool = tool;
		}

		public void Init()
		{
			MeasSeq.TargetMc = null;
			MeasSeq.TargetTool = null;
		}

		private void dgvTool_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
		{
			// Applies the same checks as any GoForward call to whatever tool was last stored.
			GoForward();
		}

		/// <summary>
		/// Looks up localized text by page name and number.
		/// </summary>
		static string ResStr(int no) => ViewerPlugin.ResStr.Get("ToolSelectPage", no);
	}
}

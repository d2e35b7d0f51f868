/*
 * A navigation page where the user picks a machine, chooses a date range, searches the process
 * starts for that machine and selects one row to move forward. SearchConfig holds the machine and
 * both dates: the editor handlers copy the dates between it and the pickers, and DrawInner shows
 * its machine. Derived classes supply the data through the virtual delegates
 * SearchProcessStartFunc, GetValidMcInfos and GetNextPage, whose defaults return null.
 * SelectedProcessStart follows the grid selection, except while the list is being redrawn.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using GalleVio.AzureDb;
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace EvlaTix.KMVL.Ctrls
{
	public partial class McSelectCtrl : KmNavigationPage
	{
		#region プロパティ
		/// <summary>
		/// Parameter for Selected Row Instance
		/// </summary>
		protected ProcessStart SelectedProcessStart { get; set; }

		/// <summary>
		/// Parameter for while Drawing Process List
		/// </summary>
		public bool ProcessListDrawing { get; set; }

		/// <summary>
		/// Gets or sets a value indicating whether this instance is initialized.
		/// </summary>
		/// <value>
		///   <c>true</c> if this instance is initialized; otherwise, <c>false</c>.
		/// </value>
		private bool IsInitialized { get; set; } = false;

		/// <summary>
		/// Runs inside the progress dialog; a null or empty result shows the no-result message
		/// instead of drawing rows.
		/// </summary>
		protected virtual Func<ProcessSearchConfig, List<ProcessStart>> SearchProcessStartFunc { get; } = _ => null;

		/// <summary>
		/// Gets the get valid mac infos.
		/// </summary>
		/// <value>
		/// The get valid mac infos.
		/// </value>
		protected virtual Func<List<MachineInfo>> GetValidMcInfos { get; } = () => null;
		protected ProcessSearchConfig SearchConfig { get; } = new ProcessSearchConfig();

		protected virtual Func<ProcessSearchConfig, Control> GetNextPage { get; } = _ => null;
		#endregion

		#region コンストラクター
		public McSelectCtrl()
		{
			InitializeComponent();

			// Designer rendering returns here, so the resource-string lookups and colour below are
			// skipped.
			if (Program.IsDesignMode)
			{
				return;
			}
			pnlMain.BackColor = Gui.BackColor;
			lblDetail.Text = ResStr(1);

			clmStartDate.HeaderText = ResStr(5);
			clmPartsNum.HeaderText = ResStr(6);
			clmPartsName.HeaderText = ResStr(7);
			clmProcessName.HeaderText = ResStr(8);
			clmMainPg.HeaderText = ResStr(9);

			btnSearchProcessList.Text = ResStr(10);
			label3.Text = ResStr(11);
			label2.Text = ResStr(12);
			caption2.Text = ResStr(13);
			btnSelectMc.Text = ResStr(14);
			caption1.Text = ResStr(15);
		}
		#endregion

		#region イベント
		private void editor_ConfigToCtl(object sender, EventArgs e)
		{
			dtpStart.Value = SearchConfig.StartDate;
			dtpEnd.Value = SearchConfig.EndDate;

			Draw();
		}

		private void editor_CtlToConfig(object sender, EventArgs e)
		{
			SearchConfig.StartDate = dtpStart.Value;
			SearchConfig.EndDate = dtpEnd.Value;
		}

		private void editor_Validate(object sender, EventArgs e)
		{
			SearchConfig.Validate();
		}

		private void btnSelectMc_Click(object sender, EventArgs e)
		{
			// A null item returns early, keeping the current machine and list unchanged.
			var item = GetValidMcInfos().SelectItem(this, SearchConfig.McInfo);
			if (item == null)
			{
				return;
			}
			// Old rows belong to the previous machine, so the list and selection are cleared
			// before the new machine is stored.
			ClearProcessList();

			SearchConfig.McInfo = item;
			editor.Update(false);
		}

		private void ClearProcessList()
		{
			dgvProcessList.RowCount = 0;
			SelectedProcessStart = null;
		}

		private void btnSearchProcessList_Click(object sender, EventArgs e)
		{
			RefreshProcessList();
		}

		protected void RefreshProcessList()
		{
			if (SearchConfig.McInfo == null)
			{
				MsgBox.Show(ResStr(16), ResStr(17));
				return;
			}

			var processStarts = new List<ProcessStart>();
			// The lambda replaces processStarts, so it can become null; the IsNullOrEmpty check
			// below covers that case.
			Skin.Progress(ResStr(18), () =>
			{
				processStarts = SearchProcessStartFunc(SearchConfig);
			});

			if (SearchConfig.McInfo != null && processStarts.IsNullOrEmpty())
			{
				MsgBox.Show(ResStr(2), ResStr(3));
				return;
			}

			DrawProcessList(processStarts);
		}

		private void DrawProcessList(List<ProcessStart> starts)
		{
			// While this flag is set, dgvProcessList_SelectionChanged ignores the selection events
			// raised by RowCount, Sort and ClearSelection; finally resets it even if filling
			// throws.
			ProcessListDrawing = true;
			try
			{
				dgvProcessList.RowCount = starts.Count;
				for (int i = 0; i < dgvProcessList.RowCount; i++)
				{
					var start = starts[i];
					dgvProcessList[clmStartDate, i].Value = start.StartDate;
					dgvProcessList[clmPartsNum, i].Value = start.WorkPartsNo;
					dgvProcessList[clmPartsName, i].Value = start.WorkPartsName;
					dgvProcessList[clmProcessName, i].Value = start.ProcessName;
					dgvProcessList[clmMainPg, i].Value = start.MainPrgNo;
					// The Tag keeps the ProcessStart with its row, so lookups stay correct after
					// Sort reorders the rows.
					dgvProcessList.Rows[i].Tag = start;
				}

				// Reapplies the grid's current sort to the new rows; skipped when the list is
				// empty or unsorted.
				if (dgvProcessList.RowCount > 0 && dgvProcessList.SortOrder != System.Windows.Forms.SortOrder.None)
				{
					dgvProcessList.Sort();
				}
				// After every redraw nothing is selected, so the user must pick a row again before
				// GoForward succeeds.
				dgvProcessList.ClearSelection();
				SelectedProcessStart = null;
			}
			finally
			{
				ProcessListDrawing = false;
			}
		}

		/// <summary>
		/// Matches start times ignoring milliseconds and selects only the first match; with no
		/// match nothing is selected.
		/// </summary>
		private void SelectProcessList(DateTime processStartDate)
		{
			foreach (DataGridViewRow row in dgvProcessList.Rows.ToList())
			{
				var start = row.TagOrDefault<ProcessStart>();
				if (start?.StartDate.EqualsWithoutMsec(processStartDate) == true)
				{
					row.Selected = true;
					break;
				}
			}
		}

		private void ctrl_Change(object sender, EventArgs e)
		{
			editor.Update();
		}

		public void Init(MachineInfo mcInfo = null, DateTime processStartDate = default)
		{
			// Only the first call takes the machine and date; later calls just update the editor.
			if (IsInitialized.Not())
			{
				SearchConfig.McInfo = mcInfo;
				if (processStartDate != default)
				{
					// Example: a start at 10:30 gives a range from midnight two weeks before that
					// day to midnight two weeks after it.
					SearchConfig.StartDate = (processStartDate - 2.Week()).Date;
					SearchConfig.EndDate = (processStartDate + 2.Week()).Date;
					// The list is filled first so that SelectProcessList has rows to match.
					RefreshProcessList();
					SelectProcessList(processStartDate);
				}
			}
			IsInitialized = true;
			editor.Update(false);
		}

		protected override void DrawInner()
		{
			// With no machine chosen the label is empty.
			lblMcInfo.Text = SearchConfig.McInfo?.ToDisplayString() ?? "";
		}

		private void dgvProcessList_SelectionChanged(object sender, EventArgs e)
		{
			if (ProcessListDrawing)
			{
				return;
			}
			if (dgvProcessList.SelectedRows.Count <= 0)
			{
				SelectedProcessStart = null;
				return;
			}
			// Only the first selected row is read; the grid has MultiSelect off.
			SelectedProcessStart = dgvProcessList.SelectedRows[0].TagOrDefault<ProcessStart>();
		}

		protected void SelectProcessStart(DateTime processDate)
		{
			if (dgvProcessList.RowCount <= 0)
			{
				return;
			}
			editor.Update(false);
			for (int i = 0; i < dgvProcessList.RowCount; i++)
			{
				var start = dgvProcessList.Rows[i].TagOrDefault<ProcessStart>();
				// Same millisecond-insensitive match as SelectProcessList, but existing selection
				// is cleared first.
				if (start?.StartDate.EqualsWithoutMsec(processDate) == true)
				{
					dgvProcessList.ClearSelection();
					dgvProcessList.Rows[i].Selected = true;
					break;
				}
			}
		}

		public override void GoForward()
		{
			try
			{
				// Both a machine and a selected row are required; otherwise a message is shown and
				// nothing happens.
				if (SearchConfig.McInfo == null || SelectedProcessStart == null)
				{
					MsgBox.Show(ResStr(4));
					return;
				}

				// A null page from GetNextPage means no navigation takes place.
				var nextPage = GetNextPage(SearchConfig);
				if (nextPage != null)
				{
					NavigationFrame.Navigate(nextPage);
					return;
				}
			}
			catch (Exception ex)
			{
				Program.ShowErrMsgBox(ex);
			}
		}

		private void dgvProcessList_MouseDoubleClick(object sender, MouseEventArgs e)
		{
			// Double-clicking advances only when a row is already selected.
			if (SelectedProcessStart == null)
			{
				return;
			}
			GoForward();
		}
		#endregion

		#region メソッド
		private static string ResStr(int no)
		{
			// Strings are looked up by this class's name and a number.
			return Program.ResStr.Get(nameof(McSelectCtrl), no);
		}
		#endregion
	}
}

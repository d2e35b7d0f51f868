/*
 * Shows the accident rows held by the sequence object passed to Init in a grid, and forwards add
 * and edit requests to that object. Init must run before Draw or any button, because these read
 * Seq. DrawList rebinds the grid and restores column visibility, sort, scroll position and
 * selection inside IgnoreSelectionChanged. The grid's SelectionChanged events are skipped while
 * that block runs, so only user selections are written back to Seq.SelectedAccidentId.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.DataSources;
using GalleVio.McAccidentStatus2;

namespace EvlaTix.McAccidentStatusPlugin.Ctrls
{
	/// <summary>
	/// McAccidentStatusの一覧
	/// </summary>
	public partial class McAccident2TableCtrl : UserControl
	{
		#region Public

		/// <summary>
		/// 選択行
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public DataGridViewRow SelectedRow => dgv.SelectedRows.ToList().FirstOrDefault();

		/// <summary>
		/// 選択ID
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public string SelectedId
		{
			get
			{
				var selectedRow = SelectedRow;
				if (selectedRow == null) return "";
				// Returns "" both when no row is selected and when the bound item's Id is null.
				return (selectedRow.DataBoundItem as McAccident2TableColumns).Info.Id ?? "";
			}
			set
			{
				dgv.ClearSelection();
				// The selection is cleared first, so an id with no matching row leaves nothing
				// selected.
				var row = dgv.Rows.ToList().Find(x => (x.DataBoundItem as McAccident2TableColumns).Info.Id == value);
				if (row == null) return;
				row.Selected = true;
			}
		}

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public McAccident2TableCtrl()
		{
			InitializeComponent();
			// In the designer only the layout is built; resource texts and runtime setup are
			// skipped.
			if (ViewerPluginBase.Program.IsDesignMode) return;

			this.ChangeFont();
			EvlaTix.KMLib.Controls.Gui.Init(this);

			btnEdit.Text = ResStr(1);
			btnAddAccident.Text = ResStr(2);
			btnColumnVisibleConfig.Text = ResStr(3);
		}

		/// <summary>
		/// 初期処理
		/// </summary>
		public void Init(McAccident2Seq seq)
		{
			Seq = seq;
		}

		/// <summary>
		/// 列の再生成
		/// </summary>
		public void ResetColumns()
		{
			// Turning off automatic columns means binding in DrawList shows only the columns added
			// here.
			dgv.AutoGenerateColumns = false;
			dgv.Columns.Clear();

			McAccident2TableColumns.GetInfos()
				.ToList(x =>
				{
					var c = x.ToColumn(dgv);
					// These names are the keys read by ClmVisibles and by the "State" check in
					// dgv_CellFormatting.
					c.Name = x.DisplayProperty;
					c.Frozen = x.IsFrozen;
					if (x.IsCenter) c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
					// If a column is both centered and right-aligned, right alignment wins because
					// it is applied last.
					if (x.IsRight) c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
					return c;
				})
				.ForEach(x => dgv.Columns.Add(x));
		}

		/// <summary>
		/// 描画
		/// </summary>
		public void Draw()
		{
			DrawList();
		}

		#endregion

		#region 描画

		void DrawList()
		{
			dgv.IgnoreSelectionChanged(() =>
			{
				// Columns without an entry in ClmVisibles stay visible.
				dgv.Columns.Cast<DataGridViewColumn>().ToList().ForEach(x => x.Visible = Seq.Config.ClmVisibles.ValueOrDefault(x.Name, true));

				// Sort and scroll position are captured before the new DataSource is bound, then
				// restored from these values.
				var sortedColumn = dgv.SortedColumn;
				var sortOrder = dgv.SortOrder;
				var dispIndex = dgv.FirstDisplayedScrollingRowIndex;

				dgv.DataSource = Seq.TargetAccidentRows;

				if (sortedColumn != null && sortOrder != SortOrder.None)
				{
					// Only Ascending reaches this line besides Descending, so the mapping covers
					// both.
					var sortAsc = sortOrder == SortOrder.Descending ? ListSortDirection.Descending : ListSortDirection.Ascending;
					dgv.Sort(sortedColumn, sortAsc);
				}
				// The old index may not exist in the new rows (for example index 40 with only 10
				// rows), so the assignment goes through ExceptionIgnore.
				Skin.ExceptionIgnore(() => dgv.FirstDisplayedScrollingRowIndex = dispIndex);
				DrawSelection();
				dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);

				// After fitting to content, every column is capped at 200 pixels.
				foreach (DataGridViewColumn c in dgv.Columns) c.Width = Math.Min(c.Width, 200);

				DrawCtls();
			});
		}

		void DrawSelection()
		{
			dgv.IgnoreSelectionChanged(() =>
			{
				dgv.ClearSelection();
				var row = dgv.Rows.ToList().Find(x => (x.DataBoundItem as McAccident2TableColumns).Info.Id == Seq.SelectedAccidentId);
				if (row == null)
				{
					// An id that no longer appears in the rows is reset in Seq as well.
					Seq.SelectedAccidentId = "";
					return;
				}
				row.Selected = true;
			});
		}

		/// <summary>
		/// 選択行が表示されるようスクロール
		/// </summary>
		public void ScrollToSelection()
		{
			var selectedRow = SelectedRow;
			if (selectedRow == null) return;

			var row = selectedRow.Index;
			var firstDispRow = dgv.FirstDisplayedScrollingRowIndex;
			var dispRowCount = dgv.DisplayedRowCount(false);
			// Example: first visible row 10 with 5 rows shown gives last row 14; selected row 20
			// scrolls to 16, making it the bottom line, and row 3 scrolls to 3.
			var lastDispRow = firstDispRow + dispRowCount - 1;

			var scrollTo = firstDispRow;
			if (row < firstDispRow)
			{
				scrollTo = row;
			}
			if (row > lastDispRow)
			{
				scrollTo = row - dispRowCount + 1;
			}
			Skin.ExceptionIgnore(() => dgv.FirstDisplayedScrollingRowIndex = scrollTo);
		}

		void DrawCtls()
		{
			btnEdit.Enabled = SelectedId.IsNullOrEmpty().Not();
		}

		#endregion

		#region Private

		private McAccident2Seq Seq { get; set; }

		#endregion

		#region イベント

		void dgv_Sorted(object sender, EventArgs e)
		{
      // Sorting reorders the rows, so the selection is re-applied from Seq's id.
      DrawSelection();
    }

		
		#endregion

		private void dgv_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
		{
			if (dgv.Columns[e.ColumnIndex].Name == "State")
			{
				var info = (dgv.Rows[e.RowIndex].DataBoundItem as McAccident2TableColumns).Info;
				// Selection colors are set to the same values so the state color stays visible on
				// a selected row.
				e.CellStyle.BackColor = e.CellStyle.SelectionBackColor = info.State.GetBackColor();
				e.CellStyle.ForeColor = e.CellStyle.SelectionForeColor = info.State.GetForeColor();
			}
		}


		#region 列設定

		private void btnColumnVisibleConfig_Click(object sender, EventArgs e)
		{
			if (!Seq.SelectVisibleColumns(this, dgv.Columns.Cast<DataGridViewColumn>().Where(x => x.Visible).ToList(x => x.Name))) return;
			DrawList();
		}

		#endregion

		#region btnAdd,btnEdit

		private void btnAdd_Click(object sender, EventArgs e)
		{
			Seq.AddAccident();
		}

		private void btnEdit_Click(object sender, EventArgs e)
		{
			Seq.EditAccident(SelectedId);
		}

		private void dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
		{
			// A double-click on the column header (RowIndex -1) opens nothing.
			if (e.RowIndex < 0) return;
			Seq.EditAccident(SelectedId);
		}

		private void dgv_SelectionChanged(object sender, EventArgs e)
		{
			if (dgv.IsIgnoreSelectionChanged) return;

			var newSelectedId = SelectedId;
			// An empty selection does not overwrite Seq's id, so the last chosen accident is kept.
			if (newSelectedId.IsNullOrEmpty().Not())
			{
				Seq.SelectedAccidentId = newSelectedId;
			}
			DrawCtls();
		}

		#endregion

		static string ResStr(int no) => ViewerPlugin.ResStr.Get("McAccident2TableCtrl", no);

	}
}

/*
 * Shows, for each tool category, a stacked horizontal bar of how many tools each maker supplies,
 * for the user picked in the combo box. On load, Seq.Init runs under a progress display and the
 * sorted user list is built. The saved user and the two toggles are then restored before the first
 * Search. Search runs Seq.Search and then DrawDgv, which rebuilds rows, bars, tooltips, the legend
 * and the merged first-column cells from Seq.AggTools. Toggle changes reach DrawDgv through the
 * editor's CtlToConfig handler. The Current* properties record which toggle values the grid was
 * last drawn with, and the selection and toggles are saved on close.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.ToolMakerShareAnalyze.Forms
{
	public partial class ShareGraphForm : MdiChildFormBase
	{
		#region Init

		public ShareGraphForm()
		{
			InitializeComponent();

			ControlMixIn.ChangeFont(this);
			Gui.Init(this);

			legendView.BackColor = Gui.BackColor;
			legendView.ForeColor = Gui.TextColor;

			// Replaces the designer's 21-pixel row height so each row has room for a bar chart.
			dgv.RowTemplate.Height = 50;
			// Mono's column InheritedStyle leaves out the grid's font
			clmHeader1.DefaultCellStyle.Font = FontMixIn.CreateSizeChangedFont(clmHeader1.InheritedStyle.Font ?? dgv.DefaultCellStyle.Font, 15);

			{
				// Overwrites the designer's placeholder texts with resource strings for the
				// current language.
				btnUpdate.Text = ResStr(1);
				btnExcelOut.Text = ResStr(2);
				caption1.Text = ResStr(3);

				Text = ResStr(4);

				bolOtherEnabled.FalseText = ResStr(10);
				bolOtherEnabled.TrueText = ResStr(11);
				label1.Text = ResStr(12);
				bolMajorCategoryEnabled.FalseText = ResStr(13);
				bolMajorCategoryEnabled.TrueText = ResStr(14);
				label2.Text = ResStr(15);
			}

		}
		#endregion

		#region プロパティ

		public override string MenuId => ViewerPlugin.MenuId;

		internal ToolMakerShareSeq Seq { get; set; }

		/// <summary>
		/// 設定で操作する値のやり取りに使用するプロパティ
		/// </summary>
		bool CurrentOtherEnabled { get; set; }
		/// <summary>
		/// 設定で操作する値のやり取りに使用するプロパティ
		/// </summary>
		bool OtherEnabled { get; set; }
		/// <summary>
		/// 設定で操作する値のやり取りに使用するプロパティ
		/// </summary>
		bool CurrentMajorCategoryEnabled { get; set; }
		/// <summary>
		/// 設定で操作する値のやり取りに使用するプロパティ
		/// </summary>
		bool MajorCategoryEnabled { get; set; }

		/// <summary>
		/// 関数に渡すなど使用するプロパティ
		/// </summary>
		UserInfoKey SelectedKey { get; set; }

		/// <summary>
		/// 表示に使用するプロパティ
		/// </summary>
		List<int> OtherMakerNos => Seq.ToolInfos.ToolManufacture.Where(x => x.IsOther).Select(x => x.Id).ToList();

		/// <summary>
		/// 表示に使用するプロパティ
		/// </summary>
		string UnknownStr => ResStr(5);
		#endregion

		#region メソッド

		private void AddHBarValue(DataGridViewMultiHBarChartCell chart, int value, int j)
		{
			// Values and colors are appended in pairs, so the bar at position j always gets color
			// index j, matching the legend.
			chart.ChartValues.Add(value);
			chart.ChartColors.Add(GetGraphColor(j));
		}

		#endregion

		#region コントロールメソッド

		/// <summary>
		/// 出力
		/// </summary>
		private void btnExcelOut_Click(object sender, EventArgs e)
		{
			try {
				// A false result ends the handler without showing the completion toast.
				if (false == Seq.ExcelOutPut(this)) return;

				Toast.Show(this, ResStr(6));
			}
			catch (Exception ex) {
				Program.SetErr(ex);
				MsgBox.Show(string.Format(ResStr(7), ex.Message));
			}
		}

		/// <summary>
		/// 検索
		/// </summary>
		private void btnUpdate_Click(object sender, EventArgs e)
		{
			Search();
		}

		private void Search()
		{
			Skin.Progress(ResStr(8), () => {
				Seq.Search(SelectedKey);
				DrawDgv();
			});
		}

		private double CalcPercent(int value, int sumCount)
		{
			// The `is var y` pattern always matches, so the result is always rounded to two
			// places. For example, 1 of 3 gives 33.333… and becomes 33.33. Callers only pass a
			// count above zero that is part of sumCount, so sumCount is nonzero.
			return IntMixIn.ToDbl(value) / IntMixIn.ToDbl(sumCount) * 100.0 is var y
					? Math.Round(y, 2)
					: default;
		}

		private void cboTargetUser_SelectedIndexChanged(object sender, EventArgs e)
		{
			editor.Update();
		}

		private void ctrl_Change(object sender, EventArgs e)
		{
			editor.Update();
		}

		/// <summary>
		/// ToolTipオフセット付きのためのイベント
		/// </summary>
		private void dgv_CellToolTipTextNeeded(object sender, DataGridViewCellToolTipTextNeededEventArgs e)
		{
			// Cells without tooltip text are skipped.
			if (e.ToolTipText.IsNullOrEmpty()) return;

			var cur = dgv.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, false);
			// Shows the tooltip at the cell's bottom-right corner, offset by the grid's location.
			toolTip.Show(e.ToolTipText, this, dgv.Location.X + cur.X + cur.Size.Width, dgv.Location.Y + cur.Y + cur.Size.Height);
		}

		private void DrawDgv()
		{
			var data = Seq.AggTools;
			// 集計単位の設定反映
			if (MajorCategoryEnabled) {
				// In major-category mode, keys are folded into (category, 0), and their tool lists
				// are concatenated. For example, (3,1) and (3,2) become one row (3,0).
				var new_data =new Dictionary<ToolCategoryKey, List<GalleVio.AzureDb.LoggerTool>>();
				foreach (var (key, list) in data) {
					var subCat = new ToolCategoryKey(key.ToolCategory, 0);
					if (false==new_data.ContainsKey(subCat)) {
						new_data[subCat] = new();
					}
					new_data[subCat].AddRange(list);
				}
				data = new_data;
			}
			dgv.RowCount = data.Count;
			var rowKeys = data.Keys.ToList(); // 行順
			var toolInfo = Seq.ToolInfos;
			// Makers are sorted by number, which fixes the bar order and the legend order.
			var makerList = data.SelectMany(x => x.Value.Select(y => y.Maker)).Distinct().OrderBy(x => x).ToList();
			var unknownMakers = makerList.Where(x => toolInfo.FindManufacture(x)==null).ToList();
			var otherNos = OtherMakerNos;
			// Other-flagged makers and makers with no manufacture record are taken out of the
			// per-maker bars. Those two groups become at most two combined bars.
			makerList = makerList.Where(x => unknownMakers.Contains(x).Not() && otherNos.Contains(x).Not()).ToList();
			var displayMakerList = new List<int>(makerList);
			if (OtherEnabled) {
				displayMakerList.AddRange(otherNos);
				displayMakerList.AddRange(unknownMakers);
			}

			for (var i = 0; i < rowKeys.Count; i++) {
				var rowKey = rowKeys[i];
				dgv.Rows[i].Tag = rowKey;
				// 1列目
				dgv[clmHeader1, i].Value = toolInfo.FindCategory(rowKey.ToolCategory)?.GetName(ResString.Language) ?? UnknownStr;

				// 2列目
				dgv[clmHeader2, i].Value = toolInfo.FindSubcategory(rowKey.ToolMinorCategory)?.GetName(ResString.Language) ?? UnknownStr;

				var cseries = dgv[clmValue, i].AsMultiHBarChart();
				// The axis maximum counts only tools whose maker is shown, so the bars fill the
				// row and the percentages add up over the visible groups.
				var showCount = data[rowKey].Count(x => displayMakerList.Contains(x.Maker));
				cseries.XAxisMax = showCount; // ツールの数
				cseries.ChartRightMargin = 10; // 右マージン
				cseries.ChartLeftMargin = 10; // 左マージン
				cseries.BarHeightPercent = 50; // バーの高さ
				cseries.ChartValues.Clear();
				cseries.ChartColors.Clear();
				var tipText = new List<string>();
				// makerlist
				for (var j = 0; j < makerList.Count; j++) {
					var currentCount = data[rowKey].Count(x => x.Maker.Equals(makerList[j]));
					AddHBarValue(cseries, currentCount, j);
					if (currentCount > 0)
						tipText.Add($@"{toolInfo.FindManufacture(makerList[j]).GetName(ResString.Language)} {CalcPercent(currentCount, showCount)}%");
				}

				if (OtherEnabled) {
					var otherCount = data[rowKey].Count(x => otherNos.Contains(x.Maker));
					// The other and unknown bars use color indexes makerList.Count and
					// makerList.Count + 1, the same indexes the legend uses.
					AddHBarValue(cseries, otherCount, makerList.Count);
					if (otherCount > 0)
						tipText.Add($@"{toolInfo.FindManufacture(otherNos.First()).GetName(ResString.Language)} {CalcPercent(otherCount, showCount)}%");
					
					var unknownCount = data[rowKey].Count(x => unknownMakers.Contains(x.Maker));
					AddHBarValue(cseries, unknownCount, makerList.Count + 1);
					if (unknownCount > 0)
						tipText.Add($@"{UnknownStr} {CalcPercent(unknownCount, showCount)}%");
				}

				dgv[clmValue, i].ToolTipText = tipText.JoinStr("\n");
				// Rows with no tools from any shown maker are hidden, but they still count in
				// SetDgvSpan.
				dgv.Rows[i].Visible = showCount!=0;

				// The minor-category column is hidden in major mode, because merged keys carry 0
				// as the minor category.
				clmHeader2.Visible = MajorCategoryEnabled.Not();
			}
			legendView.ClearItem();
			// legend最初
			for (var i = 0; i < makerList.Count; i++) {
				// ここはメーカをソートして（図にあわせて）入れる
				legendView.AddItem(toolInfo.FindManufacture(makerList[i])?.GetName(ResString.Language) ?? UnknownStr, GetGraphColor(i));
			}

			// legend続き
			if (OtherEnabled) {
				// Legend entries for the other and unknown groups are added only when such makers
				// exist. Their bars are always appended, with zero counts when empty.
				if (otherNos.Count > 0)
					legendView.AddItem(toolInfo.FindManufacture(otherNos.First())?.GetName(ResString.Language) ?? UnknownStr, GetGraphColor(makerList.Count));
				if (unknownMakers.Count > 0)
					legendView.AddItem(UnknownStr, GetGraphColor(makerList.Count + 1));
			}
			SetDgvSpan();

			// Records the toggle values this drawing used, so editor_CtlToConfig can tell whether
			// a redraw is needed.
			CurrentOtherEnabled = OtherEnabled;
			CurrentMajorCategoryEnabled = MajorCategoryEnabled;
		}

		private void editor_ConfigToCtl(object sender, EventArgs e)
		{
			cboTargetUser.SelectItem(SelectedKey);
			bolOtherEnabled.Value = OtherEnabled;
			bolMajorCategoryEnabled.Value = MajorCategoryEnabled;
		}

		private void editor_CtlToConfig(object sender, EventArgs e)
		{
			SelectedKey = cboTargetUser.SelectedItem<UserInfoKey>();
			OtherEnabled = bolOtherEnabled.Value;
			MajorCategoryEnabled = bolMajorCategoryEnabled.Value;
			// Only toggle changes trigger a redraw, and only when aggregated data with at least
			// one tool exists. Changing the user alone does not search again; the Update button
			// does that.
			if (OtherEnabled != CurrentOtherEnabled || MajorCategoryEnabled != CurrentMajorCategoryEnabled) {
				if (Seq.AggTools is not null)
					if (Seq.AggTools.Any(x => x.Value.Count > 0))
						DrawDgv();
			}
		}

		private Color GetGraphColor(int index)
		{
			return Gui.GetBarGraphColor(index);
		}

		/// <summary>
		/// 1列目の結合（列名が同じものをまとめる）
		/// </summary>
		private void SetDgvSpan()
		{
			dgv.ClearCellSpan();

			// Merges first-column cells over consecutive rows with the same category, in key
			// order. For categories A,B,B: at i=1 row 0 gets span 1 and start becomes 1, and after
			// the loop rows 1–2 get span 2. For A,A,B: rows 0–1 get span 2 at i=2, and the final
			// single row B (start == RowCount-1) is left unspanned.
			int start = 0;
			var prev = new ToolCategoryKey(-1, -1);
			for (int i = 0; i < dgv.RowCount; i++) {
				var curCat = dgv.Rows[i].TagOrDefault<ToolCategoryKey>();
				if (i == 0) { // 初期化
					prev = curCat;
					continue;
				}

				if (prev.ToolCategory != curCat.ToolCategory) {
					dgv[clmHeader1, start].SetSpan(1, i - start);
					prev = curCat;
					start = i;
				}
			}

			if (dgv.RowCount > 0 && start != dgv.RowCount - 1) {
				dgv[clmHeader1, start].SetSpan(1, dgv.RowCount - start);
			}
		}
		#endregion

		#region ViewerPluginForm

		private async void ShareGraphForm_Load(object sender, EventArgs e)
		{
			Activate();
			// The form stays disabled until loading finishes, and the finally block re-enables it
			// even if loading throws.
			Enabled = false;
			try {
				await Skin.Async(() => {
					Skin.Progress(ResStr(9), () => {
						Seq.Init();
						var userlist = Seq.TargetUserList.Keys.ToList();
						// Sort order: IsAll entries first, then the entry whose UserID matches
						// AllMcKeyName, then the operation user, then the rest by name (ordinal
						// comparison).
						userlist.Sort((x, y) => (!x.IsAll, !y.IsAll, x.UserID.EqualsIgnoreCase(Seq.AllMcKeyName) , y.UserID.EqualsIgnoreCase(Seq.AllMcKeyName), x.UserID.EqualsIgnoreCase(Program.Viewer.Service.UserLocationInfo.OperationUser), y.UserID.EqualsIgnoreCase(Program.Viewer.Service.UserLocationInfo.OperationUser))
							switch {
								_ when x.Equals(y) => 0,
								(false, _, _, _, _, _) => -1,
								(_, false, _, _, _, _) => 1,
								(_, _, true, _, _, _) => -1,
								(_, _, _, true, _, _) => 1,
								(_, _, _, _, true, _) => -1,
								(_, _, _, _, _, true) => 1,
								_ => string.Compare(x.Name, y.Name, StringComparison.Ordinal)
							});
						var uid = ViewerPlugin.Config.Search.UserID;
						if (uid.IsNullOrWhiteSpace()) uid = Program.Viewer.Service.UserLocationInfo.OperationUser;
						// Falls back to the operation user when no user ID is stored. If the ID is
						// not in the list, the first entry is used. With an empty list,
						// SelectedKey stays default.
						SelectedKey = userlist.FirstOrDefault(x => x.UserID.EqualsIgnoreCase(uid));
						if (default(UserInfoKey).Equals(SelectedKey)) SelectedKey = userlist.FirstOrDefault();

						// The combo box is filled through BeginInvoke so that the control is
						// updated on its UI thread.
						BeginInvoke(() => {
							cboTargetUser.Items.Set(userlist, x => x.Name);
						});

						// 設定取得
						OtherEnabled = ViewerPlugin.Config.AppValues.Get(this, nameof(OtherEnabled), false);
						// Defaults when nothing is stored: other and unknown makers excluded,
						// major-category mode on.
						MajorCategoryEnabled = ViewerPlugin.Config.AppValues.Get(this, nameof(MajorCategoryEnabled), true);
					});
				});

				editor.Update(false);
				Search();
			}
			finally {
				Enabled = true;
			}
		}

		private void ShareGraphForm_FormClosed(object sender, FormClosedEventArgs e)
		{
			// Persists the selection and both toggles so the next load restores them.
			ViewerPlugin.Config.Search.UserID = SelectedKey.UserID;

			ViewerPlugin.Config.AppValues.Set(this, nameof(OtherEnabled), OtherEnabled);
		   ViewerPlugin.Config.AppValues.Set(this, nameof(MajorCategoryEnabled), MajorCategoryEnabled);

		}
		#endregion

		#region その他

		private static string ResStr(int no) => ViewerPlugin.ResStr.Get("ShareGraphForm", no);

		#endregion
	}
}

/*
 * Shows monthly schedule counts per machine and work item in a grid, with one editable count
 * column per display date, and sends cell edits to the shared LoadDistributeSeq. Draw(true)
 * rebuilds the rows through DrawDgv. Every Draw call reapplies column visibility from
 * Seq.CurrentConfig.MonthlyVisibleColList2 and then overlays edited values through DrawEditedData.
 * The Drawing flag makes edit handling a no-op while the grid is being refilled. Seq must be set
 * before Draw, the Excel hooks or any cell edit run.
 */
namespace EvlaTix.AutomaticProductionLoadForecastPlugin.LoadDistribute.Controls
{
	using System;
	using System.Collections.Generic;
	using System.Drawing;
	using System.Linq;
	using System.Windows.Forms;

	using Ralvero.Common.Data;
	using Ralvero.Common.UI;
	using EvlaTix.KMLib.Controls;

	using GalleVio;
	using GalleVio.AutomaticProductionLoads;

	public partial class MonthlyCtrl : UserControl, ILoadDistributeCtrlBase
	{
		/// <summary>
		/// Starts with an empty handler so it can be raised without a null check; raised after each
		/// accepted cell edit.
		/// </summary>
		public event EventHandler CtrlChange = (a, b) => { };

		/// <summary>
		/// Maps each display date to its generated grid column; filled by Seq.InitializeColumn
		/// during DrawDgv and read when writing counts and edited values.
		/// </summary>
		private Dictionary<DateTime, DataGridViewColumn> DateColumnList { get; } = new Dictionary<DateTime, DataGridViewColumn> ();

		/// <summary>
		/// Bounds passed to SetValue for every date cell count.
		/// </summary>
		readonly Range<int> ScheduleValueRange = new Range<int> (0, 99999);

		/// <summary>
		/// Replaces the designer header and button texts with resource strings looked up by number.
		/// </summary>
		public MonthlyCtrl()
		{
			InitializeComponent ();
			clmEqName.HeaderText = ResStr (1);
			clmMainPrgName.HeaderText = ResStr (2);
			clmPartsNum.HeaderText = ResStr (3);
			clmPartsName.HeaderText = ResStr (4);
			clmProcessName.HeaderText = ResStr (5);
			btnColumnVisibleConfig.Text = ResStr (6);
			clmMcId.HeaderText = ResStr (7);
			clmProcessTime.HeaderText = ResStr (8);
		}

		#region プロパティ

		public LoadDistributeSeq Seq
		{
			get;
			set;
		}

		/// <summary>
		/// Builds a new list on each access; only these fixed columns fall under the visibility
		/// config, not the date columns.
		/// </summary>
		List<DataGridViewColumn> ResizeColumns => new List<DataGridViewColumn> () {
			clmMcId, clmEqName, clmMainPrgName, clmPartsName, clmPartsNum,
			clmProcessName, clmProcessTime
		};

		#endregion

		public void EditorUpdate(bool doCtrlToConfig)
		{
			//特になし
		}

		#region Excel出力

		/// <summary>
		/// Forces key columns visible for export; ExcelOutAfterProc restores them afterwards.
		/// </summary>
		public void ExcelOutPreProc()
		{
			//出力テンプレート側にあわせて、キーの列はすべて表示
			clmMcId.Visible = true;
			clmMainPrgName.Visible = true;
			clmPartsNum.Visible = true;
			clmProcessName.Visible = true;
		}

		public void ExcelOutAfterProc()
		{
			//ちゃんと表示設定に合わせなおす
			var config = Seq.CurrentConfig.MonthlyVisibleColList2;
			// Relies on Draw having added a config entry for each column name.
			clmMcId.Visible = config [clmMcId.Name];
			clmMainPrgName.Visible = config [clmMainPrgName.Name];
			clmPartsNum.Visible = config [clmPartsNum.Name];
			clmProcessName.Visible = config [clmProcessName.Name];
		}

		public void EXCELSheetAction(string name, string filePath)
		{
			//特になし
		}

		#endregion

		public DataGridViewEx DataDgv => dgv;

		public void Draw(bool refreshData)
		{
			// The grid stays hidden until a search has run.
			dgv.Visible = Seq.DataSearched;
			//更新要求ある場合はDIV表示データ更新
			if (refreshData) {
				DrawDgv ();
			}

			//非表示設定ボタンで非表示になった際の折り返しなど再現
			foreach (var c in ResizeColumns) {
				// Missing entries default to visible, so the indexer in the next loop finds every
				// name.
				if (!Seq.CurrentConfig.MonthlyVisibleColList2.ContainsKey (c.Name)) {
					Seq.CurrentConfig.MonthlyVisibleColList2 [c.Name] = true;
				}
			}
			foreach (var c in ResizeColumns) {
				c.Visible = Seq.CurrentConfig.MonthlyVisibleColList2 [c.Name];
			}

			//編集済みデータの反映
			DrawEditedData ();
		}

		public void Init()
		{
			//特に処理無し
		}

		#region イベント処理

		private void btnColumnVisibleConfig_Click(object sender, EventArgs e)
		{
			// Copies the visibility chosen in the dialog back into the config, then Draw(false)
			// reapplies it without rebuilding rows.
			dgv.SelectColumnVisible (ResizeColumns);
			//更新が必要であれば、反映
			foreach (var c in ResizeColumns) {
				Seq.CurrentConfig.MonthlyVisibleColList2 [c.Name] = dgv.Columns [c.Name].Visible;
			}
			Draw (false);
		}


		private void dgv_CellValidated(object sender, DataGridViewCellEventArgs e)
		{
			//単純な再表示でも起こり得る
			if (Drawing) {
				return;
			}

			//日時列以外ならスルー
			var date = dgv.Columns [e.ColumnIndex].TagOrDefault<DateTime> (default (DateTime));
			if (date.Equals (default (DateTime))) {
				return;
			}

			//設備等情報不明ならスルー
			var keys = dgv.Rows [e.RowIndex].TagOrDefault<MonthlyScheduleRowKey> ();
			if (keys == null) {
				return;
			}

			// Reads the cell as a number, with 0 as its default.
			var value = dgv [e.ColumnIndex, e.RowIndex].GetValue (0);
			// Records the edit with the row's key, the current schedule id and the column date.
			Seq.EditScheduleData (new ScheduleEditedData () {
				McId = keys.McId,
				ScheduleId = Seq.CurrentSearchedInfo.ScheduleId,
				Date = date,
				Count = value,
				MainProgramName = keys.DataKey.MainProgramName,
				PartsNum = keys.DataKey.PartsNum,
				ProcessName = keys.DataKey.ProcessName
			});

			CtrlChange (this, EventArgs.Empty);
		}

		#endregion

		#region 内部処理

		void DrawDgv()
		{
			// The finally block clears Drawing even if building the grid throws.
			Drawing = true;
			try {
				//動的列生成
				var data = Seq.GetMonthlyData ();
				var pnNames = data.PartsNumNameSet;

				Seq.InitializeColumn (DateColumnList, dgv, true, 100, "");

				// Rows are rebuilt as one row per machine and data-key pair.
				dgv.Rows.Clear ();
				var dateList = Seq.CreateDisplayDateList ();
				foreach (var itm in data.Values) {//[SearchedArgKey[mcID], [ScheduleDataKey, [date, count]] ]

					//MCID
					var mci = Seq.CurrentMcInfo.FirstOrDefault (x => x.McId.Equals (itm.Key));
					// Skips machine ids that are not in CurrentMcInfo.
					if (mci == null) {//あり得ないケースだが一応
						continue;
					}

					foreach (var subItem in itm.Value) {//[ScheduleDataKey, [date, count]]

						//一行追加
						var r = dgv.Rows.Add ();
						var row = dgv.Rows [r];

						//基本情報設定
						var infoKey = subItem.Key;
						// Falls back to 0.0 when no cycle data matches; shown with three decimals,
						// e.g. 1.5 becomes "1.500".
						var pTime = Seq.CurrentCycleData.FirstOrDefault (x => x.EqualsInfo (infoKey))?.ProcessTimeMid ?? 0.0;
						row.Cell (clmMcId).Value = mci.McId;
						row.Cell (clmEqName).Value = mci.Name;
						row.Cell (clmProcessName).Value = infoKey.ProcessName;
						row.Cell (clmPartsName).Value = pnNames.ValueOrDefault (infoKey.PartsNum, "");
						row.Cell (clmPartsNum).Value = infoKey.PartsNum;
						row.Cell (clmMainPrgName).Value = infoKey.MainProgramName;
						row.Cell (clmProcessTime).Value = pTime.ToString ("0.000");

						//キー情報設定(ボタン処理で使用)
						row.Tag = new MonthlyScheduleRowKey () { McId = itm.Key, DataKey = infoKey };

						//日時情報設定
						foreach (var date in dateList) {//Valueの情報が日付ごとにばらばらなので、ある日付のDataをたどらずに一列全部なめて補完するようにした
							var col = DateColumnList [date];
							// Dates with no value get 0; the stored value is converted to int with
							// ToInt.
							var count = subItem.Value.ValueOrDefault (date, 0.0).ToInt ();
							var cell = row.Cell (col);
							cell.AsNumeric ().SetValue (count, ScheduleValueRange);
							cell.Style.ForeColor = LoadDistributeSeq.DgvInputForeColor;
							cell.Style.BackColor = LoadDistributeSeq.DgvInputBackColor;
						}
					}
				}
			} finally {
				Drawing = false;
			}
		}

		bool Drawing { get; set; }

		void DrawEditedData()
		{
			//いったん全消去(本来非編集セルは何もしなくてOKだが・・・)
			for (var r = 0; r < dgv.RowCount; r++) {
				// Resets every date cell's background so highlights from edits that no longer
				// exist disappear.
				foreach (var date in DateColumnList) {
					dgv [date.Value, r].Style.BackColor = LoadDistributeSeq.DgvInputBackColor;
				}
			}

			//編集済みの再定義ほかしない
			foreach (var edited in Seq.EditedData) {
				// For each edited entry, finds rows with the same key and machine and the column
				// with the same date, writes the count there and blends orange half-and-half with
				// the input background.
				for (var r = 0; r < dgv.RowCount; r++) {

					var rowKeys = dgv.Rows [r].TagOrDefault<MonthlyScheduleRowKey> ();
					if (rowKeys == null || !EqualsRowKey (edited, rowKeys)) {
						continue;
					}

					foreach (var date in DateColumnList) {
						if (!edited.Date.Equals (date.Key)) {
							continue;
						}
						var cell = date.Value.Cell (r);
						cell.Value = edited.Count;
						cell.Style.BackColor = Color.Orange.Blend (LoadDistributeSeq.DgvInputBackColor, 0.5);
					}
				}
			}
		}

		/// <summary>
		/// A row matches only when both the data-key fields and the machine id agree.
		/// </summary>
		bool EqualsRowKey(ScheduleEditedData editedData, MonthlyScheduleRowKey rowKey) => editedData.EqualsInfo (rowKey) && editedData.McId.Equals (rowKey.McId);

		#region 表示文字列管理

		static string ResStr(int no) => ViewerPlugin.ResStr.Get (nameof (MonthlyCtrl), no);

		#endregion

		#endregion
	}


}

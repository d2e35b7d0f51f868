using Ralvero.Common.Data;
using Ralvero.Common;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.KMV.Forms
{
	/// <summary>
	/// 固定文字列入力フォーム
	/// </summary>
	public partial class McIndicatorStrInputForm : KmDialogBase
	{
		// データ構造
		private class Data
		{
			/// <summary>
			/// Wraps each name in an object so the grid column, whose DataPropertyName is "Value",
			/// can bind to and edit it.
			/// </summary>
			public string Value { get; set; }
		} 

		/// <summary>
		/// 指標値名リスト
		/// </summary>
		private List<Data> McIndicatorNames { get; set; } = null;
		/// <summary>
		/// 設備IDリスト
		/// </summary>
		private List<string>McIds { get; set; } = null;

		/// <summary>
		/// コンストラクタ
		/// </summary>
		/// <param name="input"></param>
		public McIndicatorStrInputForm(List<string> input, 
										List<string> mcIds)
		{
			// 初期化
			InitializeComponent();
			// 汎用画面設定
			Gui.Init(this);
			this.ChangeFont();

			// 処理なし
			btnCancel.Text = ResStr(1);

			// 管理指標名一覧の列名
			ToolNameColumn.HeaderText = ResStr(2);

			// 一覧から選択
			btnSelectIndicatorList.Text = ResStr(3); 

			// タイトル
			this.Text = ResStr(4); 

			// 入力されたデータをデータソース用のリストに保存
			McIndicatorNames = input?.Select(v => new Data { Value = v }).ToList() ?? new List<Data>();

			// グリッドビュー設定
			dgvInputData.DataSource = new BindingSource(McIndicatorNames, null);
			dgvInputData.BorderStyle = BorderStyle.None;
			dgvInputData.BackgroundColor = Gui.BackColor;
			dgvInputData.GridColor = Gui.BackColor;

			// 設備IDリストを保存
			McIds = mcIds;
		}

		/// <summary>
		/// 入力されたデータを返却
		/// </summary>
		public List<string> GetItems()
		{
			// Follows grid row order and reflects edits committed to the bound objects.
			return McIndicatorNames.Select(x => x.Value).ToList();
		}

		/// <summary>
		/// OKボタン
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnOk_Click(object sender, EventArgs e)
		{
			this.DialogResult = DialogResult.OK;
		}

		/// <summary>
		/// フォームロードイベント
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void InputDataGridViewForm_Load(object sender, EventArgs e)
		{
		}

		/// <summary>
		/// 表示後イベント
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void InputDataGridViewForm_Shown(object sender, EventArgs e)
		{
			dgvInputData.Focus();
			// Puts the cursor on the last row so typing continues after the existing names.
			dgvInputData.CurrentCell = dgvInputData[0, dgvInputData.RowCount - 1];
			// Opens the editor without selecting the cell's text.
			dgvInputData.BeginEdit(false);
		}

		/// <summary>
		/// 管理指標一覧から選択
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnSelectIndicatorList_Click(object sender, EventArgs e)
		{
			// 管理指標一覧画面を開く
			HistoryDataSearches.McIndicatorListForm form = new HistoryDataSearches.McIndicatorListForm();
			form.SetCondition(McIds, McIndicatorNames.Select(x => x.Value).ToList());
			var result = form.ShowDialogAndDispose();
			// Leaving the indicator list without OK keeps the grid as it was.
			if (result.IsNotOk())
			{
				return;
			}

			// 選択してそのまま閉じる
			var selectedData = form.GetList().Select(v => new Data { Value = v }).ToList();
			// A confirmed pick replaces all typed names rather than adding to them; the same list
			// instance is kept for GetItems.
			McIndicatorNames.Clear();
			McIndicatorNames.AddRange(selectedData);

			// グリッドビュー設定
			dgvInputData.DataSource = new BindingSource(McIndicatorNames, null);
			dgvInputData.Refresh();
		}

		/// <summary>
		/// キャンセルボタン(選択解除)
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnCancel_Click(object sender, EventArgs e)
		{
			// 処理なし
			this.DialogResult = DialogResult.Cancel;
		}

		/// <summary>
		/// リソース文字列取得
		/// </summary>
		/// <param name="no"></param>
		/// <returns></returns>
		private static string ResStr(int no)
		{
			// Resources are keyed by this class name, so renaming the class changes the lookup.
			return Program.ResStr.Get(nameof(McIndicatorStrInputForm), no);
		}
	}
}

/*
 * Edits the Visible flag of each DgvClmVisibleInfo entry through a checklist grid. The caller sets
 * Dgv and ClmVisibleInfo before the form loads, Load fills one row per entry, and every click
 * recounts the checked rows so OK is enabled only while at least one is checked. OK writes the
 * checkbox states back into the same entries by row index, while Cancel leaves them unchanged.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Controls;
using Ralvero.Common.Data;    // BoolMixIn
using Ralvero.Common.UI;      // ControlMixIn, DataGridViewRowMixIn

namespace EvlaTix.AlarmAnalyzerPlugin.Forms {
	/// <summary>
	/// 表示列選択フォーム．
	/// </summary>
	public partial class ClmVisibleForm : KmDialogBase {
		#region プロパティ

		/// <summary>対象グリッド．</summary>
		internal DataGridViewEx Dgv { get; set; }

		/// <summary>列の可視情報．</summary>
		internal List<DgvClmVisibleInfo> ClmVisibleInfo { get; set; } = new List<DgvClmVisibleInfo>();

		#endregion


		#region コンストラクタ

		/// <summary>
		/// 表示列選択フォーム．
		/// </summary>
		public ClmVisibleForm() {
			InitializeComponent();
			this.ChangeFont();
			Gui.Init( this);

			// 表示文字列
			btnCancel.Text = ResStr( 1);
			// Texts from resources replace the designer captions.
			CheckColumn.HeaderText = ResStr( 2);
			NameColumn.HeaderText = ResStr( 3);
			this.Text = ResStr( 4);
		}

		/// <summary>
		/// 文字列リソース取得．
		/// </summary>
		/// <param name="no">文字列番号．</param>
		/// <returns>文字列．</returns>
		static string ResStr( int no) {
			return ViewerPlugin.ResStr.Get( "ClmVisibleForm", no);
		}
		#endregion


		#region 描画

		/// <summary>
		/// フォーム描画．
		/// </summary>
		void Draw() {
			// Counts rows whose checkbox value is true, e.g. three rows checked as true, false,
			// true give 2 and enable OK.
			int sel = dgvVisibles.Rows.Cast<DataGridViewRow>().Count( r => (bool)r.Cell( CheckColumn).Value);
			btnOk.Enabled = sel > 0;
		}
		#endregion


		#region 初期化/終了

		/// <summary>
		/// 初期化．
		/// </summary>
		void Initialize() {
			// Row n is built from ClmVisibleInfo[n], and btnOk_Click relies on that same index
			// pairing when writing back.
			dgvVisibles.RowCount = ClmVisibleInfo.Count;		// 行数
			// セル設定
			for ( int n = 0; n < ClmVisibleInfo.Count; n++) {
				DgvClmVisibleInfo info = ClmVisibleInfo[ n];
				DataGridViewRow row = dgvVisibles.Rows[ n];
				// The entry is kept on the row's Tag as well as copied into the cells.
				row.Tag = info;
				row.Cell( CheckColumn).Value = info.Visible;
				row.Cell( NameColumn).Value = info.GetName( Dgv);
			}
			Draw();
		}
		#endregion


		#region イベント

		/// <summary>
		/// ロード時．
		/// </summary>
		void ClmVisibleForm_Load( object sender, EventArgs e) {
			Initialize();
		}

		/// <summary>
		/// 表示列セルクリック時．
		/// </summary>
		void dgvVisibles_CellClick( object sender, DataGridViewCellEventArgs e) {
			// 列チェック以外はチェック反転
			if ( e.RowIndex >= 0 && e.RowIndex < dgvVisibles.Rows.Count) {
				// Cells[0] is CheckColumn because it is added first, so clicking the name toggles
				// the checkbox directly.
				if ( e.ColumnIndex != CheckColumn.Index)
					dgvVisibles.Rows[ e.RowIndex].Cells[ 0].Value = ((bool)dgvVisibles.Rows[ e.RowIndex].Cells[ 0].Value).Not();
			}
			// Runs for every click, header clicks included, so the OK state always follows the
			// current checks.
			Draw();
		}

		/// <summary>
		/// 列チェッククリック時．
		/// </summary>
		void dgvVisibles_CellContentClick( object sender, DataGridViewCellEventArgs e) {
			// The checkbox toggles after CellClick, as an uncommitted edit: committed here so Draw
			// counts it.
			if ( e.RowIndex >= 0 && e.ColumnIndex == CheckColumn.Index) {
				dgvVisibles.CommitEdit( DataGridViewDataErrorContexts.Commit);
				Draw();
			}
		}

		/// <summary>
		/// キャンセルボタンクリック．
		/// </summary>
		void btnCancel_Click( object sender, EventArgs e) {
			DialogResult = DialogResult.Cancel;
		}

		/// <summary>
		/// OKボタンクリック．
		/// </summary>
		void btnOk_Click( object sender, EventArgs e) {
			// 可視情報更新
			for ( int n = 0; n < dgvVisibles.RowCount; n++)
				ClmVisibleInfo[ n].Visible = (bool)dgvVisibles[ CheckColumn, n].Value;
			// The entries in ClmVisibleInfo are updated in place before the dialog closes.
			DialogResult = DialogResult.OK;
		}
		#endregion
	}
}

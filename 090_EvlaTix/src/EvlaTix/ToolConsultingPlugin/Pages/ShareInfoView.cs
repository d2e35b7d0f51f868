using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.ToolConsultingPlugin.Pages {
	// 展開共有情報
	//	列[0], 列[2] : 見出し
	//	列[1]
	//	 0:会社名
	//	 1:メーカ会社名
	//	 2:メーカ担当者名
	//	列[3]
	//	 0:顧客承認状態
	//	 1:メーカ承認状態
	//	 2:メーカ メールアドレス


	//	セルの ReadOnly = 編集不可

	internal partial class ShareInfoView : UserControl {
		private ConsultingSeq Seq { get; set; }

		// コンストラクタ
		public ShareInfoView() {
			InitializeComponent();
		}

		// 初期設定
		public void Init(ConsultingSeq seq) {
			Seq = seq;

			this.grid.Init(Gui.BackColor);
			this.grid.ColumnCount = 4;									// 列数
			this.grid.RowCount = 3;										// 行数
			// Clearing grid-level ReadOnly lets the per-cell flags decide. Every cell is then
			// locked, so only the two supplier cells unlocked below accept edits.
			this.grid.ReadOnly = false;									// 読取専用を解除

			foreach(DataGridViewCell cell in grid) {					// グリッドの全セルの
				cell.ReadOnly = true;									// 読取専用に
			}

			// 奇数列の初期化
			foreach(int i in IntMixIn.Times(2)) {
				// i is 0 and 1, so columns 0 and 2 become header columns and columns 1 and 3 hold
				// the values.
				grid.InitHeaderColumn(grid.Columns[i*2]);				// 見出しの背景色に
				grid.Columns[i*2].Width = 220;							// 幅
				grid.Columns[i*2+1].Width = 200;						// 幅
			}

			grid[0, 0].Value = ResStr(1);		// 列ヘッダの設定
			grid[2, 0].Value = ResStr(2);
			
			grid[0, 1].Value = ResStr(3);
			grid[2, 1].Value = ResStr(4);
			
			grid[0, 2].Value = ResStr(5);
			grid[2, 2].Value = ResStr(6);



			grid[1, 2].ReadOnly = false;								// メーカ返事者
			grid[1, 2].Style.SetColors(SystemColors.Window);

			grid[3, 2].ReadOnly = false;								// メーカ返事者メール
			grid[3, 2].Style.SetColors(SystemColors.Window);

			// Only supplier users see, and so can edit, the contact row.
			grid.Rows[2].Visible = Seq.IsMaker;							// メーカ情報表示のとき、メーカ情報 を表示


			this.grid.ResizeAutoWidth();								// 自動幅調整
			this.grid.ResizeAutoHeight();


			Draw();
		}

		// 枠描画
		public void Draw() {
			// 0行
			grid[1, 0].Value = Seq.Info.Mc.Company;						// 会社名

			DrawApproveCell(grid[3, 0], Seq.Info.Client.Approved);			// 顧客 承認状態

			// 1行
			grid[1, 1].Value = Seq.Info.Maker.Company;					// メーカ会社名
			DrawApproveCell(grid[3, 1], Seq.Info.Maker.Approved);			// maker承認状態

			// 2行
			grid[1, 2].Value = Seq.Info.Maker.UserName;					// メーカ 担当者名
			grid[3, 2].Value = Seq.Info.Maker.MailAddress;				// メーカ メールアドレス
		}
		// 承認カラムを描画
		private void DrawApproveCell(DataGridViewCell cell, bool approved) {

			cell.Value = approved? ResStr(7) : ResStr(8);
			cell.Style.SetForeColors(approved ? Color.LightGreen : Color.LightPink);
		}
		// 修正されたデータをSeqに取り込む
		public void UpdateCtlToInfo() {
			// An empty cell is stored as "" rather than null. This runs even when row 2 is hidden
			// for non-supplier users.
			Seq.Info.Maker.UserName = grid[1, 2].GetValue<string>("");		// メーカ　名前
			Seq.Info.Maker.MailAddress = grid[3, 2].GetValue<string>("");	// メーカ　メールアドレス
		}


		static string ResStr(int no) {
			return ViewerPlugin.ResStr.Get("ShareInfoView", no);
		}




	}
}

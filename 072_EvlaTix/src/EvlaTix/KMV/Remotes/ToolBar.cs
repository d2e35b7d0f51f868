/*
 * A toolbar control with two buttons that drive the browser sequence in Seq. One button lets the
 * user pick a machine, sets the sequence's home URL from that choice and navigates there. The
 * other button navigates to the current home URL again. Seq must be assigned before either button
 * is clicked.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common.UI;

using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.KMV.Remotes {
	public partial class ToolBar : UserControl {

		public IWebBrowserFormSeq Seq { get; set; }
		/// <summary>
		/// Starts empty and is passed back to SelectMc on each click.
		/// </summary>
		public string McId { get; set; } = "";

		#region 初期化処理
		/// <summary>
		/// ツールバーを初期化します。
		/// </summary>
		public ToolBar() {
			InitializeComponent();
			ControlMixIn.ChangeFont(this);
			Gui.Init(this);
			ControlMixIn.RefreshTabIndex(this);

			// Replaces the designer captions with resource strings 1 and 2 under "ToolBar".
			btnMcSelect.Text = ResStr(1);
			btnRefresh.Text = ResStr(2);
		}
		#endregion 初期化処理

		private void btnMcSelect_Click(object sender, EventArgs e) {
			this.McId = RemoteView.SelectMc(this.McId);	//リモートビュー（Mc）を選択させる
			// HomeUrl is set before navigating so that ShowHome uses the newly chosen machine.
			Seq.HomeUrl = RemoteView.CreateUrl(this.McId);	//リモートビュー（Mc）をセット
			Seq.Navigate("");	//リモートビュー（Mc）へ移動

			Seq.ShowHome();	//相対パスに移動させないパスを指定して移動
		}

		private void btnRefresh_Click(object sender, EventArgs e) {
			var url = Seq.HomeUrl;	//リモートビュー（Mc）へ
			Seq.Navigate("");	//リモートビュー（Mc）へ移動
			Seq.ShowHome();	//相対パスに移動させないパスを指定して移動
		}

		/// <summary>
		/// リソース文字列を取得します。
		/// </summary>
		/// <param name="no"></param>
		/// <returns></returns>
		private static string ResStr(int no) {
			return Program.ResStr.Get("ToolBar", no);
		}
	}
}

using System.Drawing.Imaging;
using System.Windows.Forms;

using EvlaTix.KMLib;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.TimeChartFuncs;

using Ralvero.Common.Data;

namespace EvlaTix.KMV.Controls {
	/// <summary>
	/// タイムチャートView部品
	/// </summary>
	public partial class TimeChartView : LoadViewBase {

		#region protected class GraphVisible

		/// <summary>
		/// グラフスライド情報オブジェクト
		/// </summary>
		protected class GraphVisible {
			/// <summary>
			/// チェックあり・なし
			/// </summary>
			public bool Checked { get; set; }
			/// <summary>
			/// プログラム一覧表の「プログラム無編成」項目の有効化状態
			/// </summary>
			public bool PrgNoRefine { get; set; }
			/// <summary>
			/// 表示なら, true
			/// </summary>
			public bool Visible {
				// A series is shown only when it is checked and its "program no refine" item is
				// enabled; either flag false hides it, so toggling the check box alone cannot show
				// a series whose item is disabled.
				get { return Checked && PrgNoRefine; }
			}
		}

		#endregion

		#region internal class TimeChartOpeInfo

		/// <summary>
		/// TimeChartで指定された稼働情報
		/// </summary>
		internal class TimeChartOpeInfo {
			/// <summary>
			/// グラフのインデックス情報
			/// </summary>
			public EvlaTix.KMLib.TimeChartFuncs.GraphIndexInfo IndexInfo { get; set; }
			/// <summary>
			/// 稼働情報
			/// </summary>
			public EvlaTix.KMLib.Operation.Operation Operation { get; set; }
			/// <summary>
			/// 画像用のグラフを作成するか
			/// </summary>
			public bool ForImage { get; set; }
			/// <summary>
			/// 軸だけのグラフをつくるか
			/// </summary>
			public bool FrameOnly { get; set; }
		}

		#endregion
	}
}

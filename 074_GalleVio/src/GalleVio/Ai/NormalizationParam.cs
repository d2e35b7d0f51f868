using System.Linq.Expressions;
using Ralvero.Common.Data;

namespace GalleVio.Ai
{
	/// <summary>
	/// 正規化設定クラス
	/// </summary>
	public class NormalizationParam : ConfigBase
	{
		/// <summary>
		/// 正規化最小値
		/// (=最小値をゼロとした正規化を行う)
		/// </summary>
		public double Min { get; set; } = 0;

		/// <summary>
		/// 正規化最大値
		/// (=最大値を１とした正規化を行う)
		/// </summary>
		public double Max { get; set; }

		/// <summary>
		/// コンストラクター                                                                          
		/// </summary>
		public NormalizationParam() : this(0, 100)
		{
		}

		/// <summary>
		/// コンストラクター                                                                          
		/// </summary>
		/// <param name="min">正規化最小値(=最小値をゼロとした正規化を行う)</param>
		/// <param name="max">正規化最大値(=最大値を１とした正規化を行う)</param>
		public NormalizationParam(double min, double max)
		{
			// Values are stored as given without checking; only Validate makes Max at least Min.
			Min = min;
			Max = max;
		}

		/// <summary>
		/// A new flow is built on every access. The defaults 0 and 100 here match the parameterless
		/// constructor, so a missing key reads back as the same range a new instance starts with.
		/// </summary>
		private IniFlow<NormalizationParam> Flow { get {
			var flow = new IniFlow<NormalizationParam>(this);
			flow.Add(x => x.Min, 0);
			flow.Add(x => x.Max, 100);
			return flow; } }

		#region 変換
		/// <summary>
		/// 読み込み処理実装                                                                     
		/// </summary>
		/// <param name="ini">読込元</param>
		/// <returns>読み込めた場合はtrue、それ以外はfalse</returns>
		protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

		/// <summary>
		/// 保存処理実装                                                                         
		/// </summary>
		/// <param name="ini">保存先</param>
		/// <param name="all">全部書込むかどうか</param>
		/// <returns>読み込めた場合はtrue、それ以外はfalse</returns>
		protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
		#endregion

		#region 処理
		/// <summary>
		/// 正しい値にする
		/// </summary>
		public override void Validate()
		{
			// Raises Max to Min when it is lower, so Max - Min is never negative. Min is never
			// changed, and equal values leave a zero-width range, e.g. Min 50, Max 20 becomes
			// 50..50.
			Max = (Max, Min).Max();
		}
		#endregion

	}
}

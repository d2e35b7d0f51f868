using System.Collections.Generic;
using System.ComponentModel;
using Ralvero.Common.Data;

namespace GalleVio.Ai
{
	/// <summary>
	/// アノマリー値の　ゼロ補正処理
	/// </summary>
	public enum ZeroCorrectionType
	{
		/// <summary>
		/// なし
		/// </summary>
		[KeyValue("Name", 3)]
		[Description("なし")]
		None = 0,

		/// <summary>
		/// 最小値
		/// </summary>
		[KeyValue("Name", 4)]
		[Description("最小値")]
		Min = 1,

		/// <summary>
		/// 最大値
		/// </summary>
		[KeyValue("Name", 5)]
		[Description("最大値")]
		Max = 2,
	}

	/// <summary>
	/// ゼロ補正タイプクラス
	/// </summary>
	public static class ZeroCorrectionTypeMixIn
	{
		/// <summary>
		/// Display names are looked up in the resource table under the "LearningConfig" section,
		/// not a section of this type's own name.
		/// </summary>
		static EnumInfo<ZeroCorrectionType> Info { get; }
			= new EnumInfo<ZeroCorrectionType>(PipeApp.ResStr, "LearningConfig");

		/// <summary>
		/// すべての一覧を取得
		/// </summary>
		/// <returns>すべての一覧</returns>
		public static List<ZeroCorrectionType> GetAll() => Info.GetAll();

		/// <summary>
		/// 名前を取得
		/// </summary>
		/// <param name="type">対象</param>
		/// <returns>名前</returns>
		public static string Name(this ZeroCorrectionType type) => Info[type].GetName();

		/// <summary>
		/// ゼロ補完値を取得
		/// </summary>
		/// <param name="type">対象</param>
		/// <param name="values">値一覧</param>
		/// <returns>ゼロ補完値</returns>
		public static float GetCorrectionValue(this ZeroCorrectionType type, IEnumerable<float> values)
		{
			// Values outside the three defined members fall through to 0, the same as None.
			switch (type)
			{
				case ZeroCorrectionType.None:
					return 0;

				case ZeroCorrectionType.Min:
				{
					// An empty sequence gives 0 rather than throwing, so Min and Max both collapse
					// to no correction when there are no values.
					return values.MinOrDefault(0);
				}

				case ZeroCorrectionType.Max:
				{
					return values.MaxOrDefault(0);
				}

				default:
					return 0;
			}
		}
	}
}

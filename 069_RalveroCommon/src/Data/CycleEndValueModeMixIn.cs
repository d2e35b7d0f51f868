using System.Collections.Generic;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// CycleEndValueMode用
	/// </summary>
	internal static class CycleEndValueModeMixIn
	{
		/// <summary>
		/// すべて取得する
		/// </summary>
		public static List<CycleEndValueMode> GetAll()
		{
			// Lists every CycleEndValueMode member, for example to fill a choice list.
			return EnumMixIn.GetAll<CycleEndValueMode>();
		}

		/// <summary>
		/// 名前
		/// </summary>
		/// <param name="item">値</param>
		/// <returns>名前</returns>
		public static string Name(this CycleEndValueMode item)
		{
			// The name is the enum identifier and is not localized.
			return item.ToString();
		}
	}
}

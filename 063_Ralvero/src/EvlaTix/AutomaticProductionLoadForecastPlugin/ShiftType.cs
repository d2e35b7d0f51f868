using System;
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin
{
	/// <summary>
	/// 稼働シフトの列挙.
	/// </summary>
	enum ShiftType
	{
		/// <summary>
		/// シフト 1.
		/// </summary>
		Shift1,

		/// <summary>
		/// シフト 2.
		/// </summary>
		Shift2,

		/// <summary>
		/// ３グループ2シフト.
		/// </summary>
		Group3Shift2
	}

	/// <summary>
	/// ShiftType の拡張クラス.
	/// </summary>
	static class ShiftTypeMixin
	{
		/// <summary>
		/// ShiftType を列挙する.
		/// </summary>
		/// <returns></returns>
		public static List<ShiftType> GetAll() => EnumMixIn.GetAll<ShiftType>();

		/// <summary>
		/// 名称.
		/// </summary>
		/// <returns>リソース文字列.</returns>
		public static string Name(this ShiftType type)
		{
			// Any value outside the three defined members throws, for example one cast from an
			// unknown stored integer.
			switch (type) {
				case ShiftType.Shift1: return ResStr(1);
				case ShiftType.Shift2: return ResStr(2);
				case ShiftType.Group3Shift2: return ResStr(3);
				default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
			}
		}

		/// <summary>
		/// 計算値.
		/// </summary>
		public static int GetCalcValue(this ShiftType type)
		{
			// This is the number of shifts used in calculation. Group3Shift2 counts as 2, the same
			// as Shift2.
			switch (type) {
				case ShiftType.Shift1: return 1;
				case ShiftType.Shift2: return 2;
				case ShiftType.Group3Shift2: return 2;
				default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
			}
		}

		/// <summary>
		/// Looks up strings under the ShiftType resource section, so entries 1 to 3 must stay in
		/// enum order.
		/// </summary>
		static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ShiftType), no);
	}
}

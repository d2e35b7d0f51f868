/*
 * Adds every item of a sequence to a HashSet, which skips duplicates; a null set or null sequence
 * makes the call do nothing.
 */
using System.Collections.Generic;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// <see cref="HashSet{T}"/>クラスの拡張メソッド
	/// </summary>
	public static class HashSetMixIn
	{
		/// <summary>
		/// 指定したコレクションの要素を<see cref="HashSet{T}"/>に追加する。
		/// </summary>
		public static void AddRange<T>(this HashSet<T> set, IEnumerable<T> items)
		{
			if (set == null) return;
			if (items == null) return;

			foreach (var item in items)
			{
				set.Add(item);
			}
		}
	}
}

using System.Collections;
using System.Collections.Generic;

namespace Ralvero.Common
{
	public static class BitArrayMixIn
	{
		/// <summary>
		/// 確認用の文字列を取得する。
		/// </summary>
		public static string GetStr(this BitArray obj)
		{
			var rtn = new List<string>();

			// Groups of 8 bits separated by "-", with index 0 first; the last group can be
			// shorter, e.g. 10 bits -> "10110000-11".
			for (int i = 0; i < obj.Length; i += 8)
			{
				string column = "";

				for (int j = i; j < System.Math.Min(i + 8, obj.Length); j++)
				{
					column += obj[j] ? "1" : "0";
				}

				rtn.Add(column);
			}

			return string.Join("-", rtn.ToArray());
		}

		/// <summary>
		/// BitArrayをListに変換する。
		/// </summary>
		public static List<bool> ToList(this BitArray obj)
		{
			var rtn = new List<bool>();

			// Keeps the BitArray's index order.
			foreach (bool b in obj)
				rtn.Add(b);

			return rtn;
		}
	}
}

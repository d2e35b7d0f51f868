using System;

namespace Ralvero.Common.Data
{
	public static class Bcd
	{
		/// <summary>
		/// BCDで構成された変数（10進数の各桁をそれぞれ16進数で表記し直した値）を普通の整数値に変換する。
		///
		/// INPUT   ：16進数8桁のBCD値
		///
		/// RETURN  ：美しい10進数（16進数ではありえない文字AからFを1ケタでも含んでいる場合は正しくデコードされない）
		///
		/// 例：0x12345678 -> 12345678
		///
		/// エラー時は、大量の数値が帰ってくる。（UInt32.MaxValue)
		/// </summary>
		public static uint ToValue(uint bcd)
		{
			// Reads the hex digits back as decimal, e.g. 0x1234 -> "1234" -> 1234.
			uint rtn;
			// A nibble of A-F makes parsing fail and yields uint.MaxValue, e.g. 0x1A.
			if (uint.TryParse(bcd.ToString("X"), out rtn) == false)
				return uint.MaxValue;
			return rtn;
		}

		/// <summary>
		/// 美しい10進数から、BCDで構成された変数（10進数の各桁をそれぞれ16進数で表記し直した値）への変換。
		///
		/// INPUT   ：美しい10進数（16進数ではありえない文字AからFを1ケタでも含んでいる場合はエラー）
		///
		/// RETURN  ：16進数8桁のBCD値
		///
		/// 例：12345678 -> 0x12345678
		///
		/// （INPUTが10進数でない場合は、エラー値（false値など）が戻り値となる）
		/// </summary>
		public static uint FromValue(uint value)
		{
			// Reverse mapping, e.g. 1234 -> 0x1234; values over 99999999 overflow and throw
			// OverflowException.
			return Convert.ToUInt32(value.ToString(), 16);
		}

		/// <summary>
		/// 変換に成功すればTrueを返す。
		/// </summary>
		public static bool GetValueValid(uint value)
		{
			uint rtn;
			// Same test as ToValue: true only when no nibble is A-F.
			return uint.TryParse(value.ToString("X"), out rtn);
		}
	}
}

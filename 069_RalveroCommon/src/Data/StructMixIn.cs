/*
 * Extension methods that treat an enum or integral struct as a set of bits. Each method widens its
 * operands to a 64-bit unsigned value through IConvertible and combines them with bitwise
 * operators. SetBit and ResetBit then convert the result back to T, parsing enums from the decimal
 * text. The four mask tests each return false when the mask is zero, so an empty mask never counts
 * as on or off.
 */
using System;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// 構造体用関数
	/// </summary>
	public static class StructMixIn
	{
		/// <summary>
		/// Bitをセットした値を取得する
		/// </summary>
		public static T SetBit<T>(this T value, T bit)
			where T : struct, IConvertible
		{
			var ret = value.ToUInt64(null) | bit.ToUInt64(null);

			if (typeof(T).IsEnum)
			{
				// Enum.Parse accepts the decimal number of the combined value, so a flag
				// combination that names no single member still converts back; for example 1 | 4
				// is parsed from "5".
				return (T)Enum.Parse(typeof(T), ret.ToString());
			}
			// Non-enum types go back through ToType. ToUInt64 throws OverflowException for a
			// negative signed input, so only non-negative values get this far.
			return (T)((IConvertible)ret).ToType(typeof(T), null);
		}

		/// <summary>
		/// Bitをオフにした値を取得する
		/// </summary>
		public static T ResetBit<T>(this T value, T bit)
			where T : struct, IConvertible
		{
			var ret = value.ToUInt64(null) & ~bit.ToUInt64(null);

			if (typeof(T).IsEnum)
			{
				return (T)Enum.Parse(typeof(T), ret.ToString());
			}
			return (T)((IConvertible)ret).ToType(typeof(T), null);
		}

		/// <summary>
		/// Bitがすべてオンになってるかどうか
		/// </summary>
		public static bool AllBitOn<T>(this T value, T bitMask)
			where T : struct, IConvertible
		{
			var ret = value.ToUInt64(null) & bitMask.ToUInt64(null);
			// Example: value 0b0110 with mask 0b0010 masks to 0b0010, equal to the mask, so true;
			// with mask 0b1010 it masks to 0b0010, not equal, so false.
			return ret == bitMask.ToUInt64(null) && bitMask.ToUInt64(null) != 0;
		}

		/// <summary>
		/// Bitのいずれかがオンになってるかどうか
		/// </summary>
		public static bool AnyBitOn<T>(this T value, T bitMask)
			where T : struct, IConvertible
		{
			var ret = value.ToUInt64(null) & bitMask.ToUInt64(null);
			return ret != 0 && bitMask.ToUInt64(null) != 0;
		}

		/// <summary>
		/// Bitがすべてオフになってるかどうか
		/// </summary>
		public static bool AllBitOff<T>(this T value, T bitMask)
			where T : struct, IConvertible
		{
			var ret = value.ToUInt64(null) & bitMask.ToUInt64(null);
			return ret == 0 && bitMask.ToUInt64(null) != 0;
		}

		/// <summary>
		/// Bitのいずれかがオフになってるかどうか
		/// </summary>
		public static bool AnyBitOff<T>(this T value, T bitMask)
			where T : struct, IConvertible
		{
			var ret = value.ToUInt64(null) & bitMask.ToUInt64(null);
			return ret != bitMask.ToUInt64(null) && bitMask.ToUInt64(null) != 0;
		}

		/// <summary>
		/// デフォルトかどうか
		/// </summary>
		public static bool IsDefault<T>(this T value)
			where T : struct
		{
			return value.Equals(default(T));
		}
	}
}

/*
 * Extension methods on Guid: one compares against Guid.Empty, the other adds an integer to the
 * 16-byte array form, carrying from the last byte toward the first.
 */
using System;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// Guidの拡張メソッド
	/// </summary>
	public static class GuidMixIn
	{
		/// <summary>
		/// Guidで与えられた値がデフォルトの値かどうかを判定する
		/// </summary>
		/// <returns>値がデフォルトの値の場合はtrue</returns>
		public static bool IsDefault(this Guid guid)
		{
			return guid == System.Guid.Empty;
		}

		/// <summary>
		/// 引数offsetずらしたGuidを返す。
		/// </summary>
		public static System.Guid Offset(this System.Guid guid, int offset)
		{
			byte[] bs = guid.ToByteArray();
			byte[] bs2 = new byte[16];
			// Carry is val >> 8: byte 15 at 0xFF plus 1 gives 0x00 and carries 1; any carry out of
			// byte 0 is dropped.
			for (int i = 15; i >= 0; i--)
			{
				int val = bs[i] + offset;
				bs2[i] = (byte)(val & 0xFF);
				if (i > 0)
				{
					offset = val >> 8;
				}
			}
			return new System.Guid(bs2);
		}
	}
}

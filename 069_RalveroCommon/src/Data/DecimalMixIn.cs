/*
 * Narrowing casts from decimal. The int and short casts drop the fraction toward zero and throw
 * OverflowException when the value is out of range.
 */
using System;

namespace Ralvero.Common.Data {
	public static class DecimalMixIn {
		public static decimal Abs(this decimal value) =>
			Math.Abs(value);

		public static int ToInt(this decimal value) =>
			(int)value;

		public static double ToDbl(this decimal value) =>
			(double)value;

		public static float ToFloat(this decimal value) =>
			(float)value;

		public static short ToShort(this decimal value) =>
			(short)value;
	}
}

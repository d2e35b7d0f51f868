namespace Ralvero.Common.Data
{
	/// <summary>
	/// 単位変換操作
	/// </summary>
	public static class UnitConverter
	{
		#region " 単位変換 "

		#region " ピクセル - 長さ変換 "

		/// <summary>
		/// ピクセルをインチに変換する
		/// </summary>
		public static double PixelToInch(double pixel, double dpi)
		{
			// A dpi of zero gives Infinity or NaN, not an exception.
			return pixel / dpi;
		}
		/// <summary>
		/// インチをピクセルに変換する
		/// </summary>
		public static double InchToPixel(double inch, double dpi)
		{
			return inch * dpi;
		}
		/// <summary>
		/// ピクセルをTwips(Excel列・行)に変換する
		/// </summary>
		public static double PixelToTwips(double pixel, double dpi)
		{
			// For example, 96 px at 96 dpi is 1 inch, which is 1440 twips.
			return InchToTwips(PixelToInch(pixel, dpi));
		}

		#endregion

		#region " 長さ変換 "

		/// <summary>
		/// インチをTwips(Excel列・行)になおす<para />
		/// Excel 1 Column or Row = 1440 * 1
		/// </summary>
		public static double InchToTwips(double inch)
		{
			// There are 1440 twips in one inch, since 20 twips make a point and 72 points make an
			// inch.
			return inch * 1440;
		}

		/// <summary>
		/// インチをメートルに変換する
		/// </summary>
		public static double InchToMeter(double inch)
		{
			// An inch is exactly 0.0254 m.
			return inch * 0.0254;
		}

		/// <summary>
		/// メートルをインチに変換する
		/// </summary>
		public static double MeterToInch(double meter)
		{
			return meter / 0.0254;
		}

		#endregion

		#region " Kilo-Centi "

		/// <summary>
		/// 1/1000
		/// </summary>
		public static double ToKilo(double value) { return value / 1e3; }
		/// <summary>
		/// 1000
		/// </summary>
		public static double FromKilo(double value) { return value * 1e3; }

		/// <summary>
		/// 1/1000000
		/// </summary>
		public static double ToMega(double value) { return value / 1e6; }
		/// <summary>
		/// 1000000
		/// </summary>
		public static double FromMega(double value) { return value * 1e6; }

		/// <summary>
		/// 1/1000000000
		/// </summary>
		public static double ToGiga(double value) { return value / 1e9; }
		/// <summary>
		/// 1000000000
		/// </summary>
		public static double FromGiga(double value) { return value * 1e9; }

		/// <summary>
		/// 100倍
		/// </summary>
		public static double ToCenti(double value) { return value * 1e2; }
		/// <summary>
		/// 1/100
		/// </summary>
		public static double FromCenti(double value) { return value / 1e2; }

		#endregion

		#region " Milli-Nano "

		/// <summary>
		/// 1000倍
		/// </summary>
		public static double ToMilli(double value) { return value * 1e3; }
		/// <summary>
		/// 1/1000
		/// </summary>
		public static double FromMilli(double value) { return value / 1e3; }

		/// <summary>
		/// 1000000倍
		/// </summary>
		public static double ToMicro(double value) { return value * 1e6; }
		/// <summary>
		/// 1/1000000
		/// </summary>
		public static double FromMicro(double value) { return value / 1e6; }

		/// <summary>
		/// 1000000000倍
		/// </summary>
		public static double ToNano(double value) { return value * 1e9; }
		/// <summary>
		/// 1/1000000000
		/// </summary>
		public static double FromNano(double value) { return value / 1e9; }

		#endregion

		#endregion
	}
}

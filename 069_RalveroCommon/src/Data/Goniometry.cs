using System;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// 三角関数
	/// </summary>
	public class Goniometry
	{
		/// <summary>
		/// Array回転角度から、数学座標の回転角度に変換する。
		/// </summary>
		/// <param name="degB"></param>
		/// <returns></returns>
		public static double DegBToDegA(double degB)
		{
			// Angles of zero or more map to 90 - deg; negative ones to -90 + deg, so 30 gives 60
			// and -30 gives -120. The same formula is used in both directions.
			if (degB < 0)
			{
				return -90 + degB;
			}

			return 90 - degB;
		}

		/// <summary>
		/// 数学座標の回転角度から、Array回転角度に変換する。
		/// </summary>
		/// <param name="degA"></param>
		/// <returns></returns>
		public static double DegAToDegB(double degA)
		{
			// Mirror of DegBToDegA: 60 gives 30 and -120 gives -210, so a round trip through
			// negative angles does not return the start value.
			if (degA < 0)
			{
				return -90 + degA;
			}

			return 90 - degA;
		}


		/// <summary>
		/// 辺B、回転角度Aから、辺Aの長さを求める。
		/// </summary>
		/// <param name="lenB"></param>
		/// <param name="degA"></param>
		/// <returns></returns>
		public static double LenBDegAToLenA(double lenB, double degA)
		{
			return Math.Tan(DegToRad(degA)) * lenB;
		}

		/// <summary>
		/// 辺A、回転角度Aから、辺Bの長さを求める。
		/// </summary>
		/// <param name="lenA"></param>
		/// <param name="degA"></param>
		/// <returns></returns>
		public static double LenADegAToLenB(double lenA, double degA)
		{
			var tanDegA = Math.Tan(DegToRad(degA));
			if (DoubleMixIn.Nearly0(tanDegA))
			{
				// When tan is near zero the divisor becomes the smallest positive double, so the
				// result is a huge finite value instead of an infinity or NaN.
				tanDegA = double.Epsilon;  // -∞やNaNを避けるため
			}
			return lenA / tanDegA;
		}

		/// <summary>
		/// 辺A、回転角度Aから、辺Hの長さを求める。
		/// </summary>
		/// <param name="lenA"></param>
		/// <param name="degA"></param>
		/// <returns></returns>
		public static double LenADegAToLenH(double lenA, double degA)
		{
			var sinDegA = Math.Sin(DegToRad(degA));
			if (DoubleMixIn.Nearly0(sinDegA))
			{
				// Same guard as for tan: a sine near zero gives a huge finite length rather than
				// an infinity.
				sinDegA = double.Epsilon;  // -∞やNaNを避けるため
			}
			return lenA / sinDegA;
		}

		/// <summary>
		/// 辺A、回転角度Bから、辺Hの長さを求める。
		/// </summary>
		/// <param name="lenA"></param>
		/// <param name="degB"></param>
		/// <returns></returns>
		public static double LenADegBToLenH(double lenA, double degB)
		{
			return LenADegAToLenH(lenA, DegBToDegA(degB));
		}

		/// <summary>
		/// 辺A、回転角度Bから、辺Bの長さを求める。
		/// </summary>
		/// <param name="lenA"></param>
		/// <param name="degB"></param>
		/// <returns></returns>
		public static double LenADegBToLenB(double lenA, double degB)
		{
			return LenADegAToLenB(lenA, DegBToDegA(degB));
		}

		/// <summary>
		/// 辺H、回転角度Aから、辺Aの長さを求める。
		/// </summary>
		/// <param name="lenH"></param>
		/// <param name="degA"></param>
		/// <returns></returns>
		public static double LenHDegAToLenA(double lenH, double degA)
		{
			return Math.Sin(DegToRad(degA)) * lenH;
		}

		/// <summary>
		/// 辺B、回転角度Aから、辺Hの長さを求める。
		/// </summary>
		/// <param name="lenB"></param>
		/// <param name="degA"></param>
		/// <returns></returns>
		public static double LenBDegAToLenH(double lenB, double degA)
		{
			var cosDegA = Math.Cos(DegToRad(degA));
			if (DoubleMixIn.Nearly0(cosDegA))
			{
				// A cosine near zero (about 90 degrees) gives a huge finite length rather than an
				// infinity.
				cosDegA = double.Epsilon;  // -∞やNaNを避けるため
			}
			return lenB / cosDegA;
		}

		/// <summary>
		/// 辺H、回転角度Aから、辺Bの長さを求める。
		/// </summary>
		/// <param name="lenH"></param>
		/// <param name="degA"></param>
		/// <returns></returns>
		public static double LenHDegAToLenB(double lenH, double degA)
		{
			return Math.Cos(DegToRad(degA)) * lenH;
		}

		/// <summary>
		/// 辺Aおよび辺Bから、角度Aを求める。結果は、-90 &lt;= ResultVal &lt;= 90。
		/// </summary>
		/// <param name="lenA"></param>
		/// <param name="lenB"></param>
		/// <returns></returns>
		public static double LenABToDegA(double lenA, double lenB)
		{
			if (DoubleMixIn.Nearly0(lenB))
			{
				// A zero lenB means a vertical side: lenA of zero or more gives 90, a negative
				// lenA gives -90.
				if (lenA >= 0)
				{
					return 90;
				}
				else
				{
					return -90;
				}
			}

			return RadToDeg(Math.Atan(lenA / lenB));
		}

		/// <summary>
		/// Full-circle variant returning 0 &lt;= result &lt; 360; for example lenA = 1, lenB = -1
		/// gives -45 + 180 = 135.
		/// </summary>
		public static double LenABToDegA2(double lenA, double lenB)
		{
			if (DoubleMixIn.Nearly0(lenB))
			{
				// Both sides zero give 0, and lenB zero with negative lenA gives 270, so the
				// result stays in the 0..360 range.
				if (lenA == 0)
				{
					return 0;
				}
				else if (lenA >= 0)
				{
					return 90;
				}
				else
				{
					return 270;
				}
			}

			var result = RadToDeg(Math.Atan(lenA / lenB));
			// Atan covers only -90..90, so a negative lenB moves the angle into the left
			// half-plane.
			if (lenB < 0) result += 180;
			if (result >= 360) result -= 360;
			if (result < 0) result += 360;

			return result;
		}

		/// <summary>
		/// 辺Aおよび辺Bから、辺Hを求める。
		/// </summary>
		/// <param name="lenA"></param>
		/// <param name="lenB"></param>
		/// <returns></returns>
		public static double LenABToLenH(double lenA, double lenB)
		{
			return Math.Sqrt(Math.Pow(lenA, 2) + Math.Pow(lenB, 2));
		}

		/// <summary>
		/// 角度を、ラジアンに変換する。
		/// </summary>
		/// <param name="deg"></param>
		/// <returns></returns>
		public static double DegToRad(double deg)
		{
			return deg / (360.0) * 2.0 * Math.PI;
		}

		/// <summary>
		/// ラジアンを、角度に変換する。
		/// </summary>
		/// <param name="rad"></param>
		/// <returns></returns>
		public static double RadToDeg(double rad)
		{
			return rad * (360.0) / 2.0 / Math.PI;
		}

	}
}

/*
 * Extension methods for SizeF that do arithmetic, find the centre, apply a matrix transform,
 * compute area, deconstruct and test containment. Multiply and Divide scale both dimensions by one
 * factor. The containment checks build a rectangle anchored at the origin through ToRectF and pass
 * the test on to RectangleF.Contains.
 */
using System.Drawing;
using System.Drawing.Drawing2D;

namespace Ralvero.Common.Data {
	public static class SizeFMixIn {
		/// <summary>
		/// 掛け算
		/// </summary>
		/// <param name="size"></param>
		/// <param name="value"></param>
		/// <returns></returns>
		public static SizeF Multiply( this SizeF size, float value ) {
			return new(
				size.Width * value,
				size.Height * value
			);
		}
		/// <summary>
		/// 割り算
		/// </summary>
		/// <param name="size"></param>
		/// <param name="value"></param>
		/// <returns></returns>
		public static SizeF Divide( this SizeF size, float value ) {
			// A zero divisor gives infinite or NaN components, not an exception, because this is
			// float division.
			return new(
				size.Width / value,
				size.Height / value
			);
		}
		/// <summary>
		/// 中心を求める
		/// </summary>
		/// <param name="size"></param>
		/// <returns></returns>
		public static PointF GetCenter( this SizeF size ) {
			return new(
				size.Width / 2.0f,
				size.Height / 2.0f
			);
		}
		/// <summary>
		/// Converts the size to a point, applies the matrix through the point extension, and
		/// converts the result back, so both dimensions move as one coordinate pair.
		/// </summary>
		public static SizeF Transform( this SizeF size, Matrix mat ) {
			return size.ToPointF().Transform( mat ).ToSizeF();
		}
		/// <summary>
		/// 分解する
		/// </summary>
		/// <param name="size"></param>
		/// <param name="width"></param>
		/// <param name="height"></param>
		public static void Deconstruct( this SizeF size, out float width, out float height ) {
			width = size.Width;
			height = size.Height;
		}
		/// <summary>
		/// The product is formed in float and only then widened to double, so its precision is
		/// float's. For example, 3.5 by 2 gives 7.
		/// </summary>
		public static double Area( this SizeF size ) {
			return size.Width * size.Height;
		}
		public static SizeF ToOver( this SizeF size, SizeF size2 ) {
			return new(
				size.Width.ToOver( size2.Width ),
				size.Height.ToOver( size2.Height )
			);
		}
		/// <summary>
		/// The rectangle starts at the origin. A point is therefore inside when 0 &lt;= x &lt;
		/// Width and 0 &lt;= y &lt; Height: a 10x5 size holds (9.9, 4) but not (10, 0).
		/// </summary>
		public static RectangleF ToRectF( this SizeF size ) {
			return new( new Point( 0, 0 ), size );
		}
		public static bool Contains( this SizeF size, PointF pt ) {
			return size.ToRectF().Contains( pt );
		}
		public static bool Contains( this SizeF size, RectangleF rect ) {
			return size.ToRectF().Contains( rect );
		}
	}
}

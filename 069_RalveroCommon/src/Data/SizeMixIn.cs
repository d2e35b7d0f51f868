using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;

namespace Ralvero.Common.Data {
	public static class SizeMixIn {
		public static Size ChangeWidthHeight( this Size size ) {
			return new( size.Height, size.Width );
		}
		/// <summary>
		/// 差を求める
		/// </summary>
		/// <param name="size1"></param>
		/// <param name="size2"></param>
		/// <returns></returns>
		public static Size GetDif( this Size size1, Size size2 ) {
			return new(
				size1.Width - size2.Width,
				size1.Height - size2.Height
			);
		}
		/// <summary>
		/// 差を求める
		/// </summary>
		/// <param name="size1"></param>
		/// <param name="value"></param>
		/// <returns></returns>
		public static Size GetDif( this Size size1, int value ) {
			return size1.GetDif( new Size( value, value ) );
		}
		/// <summary>
		/// 和を求める
		/// </summary>
		/// <param name="size1"></param>
		/// <param name="size2"></param>
		/// <returns></returns>
		public static Size GetOffset( this Size size1, Size size2 ) {
			return new(
				size1.Width + size2.Width,
				size1.Height + size2.Height
			);
		}
		/// <summary>
		/// 和を求める
		/// </summary>
		/// <param name="size1"></param>
		/// <param name="value"></param>
		/// <returns></returns>
		public static Size GetOffset( this Size size1, int value ) {
			return size1.GetOffset( new Size( value, value ) );
		}
		/// <summary>
		/// 絶対値を求める
		/// </summary>
		/// <param name="size"></param>
		/// <returns></returns>
		public static Size GetAbs( this Size size ) {
			return new( Math.Abs( size.Width ), Math.Abs( size.Height ) );
		}
		/// <summary>
		/// 掛け算
		/// </summary>
		/// <param name="size"></param>
		/// <param name="value"></param>
		/// <returns></returns>
		public static Size Multiply( this Size size, float value ) {
			// Scales in floating point, then rounds each side, so 3 by 5 times 0.5 gives 2 by 2.
			return Size.Round( ( (SizeF)size ).Multiply( value ) );
		}
		/// <summary>
		/// 割り算
		/// </summary>
		/// <param name="size"></param>
		/// <param name="value"></param>
		/// <returns></returns>
		public static Size Divide( this Size size, float value ) {
			// Dividing by zero gives infinity, which the rounding step cannot turn into an int.
			return Size.Round( ( (SizeF)size ).Divide( value ) );
		}
		/// <summary>
		/// サイズからRectangleを作る
		/// </summary>
		/// <param name="size"></param>
		/// <returns></returns>
		public static Rectangle ToRect( this Size size ) {
			return new( new Point( 0, 0 ), size );
		}
		/// <summary>
		/// 中心を求める
		/// </summary>
		/// <param name="size"></param>
		/// <returns></returns>
		public static Point GetCenter( this Size size ) {
			// Integer division drops the remainder, so a 5 by 7 size gives a centre of 2, 3.
			return new(
				size.Width / 2,
				size.Height / 2
			);
		}
		public static Point ToPoint( this Size size ) {
			return (Point)size;
		}
		public static Size Transform( this Size size, Matrix mat ) {
			// The size is treated as a point, so the matrix translation is applied as well as
			// scaling and rotation.
			return (Size)size.ToPoint().Transform( mat );
		}
		/// <summary>
		/// 分解する
		/// </summary>
		/// <param name="size"></param>
		/// <param name="width"></param>
		/// <param name="height"></param>
		public static void Deconstruct( this Size size, out int width, out int height ) {
			width = size.Width;
			height = size.Height;
		}
		public static Size ToOver( this Size size, Size size2 ) {
			return new(
				size.Width.ToOver( size2.Width ),
				size.Height.ToOver( size2.Height )
			);
		}
		public static double Area( this Size size ) {
			// Widened to double before multiplying, so a large width and height do not overflow.
			return (double)size.Width * size.Height;
		}
		public static bool Contains( this Size size, PointF pt ) {
			// Tests against a rectangle anchored at the origin with the same width and height.
			return size.ToRect().ToRectF().Contains( pt );
		}
		public static bool Contains( this Size size, RectangleF rect ) {
			return size.ToRect().ToRectF().Contains( rect );
		}
		/// <summary>
		/// Yields every point row by row; a zero or negative side yields nothing.
		/// </summary>
		public static IEnumerable<Point> GetPoints( this Size size ) {
			for( int y = 0; y < size.Height; y++ ) {
				for( int x = 0; x < size.Width; x++ ) {
					yield return new( x, y );
				}
			}
		}
	}
}

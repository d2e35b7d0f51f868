using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace Ralvero.Common.Data
{
	public static class Array2dMixIn
	{
		/// <summary>
		/// このインスタンスのコピーを List とした戻り値を返す。
		/// </summary>
		public static List<T> ToList<T>(this T[,] array)
		{
			var dst = new List<T>(array.TotalCount());

			foreach (var pt in array.Indexes())
			{
				dst.Add(array[pt.X, pt.Y]);
			}

			return dst;
		}

		/// <summary>
		/// このインスタンスのコピーを配列とした戻り値を返す。
		/// </summary>
		public static T[,] ToArray<T>(this T[,] array)
		{
			var dst = new T[array.GetLength(0), array.GetLength(1)];

			foreach (var index in array.Indexes())
			{
				dst[index.X, index.Y] = array[index.X, index.Y];
			}

			return dst;
		}

		/// <summary>
		/// 写像元リストの各値をラムダ式により配列化した値を返す。
		/// </summary>
		public static TResult[,] ToArray<T, TResult>(this T[,] array, Func<T, TResult> action)
		{
			var rtn = new TResult[array.GetLength(0), array.GetLength(1)];

			foreach (var index in array.Indexes())
			{
				rtn[index.X, index.Y] = action(array[index.X, index.Y]);
			}

			return rtn;
		}

		/// <summary>
		/// 指定値が配列のインデックスの範囲に収まっていればTrueを返す
		/// </summary>
		public static bool ContainsIndex<T>(this T[,] array, int index0, int index1)
		{
			return index0.IsBetween(0, array.GetLength(0) - 1) && index1.IsBetween(0, array.GetLength(1) - 1);
		}

		/// <summary>
		/// 指定値が配列のインデックスの範囲に収まっていればTrueを返す
		/// </summary>
		public static bool ContainsIndex<T>(this T[,] array, Point index)
		{
			return array.ContainsIndex(index.X, index.Y);
		}

		/// <summary>
		/// 全インデックスを列挙する。
		/// </summary>
		public static IEnumerable<Point> Indexes<T>(this T[,] array)
		{
			// Item1 runs over dimension 1 and becomes Y, Item2 over dimension 0 and becomes X; the
			// list is built in full each call.
			return array.GetLength(1).Times().Product(array.GetLength(0).Times()).ToList(x => new Point(x.Item2, x.Item1));
		}

		#region 汎用的ではないが、利便性から定められているメソッド

		/// <summary>
		/// 各次元の要素数を返す。
		/// </summary>
		public static Point Count<T>(this T[,] array)
		{
			return new Point(array.GetLength(0), array.GetLength(1));
		}

		/// <summary>
		/// 全要素数を返す。
		/// </summary>
		public static int TotalCount<T>(this T[,] array)
		{
			return array.GetLength(0) * array.GetLength(1);
		}

		/// <summary>
		/// 何らかの値を含んでいたらTrue
		/// </summary>
		public static bool Any<T>(this T[,] array)
		{
			return 1 <= array.TotalCount();
		}

		/// <summary>
		/// インデックスと値のペアを列挙する。
		/// </summary>
		public static IEnumerable<KeyValuePair<Point, T>> IndexValuePairs<T>(this T[,] array)
		{
			return array.Indexes().Select(pt => KeyValuePair.New(pt, array[pt.X, pt.Y]));
		}

		/// <summary>
		/// 指定インデックスの値を取得する。
		/// </summary>
		public static T Get<T>(this T[,] array, Point index)
		{
			// Out of range returns default(T) rather than throwing.
			if (false == array.ContainsIndex(index))
				return default(T);
			return array[index.X, index.Y];
		}

		/// <summary>
		/// 指定インデックスに値を書き込む。
		/// </summary>
		public static void Set<T>(this T[,] array, Point index, T value)
		{
			// Writes outside the bounds are silently ignored.
			if (array.ContainsIndex(index))
				array[index.X, index.Y] = value;
		}

		/// <summary>
		/// 全てのインデックスに値を書き込む。
		/// </summary>
		public static void SetAll<T>(this T[,] array, T value)
		{
			foreach (var pt in array.Indexes())
				array[pt.X, pt.Y] = value;
		}

		/// <summary>
		/// ２次元配列を転置する。
		/// </summary>
		public static T[,] Transpose<T>(this T[,] array)
		{
			// The sizes swap, so a 3x5 array becomes 5x3.
			var rtn = new T[array.GetLength(1), array.GetLength(0)];

			foreach (var pt in array.Indexes())
			{
				rtn[pt.Y, pt.X] = array[pt.X, pt.Y];
			}

			return rtn;
		}

		/// <summary>
		/// 指定したXY順で配列領域をコピーした配列を返す。
		/// </summary>
		public static T[,] Crop<T>(this T[,] array, Point location, Size size)
		{
			// No bounds check; location plus size must stay inside the source.
			var rtn = new T[size.Width, size.Height];

			for (int y = 0; y < size.Height; y++)
			{
				for (int x = 0; x < size.Width; x++)
				{
					rtn[x, y] = array[location.X + x, location.Y + y];
				}
			}

			return rtn;
		}
		#endregion
	}
}

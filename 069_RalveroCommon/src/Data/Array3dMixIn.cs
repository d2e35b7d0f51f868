using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace Ralvero.Common.Data
{
	public static class Array3dMixIn
	{
		/// <summary>
		/// このインスタンスのコピーを List とした戻り値を返す。
		/// </summary>
		public static List<T> ToList<T>(this T[,,] array)
		{
			// Capacity is preset from the element count.
			var dst = new List<T>(array.TotalCount());

			foreach (var pt in array.Indexes())
			{
				dst.Add(array[pt.X, pt.Y, pt.Z]);
			}

			return dst;
		}

		/// <summary>
		/// このインスタンスのコピーを配列とした戻り値を返す。
		/// </summary>
		public static T[,,] ToArray<T>(this T[,,] array)
		{
			// Copies element by element into a new array of the same shape.
			var dst = new T[array.GetLength(0), array.GetLength(1), array.GetLength(2)];

			foreach (var pt in array.Indexes())
			{
				dst[pt.X, pt.Y, pt.Z] = array[pt.X, pt.Y, pt.Z];
			}

			return dst;
		}

		/// <summary>
		/// 写像元リストの各値をラムダ式により配列化した値を返す。
		/// </summary>
		public static TResult[,,] ToArray<T, TResult>(this T[,,] array, Func<T, TResult> action)
		{
			var rtn = new TResult[array.GetLength(0), array.GetLength(1), array.GetLength(2)];

			foreach (var idx in array.Indexes())
			{
				rtn[idx.X, idx.Y, idx.Z] = action(array[idx.X, idx.Y, idx.Z]);
			}

			return rtn;
		}

		/// <summary>
		/// 指定値が配列のインデックスの範囲に収まっていればTrueを返す
		/// </summary>
		public static bool ContainsIndex<T>(this T[,,] array, int index0, int index1, int index2)
		{
			// Each index is checked against 0..length-1 of its own dimension.
			return
				index0.IsBetween(0, array.GetLength(0) - 1) &&
				index1.IsBetween(0, array.GetLength(1) - 1) &&
				index2.IsBetween(0, array.GetLength(2) - 1);
		}

		/// <summary>
		/// 指定値が配列のインデックスの範囲に収まっていればTrueを返す
		/// </summary>
		public static bool ContainsIndex<T>(this T[,,] array, Point3DI index)
		{
			return array.ContainsIndex(index.X, index.Y, index.Z);
		}

		/// <summary>
		/// 全インデックスを列挙する。
		/// </summary>
		public static IEnumerable<Point3DI> Indexes<T>(this T[,,] array)
		{
			int cx = array.GetLength(0);
			int cy = array.GetLength(1);
			int cz = array.GetLength(2);

			// X varies fastest, then Y, then Z; ToList and IndexValuePairs follow this order.
			for (int z = 0; z < cz; z++)
				for (int y = 0; y < cy; y++)
					for (int x = 0; x < cx; x++)
						yield return new Point3DI(x, y, z);
		}

		#region 汎用的ではないが、利便性から定められているメソッド

		/// <summary>
		/// 各次元の要素数を返す。
		/// </summary>
		public static Point3DI Count<T>(this T[,,] array)
		{
			return new Point3DI(array.GetLength(0), array.GetLength(1), array.GetLength(2));
		}

		/// <summary>
		/// 全要素数を返す。
		/// </summary>
		public static int TotalCount<T>(this T[,,] array)
		{
			// The product can overflow int for very large arrays.
			return array.GetLength(0) * array.GetLength(1) * array.GetLength(2);
		}

		/// <summary>
		/// 何らかの値を含んでいたらTrue
		/// </summary>
		public static bool Any<T>(this T[,,] array)
		{
			return 1 <= array.TotalCount();
		}

		/// <summary>
		/// インデックスと値のペアを列挙する。
		/// </summary>
		public static IEnumerable<KeyValuePair<Point3DI, T>> IndexValuePairs<T>(this T[,,] array)
		{
			return array.Indexes().Select(pt => KeyValuePair.New(pt, array[pt.X, pt.Y, pt.Z]));
		}

		/// <summary>
		/// 指定インデックスの値を取得する。
		/// </summary>
		public static T Get<T>(this T[,,] array, Point3DI index)
		{
			// An out-of-range index gives default(T) instead of an exception.
			if (false == array.ContainsIndex(index))
				return default(T);
			return array[index.X, index.Y, index.Z];
		}

		/// <summary>
		/// 指定インデックスの値を取得する。
		/// </summary>
		public static T[] Get<T>(this T[,,] array, Point index)
		{
			// Returns the Z column at (X, Y); an out-of-range point throws.
			return array.GetLength(2).Times().ToArray(z => array[index.X, index.Y, z]);
		}

		/// <summary>
		/// 指定インデックスに値を書き込む。
		/// </summary>
		public static void Set<T>(this T[,,] array, Point3DI index, T value)
		{
			// Writes outside the bounds are silently ignored.
			if (array.ContainsIndex(index))
				array[index.X, index.Y, index.Z] = value;
		}

		/// <summary>
		/// 指定インデックスに値を書き込む。
		/// </summary>
		public static void Set<T>(this T[,,] array, Point index, T[] value)
		{
			// value needs at least GetLength(2) items, otherwise this throws.
			for (int z = 0; z < array.GetLength(2); z++)
				array[index.X, index.Y, z] = value[z];
		}

		/// <summary>
		/// 全てのインデックスに値を書き込む。
		/// </summary>
		public static void SetAll<T>(this T[,,] array, T value)
		{
			foreach (var pt in array.Indexes())
				array[pt.X, pt.Y, pt.Z] = value;
		}

		/// <summary>
		/// 全てのインデックスに値を書き込む。
		/// </summary>
		public static void SetAll<T>(this T[,,] array, T[] value)
		{
			// Each Z layer is filled with value[z]; value needs one item per Z layer.
			foreach (var pt in array.Indexes())
				array[pt.X, pt.Y, pt.Z] = value[pt.Z];
		}

		/// <summary>
		/// ３次元配列の軸を入れ替える。
		/// </summary>
		public static T[,,] Transpose<T>(this T[,,] array, int axis0, int axis1, int axis2)
		{
			var size = array.Count();
			// The result's dimension i takes the size of source axis axisI; e.g. (2,0,1) on a
			// 4x5x6 array gives 6x4x5.
			var rtn = new T[size[axis0], size[axis1], size[axis2]];

			foreach (var pt in array.Indexes())
				rtn[pt[axis0], pt[axis1], pt[axis2]] = array[pt.X, pt.Y, pt.Z];

			return rtn;
		}

		/// <summary>
		/// 指定したXY順で配列領域をコピーした配列を返す。
		/// </summary>
		public static T[,,] Crop<T>(this T[,,] array, Point location, Size size)
		{
			// No bounds check; a region beyond the source throws IndexOutOfRangeException.
			int cz = array.GetLength(2);
			var rtn = new T[size.Width, size.Height, cz];

			for (int z = 0; z < cz; z++)
			{
				for (int y = 0; y < size.Height; y++)
				{
					for (int x = 0; x < size.Width; x++)
					{
						rtn[x, y, z] = array[location.X + x, location.Y + y, z];
					}
				}
			}

			return rtn;
		}
		#endregion
	}
}

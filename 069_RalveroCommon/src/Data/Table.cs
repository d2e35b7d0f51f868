/*
 * A dictionary keyed by Point that adds X,Y integer overloads for adding, indexing and lookup,
 * each wrapping the pair in a new Point, so one cell holds at most one value. The other helpers
 * scan every entry to get the key bounding box, the nearest key, a shifted copy or a
 * line-per-entry text dump.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// テーブル(二次元配列)
	/// 1つのキーに1つだけアイテムが登録される。
	/// </summary>
	/// <typeparam name="T"></typeparam>
	public class Table<T> : Dictionary<Point, T>
	{
		#region " コンストラクタ "

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public Table() { }

		/// <summary>
		/// コピーコンストラクタ
		/// </summary>
		/// <param name="table"></param>
		public Table(Table<T> table) : base(table) { }

		#endregion

		#region " アイテム追加 "

		/// <summary>
		/// アイテムを追加する
		/// </summary>
		public void Add(int keyX, int keyY, T value)
		{
			// Dictionary.Add throws ArgumentException when the cell already holds a value; the X,Y
			// indexer overwrites instead.
			Add(new Point(keyX, keyY), value);
		}

		#endregion

		#region " インデクサ "

		/// <summary>
		/// インデックスアクセス
		/// </summary>
		public T this[int keyX, int keyY]
		{
			get { return this[new Point(keyX, keyY)]; }
			set { this[new Point(keyX, keyY)] = value; }
		}

		#endregion
		
		#region " 文字列化 "

		/// <summary>
		/// 文字列化
		/// </summary>
		public new string ToString()
		{
			// Declared with new, so this text is produced only when the call goes through a
			// Table<T> reference, not through object or Dictionary.
			List<string> strs = new List<string>();

			foreach (KeyValuePair<Point, T> item in this)
			{
				// Each entry becomes "X,Y,value" in dictionary enumeration order; a null value
				// throws because ToString is called on it.
				strs.Add($"{item.Key.X},{item.Key.Y},{item.Value.ToString()}");
			}

			return string.Join("\r\n", strs.ToArray());
		}

		#endregion

		#region " 最小・最大 "

		/// <summary>
		/// Keyの最小値と最大値を取得する
		/// </summary>
		public void GetMinMaxKey(out Point minKey, out Point maxKey)
		{
			// With no keys, both outputs stay at (0,0).
			minKey = new Point();
			maxKey = new Point();
			bool first = true;

			foreach (var item in this.Keys)
			{
				if (first)
				{
					// Seeding from the first key keeps the origin out of the box; for example,
					// keys (2,3) and (5,1) give min (2,1) and max (5,3).
					minKey = item;
					maxKey = item;
					first = false;
				}

				minKey.X = Math.Min(minKey.X, item.X);
				minKey.Y = Math.Min(minKey.Y, item.Y);
				maxKey.X = Math.Max(maxKey.X, item.X);
				maxKey.Y = Math.Max(maxKey.Y, item.Y);
			}
		}

		#endregion

		#region " 指定点付近 "

		/// <summary>
		/// 一番近いKeyを取得する
		/// </summary>
		public Point GetNearKey(Point key)
		{
			double min = 0;
			Point result = new Point();
			bool first = true;

			foreach (var item in this.Keys)
			{
				// Only a strictly smaller distance replaces the result, so ties keep the key that
				// was enumerated first; with no keys the result is (0,0).
				double dist = PointMixIn.GetDistance(key, item);

				if (first || dist < min)
				{
					min = dist;
					result = item;
					first = false;
				}
			}
			return result;
		}

		#endregion

		#region " オフセット "

		/// <summary>
		/// X,Y座標に指定した値を加算した値を取得する
		/// </summary>
		/// <param name="offset"></param>
		/// <returns></returns>
		public Table<T> AddXyOffset(Point offset)
		{
			Table<T> ret = new Table<T>();

			foreach (var item in this)
			{
				// Every key moves by the same offset, so the Add calls here cannot collide.
				ret.Add(item.Key.X + offset.X, item.Key.Y + offset.Y, item.Value);
			}

			return ret;
		}

		#endregion

		#region " キー存在チェック "

		/// <summary>
		/// キーが存在するか確認する
		/// </summary>
		public bool ContainsKey(int keyX, int keyY)
		{
			return base.ContainsKey(new Point(keyX, keyY));
		}

		#endregion
	}
}

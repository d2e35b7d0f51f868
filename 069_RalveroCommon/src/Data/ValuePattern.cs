/*
 * Parses a comma-separated list of integers, ranges and stepped ranges, such as "1, 5-7, 10-20/5",
 * into a read-only list of values. Parse runs once, from the constructor. Each part is tried as a
 * single number, then a range, then a range with a step. One bad part leaves Values empty, so
 * Valid reports failure. Duplicates are removed and the result sorted when the two flags allow it.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// 値パターン
	/// </summary>
	public class ValuePattern
	{
		/// <summary>
		/// 文字
		/// </summary>
		public string Text { get; }

		/// <summary>
		/// 値
		/// </summary>
		public ReadOnlyCollection<int> Values { get; private set; }

		/// <summary>
		/// 重複文字を削除する
		/// </summary>
		public bool CanRemoveOverlap { get; }

		/// <summary>
		/// 昇順に並び替える
		/// </summary>
		public bool CanSort { get; }

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public ValuePattern() : this("", true, true) { }

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public ValuePattern(string text, bool canRemoveOverlap = true, bool canSort = true)
		{
			this.Text = text;
			this.CanRemoveOverlap = canRemoveOverlap;
			this.CanSort = canSort;
			this.Parse();
		}

		private void Parse()
		{
			List<int> values = new List<int>();
			// Values starts empty, so a null text or any failed part leaves an empty list.
			this.Values = new List<int>().AsReadOnly();

			if (this.Text == null)
			{
				return;
			}

			string[] parts = this.Text.Split(',');
			foreach (string part in parts)
			{
				if (!this.TryPartToValues(part, out List<int> partValues))
				{
					// One part that cannot be parsed abandons the whole text, including values
					// already parsed from earlier parts.
					return;
				}

				values.AddRange(partValues);
			}

			if (this.CanRemoveOverlap)
			{
				values = values.RemoveOverlap();
			}

			if (this.CanSort)
			{
				values.Sort();
			}
			this.Values = values.AsReadOnly();
			return;
		}

		/// <summary>
		/// 文字から数値一覧に変換する
		/// </summary>
		/// <param name="part">文字</param>
		/// <param name="values">数値一覧</param>
		/// <returns></returns>
		private bool TryPartToValues(string part, out List<int> values)
		{
			values = new List<int>();

			// Spaces around each number are allowed and a number may carry a leading minus. The
			// odd groups hold the signed numbers and the even groups only their signs.
			var m = part.Match(@"^ *((|-)[0-9]+) *$");
			if (m.Success)
			{
				if (m.Groups.Count != 3)
				{
					return false;
				}

				if (!m.Groups[1].Value.IsInt())
				{
					return false;
				}
				values.Add(m.Groups[1].Value.ToInt());
				return true;
			}

			// In "a-b" the separator minus is told apart from a sign by its position, so "-3--1"
			// reads as -3 to -1 with step 1.
			m = part.Match(@"^ *((|-)[0-9]+) *- *((|-)[0-9]+) *$");
			if (m.Success)
			{
				if (m.Groups.Count != 5)
				{
					return false;
				}

				if (!m.Groups[1].Value.IsInt())
				{
					return false;
				}
				if (!m.Groups[3].Value.IsInt())
				{
					return false;
				}
				values = this.CreateRangeValues(
					m.Groups[1].Value.ToInt(), m.Groups[3].Value.ToInt(), 1);
				return true;
			}

			// In "a-b/c", c is the step.
			m = part.Match(@"^ *((|-)[0-9]+) *- *((|-)[0-9]+) */ *((|-)[0-9]+) *$");
			if (m.Success)
			{
				if (m.Groups.Count != 7)
				{
					return false;
				}

				if (!m.Groups[1].Value.IsInt())
				{
					return false;
				}
				if (!m.Groups[3].Value.IsInt())
				{
					return false;
				}
				if (!m.Groups[5].Value.IsInt())
				{
					return false;
				}
				values = this.CreateRangeValues(
					m.Groups[1].Value.ToInt(), m.Groups[3].Value.ToInt(), m.Groups[5].Value.ToInt());
				return true;
			}

			return false;
		}

		/// <summary>
		/// 範囲指定値を作る
		/// </summary>
		private List<int> CreateRangeValues(int min, int max, int step)
		{
			// Ascending or equal bounds go straight to Range with the given step.
			if (max >= min)
			{
				Range<int> range = Range.New(min, max, step);
				return range.GetValues();
			}
			else
			{
				// A descending range is built ascending from a lower bound aligned to min and then
				// reversed, so its values start at min.
				int offset = step == 0 ? 0 : (int)(((long)min - max) % step);
				// The long cast keeps min - max from overflowing for extreme bounds. Example: min
				// 10, max 1, step 4 gives offset (10 - 1) % 4 = 1. Range then gets bounds 2 and
				// 10, which differ by a multiple of 4.
				return Range.New(max + offset, min, step).GetValues().AsEnumerable().Reverse().ToList();
			}
		}

		/// <summary>
		/// 解析に成功しているかどうか
		/// </summary>
		public bool Valid()
		{
			// Empty means failure, so the default empty text is invalid as well.
			return this.Values.Any();
		}
	}
}

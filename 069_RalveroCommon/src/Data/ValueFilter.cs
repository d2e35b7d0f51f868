using System;
using System.Collections.ObjectModel;
using System.Linq;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// 値フィルター
	/// </summary>
	public class ValueFilter
	{
		/// <summary>
		/// パターン
		/// </summary>
		private ValuePattern Pattern { get; }

		/// <summary>
		/// 値
		/// </summary>
		public ReadOnlyCollection<int> Values => this.Pattern.Values;

		/// <summary>
		/// 文字
		/// </summary>
		public string Text => this.Pattern.Text;

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public ValueFilter() : this("") { }

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public ValueFilter(string text)
		{
			// Duplicates are always removed and the values sorted, so IsMatch checks membership in
			// a sorted, distinct list.
			this.Pattern = new ValuePattern(text, true, true);
		}

		/// <summary>
		/// 解析に成功したかどうか
		/// </summary>
		public bool Valid()
		{
			// False for empty text or any part that fails to parse.
			return this.Pattern.Valid();
		}

		/// <summary>
		/// 一致したかどうか
		/// </summary>
		public bool IsMatch(int value)
		{
			// This is a linear search. A failed parse has no values, so nothing ever matches.
			return this.Values.Contains(value);
		}
	}
}

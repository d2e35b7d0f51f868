using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// 日付の範囲。
	/// ドキュメントの日時指定で使用する。
	/// </summary>
	public class DateTimeRange : IDateTimeRange
	{
		/// <summary>
		/// 開始日。
		/// </summary>
		public DateTime BeginDate { get; set; }

		/// <summary>
		/// 終了日。
		/// </summary>
		public DateTime EndDate { get; set; }

		/// <summary>
		/// <see cref="DateTimeRange"/>クラスのインスタンスを初期化する。
		/// </summary>
		public DateTimeRange() { }

		/// <summary>
		/// <see cref="BeginDate"/>,<see cref="EndDate"/>から<see cref="DateTimeRange"/>クラスのインスタンスを初期化する。
		/// </summary>
		/// <param name="beginDate">開始日。</param>
		/// <param name="endDate">終了日。</param>
		public DateTimeRange(DateTime beginDate, DateTime endDate)
		{
			this.BeginDate = beginDate;
			this.EndDate = endDate;
		}

		/// <summary>
		/// ソースの<see cref="IDateTimeRange"/>インスタンスから<see cref="DateTimeRange"/>クラスのインスタンスを初期化する。
		/// </summary>
		/// <param name="src">ソースの<see cref="IDateTimeRange"/>インスタンス。</param>
		public DateTimeRange(IDateTimeRange src)
		{
			this.CopyFrom(src);
		}

		/// <summary>
		/// クローンを作成する。
		/// </summary>
		/// <returns>戻り値は、クローンの<see cref="DateTimeRange"/>インスタンス。</returns>
		public DateTimeRange Clone()
		{
			return new DateTimeRange(this);
		}

		/// <summary>
		/// ソースの<see cref="IDateTimeRange"/>インスタンスからコピーする。
		/// </summary>
		/// <param name="src">ソースの<see cref="IDateTimeRange"/>インスタンス。</param>
		public void CopyFrom(IDateTimeRange src)
		{
			this.BeginDate = src.BeginDate;
			this.EndDate = src.EndDate;
		}
	}

	/// <summary>
	/// <see cref="IDateTimeRange"/>クラスの拡張メソッド
	/// </summary>
	public static class IDateTimeRangeMixIn
	{
		/// <summary>
		/// 日時の長さを取得する。
		/// </summary>
		/// <returns>戻り値は、日時の長さ。</returns>
		public static System.TimeSpan Span(this IDateTimeRange value)
		{
			return value.EndDate - value.BeginDate;
		}

		/// <summary>
		/// 日時の中間時刻を取得する。
		/// </summary>
		/// <returns>戻り値は、日時の中間時刻。</returns>
		public static System.DateTime CenterDate(this IDateTimeRange value)
		{
			// Half of the span is added in seconds, so the midpoint of 10:00 to 10:01 is 10:00:30.
			return value.BeginDate.AddSeconds(value.Span().TotalSeconds / 2.0);
		}

		/// <summary>
		/// 日付の範囲の文字列を取得する。
		/// </summary>
		/// <returns>戻り値は、日付の範囲の文字列。</returns>
		public static string DateRangeStr(this IDateTimeRange value)
		{
			return "{0} - {1}".FormatStr(value.BeginDate.ToYYMMDD_HHMMSS(false), value.EndDate.ToYYMMDD_HHMMSS(false));
		}

		#region コレクション拡張

		/// <summary>
		/// 開始日時を取得する。
		/// </summary>
		/// <typeparam name="TDateTimeRange">範囲の型。<see cref="IDateTimeRange"/>を継承しないとならない。</typeparam>
		/// <remarks>index0 の<see cref="IDateTimeRange"/>の<see cref="IDateTimeRange.BeginDate"/>を拾っている。</remarks>
		/// <returns>戻り値は、範囲のコレクションの開始日時。</returns>
		public static DateTime BeginDate<TDateTimeRange>(this IList<TDateTimeRange> items) where TDateTimeRange : IDateTimeRange
		{
			// A null or empty list gives default(DateTime); the list is assumed to be sorted, so
			// the first item holds the begin date.
			if (items == null) return default(DateTime); ;
			if (items.Any().Not()) return default(DateTime); ;
			return items.First().BeginDate;
		}

		/// <summary>
		/// 終了日時を取得する。
		/// </summary>
		/// <typeparam name="TDateTimeRange">範囲の型。<see cref="IDateTimeRange"/>を継承しないとならない。</typeparam>
		/// <remarks>最後のindexの<see cref="IDateTimeRange"/>の<see cref="IDateTimeRange.EndDate"/>を拾っている。</remarks>
		/// <returns>戻り値は、範囲のコレクションの終了日時。</returns>
		public static DateTime EndDate<TDateTimeRange>(this IList<TDateTimeRange> items) where TDateTimeRange : IDateTimeRange
		{
			// A null or empty list gives default(DateTime); the last item is taken to hold the end
			// date.
			if (items == null) return default(DateTime); ;
			if (items.Any().Not()) return default(DateTime); ;
			return items.Last().EndDate;
		}

		/// <summary>
		/// 範囲のコレクションの長さを取得する。
		/// </summary>
		/// <typeparam name="TDateTimeRange">範囲の型。<see cref="IDateTimeRange"/>を継承しないとならない。</typeparam>
		/// <remarks>開始日時は最初のindexの<see cref="IDateTimeRange"/>の<see cref="IDateTimeRange.BeginDate"/>を拾っている。<br />終了日時は最後のindexの<see cref="IDateTimeRange"/>の<see cref="IDateTimeRange.EndDate"/>を拾っている。</remarks>
		/// <returns>戻り値は、<see cref="TimeSpan"/>の値。</returns>
		public static System.TimeSpan Span<TDateTimeRange>(this IList<TDateTimeRange> items) where TDateTimeRange : IDateTimeRange
		{
			// Measured from the first begin to the last end, so gaps between items are included,
			// unlike SumSpan.
			return items.EndDate() - items.BeginDate();
		}

		/// <summary>
		/// <see cref="IDateTimeRange"/>の長さの合計を取得する。
		/// </summary>
		/// <typeparam name="TDateTimeRange">範囲の型。<see cref="IDateTimeRange"/>を継承しないとならない。</typeparam>
		/// <returns>戻り値は、範囲のコレクションの長さの合計。</returns>
		public static TimeSpan SumSpan<TDateTimeRange>(this IEnumerable<TDateTimeRange> items) where TDateTimeRange : IDateTimeRange
		{
			return items.Sum((x) => x.Span());
		}

		#endregion

		#region 要素と項目の判定

		/// <summary>
		/// 指定時刻が、指定範囲に含まれているかを判定する。
		/// </summary>
		/// <param name="value">指定時刻。<see cref="DateTime"/>。</param>
		/// <returns>指定時刻が、指定範囲に含まれていればtrueを返す。</returns>
		public static bool ContainsDate(this IDateTimeRange range, DateTime value)
		{
			// Both ends are inclusive.
			if (value < range.BeginDate) return false;
			if (value > range.EndDate) return false;
			return true;
		}

		/// <summary>
		/// 範囲が交差しているか判定する
		/// </summary>
		/// <param name="targetRange">範囲。</param>
		/// <remarks>端の日時が同じ場合も、交差していると判定する。</remarks>
		/// <returns>戻り値は、交差判定。</returns>
		public static bool IsIntersecting(this IDateTimeRange range, IDateTimeRange targetRange)
		{
			// Checking ends in both directions also catches one range lying fully inside the
			// other; touching ends count as intersecting.
			if (range.ContainsDate(targetRange.BeginDate)) return true;
			if (range.ContainsDate(targetRange.EndDate)) return true;
			if (targetRange.ContainsDate(range.BeginDate)) return true;
			if (targetRange.ContainsDate(range.EndDate)) return true;
			return false;
		}

		/// <summary>
		/// 範囲の交差かを判定し、交差していたら、その範囲を戻り値で返す。
		/// </summary>
		/// <param name="targetRange">範囲。</param>
		/// <remarks>端の日時が同じ場合も、交差していると判定する。</remarks>
		/// <returns>戻り値は、交差した範囲。交差していなければnull。</returns>
		public static DateTimeRange Intersect(this IDateTimeRange range, IDateTimeRange targetRange)
		{
			if (range.IsIntersecting(targetRange).Not()) return null;
			// The intersection runs from the later of the two begins to the earlier of the two
			// ends.
			return new DateTimeRange(range.BeginDate.ToOver(targetRange.BeginDate), range.EndDate.ToUnder(targetRange.EndDate));
		}

		/// <summary>
		/// 範囲を結合し、結合した範囲を戻り値で返す。
		/// </summary>
		/// <param name="targetRange">範囲。</param>
		/// <returns>戻り値は、結合した範囲の開始時間、終了時間。</returns>
		public static DateTimeRange Union(this IDateTimeRange range, IDateTimeRange targetRange)
		{
			// The union spans any gap between ranges that do not overlap.
			return new DateTimeRange(range.BeginDate.ToUnder(targetRange.BeginDate), range.EndDate.ToOver(targetRange.EndDate));
		}

		#endregion

		#region 要素を取得

		/// <summary>
		/// 指定時刻が含まれている要素を二分探索で取得する。
		/// </summary>
		/// <typeparam name="TDateTimeRange">範囲の型。<see cref="IDateTimeRange"/>を継承しないとならない。</typeparam>
		/// <param name="items">範囲のコレクション。</param>
		/// <param name="date">日時</param>
		/// <returns>戻り値は、要素の結果</returns>
		public static TDateTimeRange FindByBinarySearch<TDateTimeRange>(this List<TDateTimeRange> items, System.DateTime date) where TDateTimeRange : IDateTimeRange
		{
			// The result is default when nothing is found, since a negative index goes to
			// ValueOrDefault.
			if (items == null) return default(TDateTimeRange);

			var findedIndex = items.BinarySearch(date);
			return items.ValueOrDefault(findedIndex);
		}

		/// <summary>
		/// 指定時刻が含まれている要素のインデックスを二分探索で取得する。
		/// </summary>
		/// <typeparam name="TDateTimeRange">範囲の型。<see cref="IDateTimeRange"/>を継承しないとならない。</typeparam>
		/// <param name="items">範囲のコレクション。</param>
		/// <param name="date">日時</param>
		/// <returns>要素が含まれていた場合はその要素のインデックスを、含まれていなかった場合は負の値を返す</returns>
		public static int BinarySearch<TDateTimeRange>(this List<TDateTimeRange> items, System.DateTime date) where TDateTimeRange : IDateTimeRange
		{
			if (items == null) return -1;

			// The comparer returns 0 for a range containing the date, otherwise it orders by
			// BeginDate; the list must be sorted and not overlapping for the search to be valid.
			return items.BinarySearch(span =>
			{
				if (span.ContainsDate(date)) return 0;
				return span.BeginDate.CompareTo(date);
			});
		}

		/// <summary>
		/// 指定時刻を含む、範囲を返す。
		/// </summary>
		/// <typeparam name="TDateTimeRange">範囲の型。<see cref="IDateTimeRange"/>を継承しないとならない。</typeparam>
		/// <param name="items">範囲のコレクション。</param>
		/// <param name="dates">日時のコレクション。</param>
		/// <returns>戻り値は、日時ごとに、それを含む範囲。含まれていない日時にはdefault値。</returns>
		public static List<TDateTimeRange> FindItems<TDateTimeRange>(this List<TDateTimeRange> items, IEnumerable<System.DateTime> dates) where TDateTimeRange : IDateTimeRange
		{
			#region 引数チェック

			if (items == null) return new List<TDateTimeRange>(); ;
			if (dates == null) return new List<TDateTimeRange>(); ;

			#endregion

			var result = new List<TDateTimeRange>();
			// Dates must be in ascending order: the scan resumes from the last index it examined
			// and never goes back, so a whole pass is linear.
			var prevIndex = 0;
			foreach (var date in dates)
			{
				// 前回のループで見たindexからループする
				TDateTimeRange item = default(TDateTimeRange);
				for (int i = prevIndex; i < items.Count; i++)
				{
					// The resume point is stored before the checks, so the next date starts at the
					// range that stopped this one.
					prevIndex = i;
					if (items[i].BeginDate > date) break;  // 日時が範囲の開始日時より過去の場合は探すのを止める
					if (items[i].EndDate < date) continue;  // 日時が範囲の終了日時より未来の場合は、次のループをする
					item = items[i];
					break;
				}

				result.Add(item);
			}

			return result;
		}

		#endregion

		#region 時間をリストに変換

		/// <summary>
		/// 範囲を、指定したミリ秒間隔で区切った日時のリストを返す。
		/// </summary>
		/// <param name="msec">ミリ秒単位の間隔。</param>
		/// <returns>戻り値は、開始日時から終了日時までの日時のリスト。</returns>
		public static List<System.DateTime> GetDates(this IDateTimeRange range, int msec)
		{
			return range.GetDates(msec.MSec());
		}

		/// <summary>
		/// 範囲を、指定したミリ秒間隔で区切った日時のリストを返す。
		/// </summary>
		/// <param name="msec">ミリ秒単位の間隔。</param>
		/// <returns>戻り値は、開始日時から終了日時までの日時のリスト。</returns>
		public static List<System.DateTime> GetDates(this IDateTimeRange range, double msec)
		{
			return range.GetDates(msec.MSec());
		}

		/// <summary>
		/// 範囲を、指定した間隔で区切った日時のリストを返す。
		/// </summary>
		/// <param name="interval">間隔。</param>
		/// <returns>戻り値は、開始日時から終了日時までの日時のリスト。</returns>
		public static List<DateTime> GetDates(this IDateTimeRange range, TimeSpan interval)
		{
			var result = new List<DateTime>();

			// Both ends are included when the interval fits exactly; the interval must be positive
			// or the loop never ends.
			for (var date = range.BeginDate; date <= range.EndDate; date += interval)
			{
				result.Add(date);
			}

			return result;
		}

		#endregion

	}
}

using System;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin
{
	/// <summary>
	/// 月表示専用のDataTimeです。日付情報は1日を入れたうえで扱います。Dictionaryキーにするときも便利です。
	/// </summary>
	public struct YearMonth
	{
		/// <summary>
		/// Always holds the first day of a month at midnight. This makes equality and hashing
		/// depend only on the year and month.
		/// </summary>
		readonly DateTime _DateTime;

		/// <summary>
		/// 年です。
		/// </summary>
		public int Year => _DateTime.Year;

		/// <summary>
		/// 月です。
		/// </summary>
		public int Month => _DateTime.Month;

		/// <summary>
		/// Initializes a new instance of the struct.
		/// </summary>
		public YearMonth(DateTime dateTime) => _DateTime = new DateTime(dateTime.Year, dateTime.Month, 1);

		/// <summary>
		/// Adds the specified months.
		/// </summary>
		/// <returns>YearMonth.</returns>
		public readonly YearMonth AddMonths(int months) => new YearMonth(_DateTime.AddMonths(months));

		/// <summary>
		/// The value returned is always on the first of the month, never the day that was passed
		/// in.
		/// </summary>
		public readonly DateTime ToDateTime() => _DateTime;

		/// <summary>
		/// Less.
		/// </summary>
		/// <param name="a">a.</param>
		/// <param name="b">b.</param>
		/// <returns>bool.</returns>
		public static bool operator <(YearMonth a, YearMonth b) => a._DateTime < b._DateTime;

		/// <summary>
		/// More.
		/// </summary>
		/// <param name="a">a.</param>
		/// <param name="b">b.</param>
		/// <returns>bool.</returns>
		public static bool operator >(YearMonth a, YearMonth b) => b < a;
		public static bool operator >=(YearMonth a, YearMonth b) => !(a < b);
		public static bool operator <=(YearMonth a, YearMonth b) => !(b < a);

		/// <summary>
		/// Determines whether the specified object is equal to this instance.
		/// </summary>
		/// <param name="obj">The object to compare with this instance.</param>
		/// <returns><c>true</c> if the specified object is equal to this instance; otherwise, <c>false</c>.</returns>
		public override bool Equals(object obj)
		{
			// Boxed values of any other type, including DateTime, are never equal to a YearMonth.
			if (!(obj is YearMonth item))
				return false;

			return _DateTime == item._DateTime;
		}

		/// <summary>
		/// Returns a hash code for this instance.
		/// </summary>
		/// <returns>A hash code for this instance, suitable for use in hashing algorithms and data structures like a hash table.</returns>
		public override int GetHashCode() => _DateTime.GetHashCode();

		/// <summary>
		/// Equalitys the specified a.
		/// </summary>
		/// <param name="a">a.</param>
		/// <param name="b">b.</param>
		/// <returns>bool.</returns>
		public static bool operator ==(YearMonth a, YearMonth b) => a.Equals(b);

		/// <summary>
		/// Inequalitys the specified a.
		/// </summary>
		/// <param name="a">a.</param>
		/// <param name="b">b.</param>
		/// <returns>bool.</returns>
		public static bool operator !=(YearMonth a, YearMonth b) => !(a == b);

		/// <summary>
		/// Converts to string.
		/// </summary>
		/// <returns>A <see cref="T:System.String" /> that represents this instance.</returns>
		public override string ToString()
		{
			// The default struct value prints as empty, while a constructed 0001/01 value does
			// too, since both hold the same date.
			if (_DateTime == default)
				return string.Empty;
			return Year + "/" + Month.ToString("00");
		}

		/// <summary>
		/// ToStringInTwoLines.
		/// </summary>
		/// <returns>A <see cref="string" />.</returns>
		public string ToStringInTwoLines()
		{
			// Unlike ToString, the default value is not special-cased here, so it prints as
			// "1\n01".
			return Year + "\n" + Month.ToString("00");
		}
	}
}

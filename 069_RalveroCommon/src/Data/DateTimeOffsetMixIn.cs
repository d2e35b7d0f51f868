/*
 * Extension methods on DateTimeOffset. The formatting methods pass the value's DateTime to the
 * matching DateTime extensions. That DateTime is the wall-clock time in the value's own offset,
 * with the offset dropped, so 10:00+09:00 and 01:00+00:00 print differently even though they are
 * the same instant. The other methods test for the default value, cut sub-second parts, compare
 * within a tolerance, and re-express a value at a fixed +9 hour offset (JpDateTime).
 */
using System;

namespace Ralvero.Common.Data {
	public static class DateTimeOffsetMixIn {
		public static string ToYYYYMMDD_HHMMSS(this DateTimeOffset date, bool withoutSeparator = false) =>
			date.DateTime.ToYYYYMMDD_HHMMSS(withoutSeparator);

		public static string ToYYYYMMDD_HHMMSSFFF(this DateTimeOffset date, bool withoutSeparator = false) =>
			date.DateTime.ToYYYYMMDD_HHMMSSFFF(withoutSeparator);

		public static string ToYYYYMMDD_HHMM(this DateTimeOffset date, bool withoutSeparator = false) =>
			date.DateTime.ToYYYYMMDD_HHMM(withoutSeparator);

		public static string ToYYMMDD_HHMMSS(this DateTimeOffset date, bool withoutSeparator = false) =>
			date.DateTime.ToYYMMDD_HHMMSS(withoutSeparator);

		public static string ToYYMMDD_HHMMSSFFF(this DateTimeOffset date, bool withoutSeparator = false) =>
			date.DateTime.ToYYMMDD_HHMMSSFFF(withoutSeparator);

		public static string ToYYMMDD_HHMM(this DateTimeOffset date, bool withoutSeparator = false) =>
			date.DateTime.ToYYMMDD_HHMM(withoutSeparator);

		public static string ToYYYY(this DateTimeOffset date) =>
			date.DateTime.ToYYYY();

		public static string ToYY(this DateTimeOffset date) =>
			date.DateTime.ToYY();

		public static string ToMM(this DateTimeOffset date) =>
			date.DateTime.ToMM();

		public static string ToDD(this DateTimeOffset date) =>
			date.DateTime.ToDD();

		public static string ToYYYYMMDD(this DateTimeOffset date, bool withoutSeparator = false) =>
			date.DateTime.ToYYYYMMDD(withoutSeparator);

		public static string ToYYMMDD(this DateTimeOffset date, bool withoutSeparator = false) =>
			date.DateTime.ToYYMMDD(withoutSeparator);

		public static string ToMMDD(this DateTimeOffset date, bool withoutSeparator = false) =>
			date.DateTime.ToMMDD(withoutSeparator);

		public static string ToYYMM(this DateTimeOffset date, bool withoutSeparator = false) =>
			date.DateTime.ToYYMM(withoutSeparator);

		public static string ToHHMMSS(this DateTimeOffset date, bool withoutSeparator = false) =>
			date.DateTime.ToHHMMSS(withoutSeparator);

		public static string ToHHMM(this DateTimeOffset date, bool withoutSeparator = false) =>
			date.DateTime.ToHHMM(withoutSeparator);

		public static string ToHHMMSSFFF(this DateTimeOffset date, bool withoutSeparator = false) =>
			date.DateTime.ToHHMMSSFFF(withoutSeparator);

		/// <summary>
		/// DateTimeOffset equality compares UTC instants, so any value whose UTC time is
		/// DateTime.MinValue counts as default, for example 0001-01-01 01:00 +01:00.
		/// </summary>
		public static bool IsDefault(this DateTimeOffset date) =>
			date == default(DateTimeOffset);

		public static DateTimeOffset WithoutMsec(this DateTimeOffset date) {
			// Works in UTC: it takes the UTC date at midnight and adds the UTC time of day as a
			// whole-second count from ToInt. It then adds Offset back to get local clock ticks,
			// because the constructor below reads its ticks as local time in the given offset.
			// Example: 10:00:05+09:00 gives UTC 01:00:05, which is 3605 s; adding 9 h gives the
			// ticks of 10:00:05 at offset +09:00.
			var d = date.UtcDateTime.Date.AddSeconds(date.UtcDateTime.TimeOfDay.TotalSeconds.ToInt())
				+ date.Offset;
			return new DateTimeOffset(d.Ticks, date.Offset);
		}

		/// <summary>
		/// Both sides are trimmed before comparing, and the comparison is by instant, so values
		/// with different offsets can still be equal.
		/// </summary>
		public static bool EqualsWithoutMsec(this DateTimeOffset date, DateTimeOffset target) =>
			date.WithoutMsec() == target.WithoutMsec();

		/// <summary>
		/// Passes IntMixIn.MSec(1) as the tolerance to the overload below.
		/// </summary>
		public static bool NearlyEquals(
			this DateTimeOffset dateTarget, DateTimeOffset date) =>
				dateTarget.NearlyEquals(date, IntMixIn.MSec(1));

		/// <summary>
		/// The range is inclusive at both ends: with a 1 ms threshold, 12:00:00.001 is near
		/// 12:00:00.000 but 12:00:00.002 is not. When either side is default, exact equality is
		/// required instead. This also keeps date - threshold from going below MinValue, where
		/// DateTimeOffset subtraction throws.
		/// </summary>
		public static bool NearlyEquals(
			this DateTimeOffset dateTarget, DateTimeOffset date, TimeSpan threshold) =>
				(dateTarget == default(DateTimeOffset)) || (date == default(DateTimeOffset)) ?
					dateTarget == date :
					(dateTarget >= (date - threshold)) && (dateTarget <= (date + threshold));

		/// <summary>
		/// 日本時間に変換したものを取得
		/// </summary>
		public static DateTimeOffset JpDateTime(this DateTimeOffset date) =>
			new DateTimeOffset(date.DateTime - date.Offset + JpOffset, JpOffset);

		/// <summary>
		/// 日本の UTC + 9(h) のオフセットを取得
		/// </summary>
		static public TimeSpan JpOffset => 9.Hour();
	}
}

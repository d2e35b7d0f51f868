using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;

namespace Ralvero.Common.Data
{
    /// <summary>Extensions of string</summary>
    public static class StringMixIn
    {
        /// <summary>Writes the text to the file (UTF-8), replacing it</summary>
        public static void WriteTextFile(this string text, string path) => System.IO.File.WriteAllText(path, text);
        public static string FormatStr(this string format, params object[] args) => string.Format(format, args);
        /// <summary>Runs the function under the progress window with this message (Skin.Progress)</summary>
        public static TResult Progress<TResult>(this string msg, Func<TResult> func) => Skin.Progress(msg, func);

        /// <summary>Runs the action under the progress window with this message (Skin.Progress)</summary>
        public static void Progress(this string msg, Action act) => Skin.Progress(msg, act);
        public static bool IsNullOrEmpty(this string str) => string.IsNullOrEmpty(str);
        /// <summary>Splits at the first separator: ("a", "b,c") for "a,b,c"; the whole text and "" without one</summary>
        public static (string, string) SplitTwo(this string text, char separator)
        {
            var i = text.IndexOf(separator);
            return i < 0 ? (text, "") : (text.Substring(0, i), text.Substring(i + 1));
        }
        public static bool IsNullOrWhiteSpace(this string str) => string.IsNullOrWhiteSpace(str);
        public static bool IsNotEmpty(this string str) => !string.IsNullOrEmpty(str);
        /// <summary>Empty, null or spaces only</summary>
        public static bool IsEmptyWithTrim(this string str) => string.IsNullOrWhiteSpace(str);
        public static FileInfo ToFile(this string path) => string.IsNullOrEmpty(path) ? null : new FileInfo(path);
        public static DirectoryInfo ToDir(this string path) => string.IsNullOrEmpty(path) ? null : new DirectoryInfo(path);
        /// <summary>The first length characters (all of a shorter string)</summary>
        public static string Left(this string str, int length) => str == null ? "" : str.Substring(0, Math.Max(0, Math.Min(length, str.Length)));
        /// <summary>The characters from start (0-based) on, or length of them</summary>
        public static string Mid(this string str, int start) => str == null || start >= str.Length ? "" : str.Substring(Math.Max(0, start));
        public static string Mid(this string str, int start, int length) => Mid(str, start).Left(length);
        public static string Right(this string str, int length) => str == null ? "" : str.Substring(Math.Max(0, str.Length - length));
        /// <summary>Wraps the text in the bracket given and its closing partner: "[" gives "[text]"</summary>
        public static string AddBracket(this string str, string bracket)
        {
            var close = bracket == "[" ? "]" : bracket == "(" ? ")" : bracket == "{" ? "}" : bracket == "<" ? ">" : bracket;
            return bracket + str + close;
        }
        public static Match Match(this string str, string pattern) => Regex.Match(str ?? "", pattern);
        public static bool IsMatch(this string str, string pattern) => Regex.IsMatch(str ?? "", pattern);
        public static string ReplaceByRegex(this string str, string pattern, string replacement) => Regex.Replace(str ?? "", pattern, replacement);
        public static bool IsMatch(this string str, string pattern, RegexOptions options) => Regex.IsMatch(str ?? "", pattern, options);
        public static string ReplaceByRegex(this string str, string pattern, string replacement, RegexOptions options) => Regex.Replace(str ?? "", pattern, replacement, options);
        /// <summary>The text, or the other one when it is null or empty</summary>
        public static string ToNotEmpty(this string str, string other) => string.IsNullOrEmpty(str) ? other : str;
        /// <summary>Runs the action under the lock named by the text (Skin.LockByStr)</summary>
        public static void LockByStr(this string str, Action act) => Skin.LockByStr(str, act);
        /// <summary>Every line break (CRLF, CR or LF) replaced by the text given</summary>
        public static string ReplaceCRLF(this string str, string replacement = "") => (str ?? "").Replace("\r\n", "\n").Replace("\r", "\n").Replace("\n", replacement);
        public static bool EqualsIgnoreCase(this string str, string other) => string.Equals(str, other, StringComparison.OrdinalIgnoreCase);
        public static bool EndsWithIgnoreCase(this string str, string value) => (str ?? "").EndsWith(value ?? "", StringComparison.OrdinalIgnoreCase);
        /// <summary>Equal ignoring case and surrounding blanks</summary>
        public static bool NearlyEquals(this string str, string other) => (str ?? "").Trim().EqualsIgnoreCase((other ?? "").Trim());
        public static bool ContainsAny(this string str, params string[] values) => values.Any(x => (str ?? "").Contains(x));
        public static byte[] EncodeToBytes(this string str, Encoding encoding) => encoding.GetBytes(str ?? "");
        public static byte[] EncodeToBytes(this string str) => Encoding.UTF8.GetBytes(str ?? "");
        /// <summary>Text safe inside a WMI/SQL string literal, on one line: backslashes, quotes and line breaks escaped</summary>
        public static string Escape(this string str) => (str ?? "").Replace("\\", "\\\\").Replace("'", "\\'").Replace("\"", "\\\"").Replace("\r", "\\r").Replace("\n", "\\n");
        /// <summary>The text Escape was given</summary>
        public static string Unescape(this string str) => Regex.Replace(str ?? "", @"\\(.)", m => m.Groups[1].Value == "r" ? "\r" : m.Groups[1].Value == "n" ? "\n" : m.Groups[1].Value);
        public static string Encrypto(this string str, string key) => CryptoString.Encrypto(str, key);
        public static string Decrypto(this string str, string key) => CryptoString.Decrypto(str, key);
        public static string Encrypto(this string str) => CryptoString.Encrypto(str);
        public static string Decrypto(this string str) => CryptoString.Decrypto(str);
        public static bool IsDbl(this string str) => double.TryParse(str, NumberStyles.Float, CultureInfo.InvariantCulture, out _);
        public static double ToDbl(this string str) => double.Parse(str, NumberStyles.Float, CultureInfo.InvariantCulture);
        public static bool IsInt(this string str) => int.TryParse(str, out _);
        public static int ToInt(this string str) => int.Parse(str);
        public static int ToInt(this string str, int defaultValue) => int.TryParse(str, out var v) ? v : defaultValue;
        /// <summary>The text without its surrounding double quotes: "\"a\"" gives "a"</summary>
        public static string RemoveWQuote(this string str) => str.RemoveBracket("\"");
        /// <summary>Contains the other text, ignoring case and surrounding blanks</summary>
        public static bool NearlyContains(this string str, string value) =>
            (str ?? "").IndexOf((value ?? "").Trim(), StringComparison.OrdinalIgnoreCase) >= 0;
        public static bool IsFloat(this string str) => float.TryParse(str, NumberStyles.Float, CultureInfo.InvariantCulture, out _);
        /// <summary>The text with the characters a file name may not hold replaced by '_'</summary>
        public static string ToValidFileName(this string str) =>
            new string((str ?? "").Select(c => Path.GetInvalidFileNameChars().Contains(c) ? '_' : c).ToArray());
        /// <summary>A rooted path with a drive or share ("C:\\x", "\\\\server\\x", "/x")</summary>
        public static bool IsFullPath(this string str) =>
            !string.IsNullOrWhiteSpace(str) && (Regex.IsMatch(str, @"^[A-Za-z]:[\\/]") || str.StartsWith(@"\\") || str.StartsWith("/"));
        public static bool IsRelativeUri(this string str) => Uri.TryCreate(str, UriKind.Relative, out _);
        /// <summary>The text without its "||" marks: "||a||" gives "a"</summary>
        public static string RemoveWPipe(this string str) => str.RemoveBracket("||");
        /// <summary>The lines of the text (CRLF, CR or LF)</summary>
        public static string[] SplitCRLF(this string str) => (str ?? "").Replace("\r\n", "\n").Replace('\r', '\n').Split('\n');
        /// <summary>The lines joined with CRLF</summary>
        public static string JoinCRLF(this IEnumerable<string> lines) => string.Join("\r\n", lines);
        /// <summary>The text without the bracket at its start and end: "||a||".RemoveBracket("||") gives "a"</summary>
        public static string RemoveBracket(this string str, string bracket)
        {
            var s = str ?? "";
            if (s.StartsWith(bracket)) s = s.Substring(bracket.Length);
            if (s.EndsWith(bracket)) s = s.Substring(0, s.Length - bracket.Length);
            return s;
        }
        public static byte[] HexStrToBytes(this string str)
        {
            var hex = (str ?? "").Replace(" ", "").Replace("-", "");
            return Enumerable.Range(0, hex.Length / 2).Select(i => Convert.ToByte(hex.Substring(i * 2, 2), 16)).ToArray();
        }
        public static void CreateDirectory(this string path) => Directory.CreateDirectory(path);
        public static DateTime ToDateTime(this string str) => DateTime.Parse(str, CultureInfoMixIn.Japan);
        public static DateTime ToDateTimeYYYYMMDD(this string str) => DateTime.ParseExact(str, "yyyyMMdd", CultureInfo.InvariantCulture);
    }

    /// <summary>Extensions of bool</summary>
    public static class ListValidateMixIn
    {
        /// <summary>Makes the list hold the items of source</summary>
        public static void CopyFrom<T>(this List<T> list, IEnumerable<T> source)
        {
            var items = source?.ToList() ?? new List<T>();
            list.Clear();
            list.AddRange(items);
        }

        /// <summary>The items, each kept once by the given equality</summary>
        public static IEnumerable<T> Distinct<T>(this IEnumerable<T> source, Func<T, T, bool> equals)
        {
            var kept = new List<T>();
            foreach (var item in source)
                if (!kept.Any(x => equals(x, item))) kept.Add(item);
            return kept;
        }

        /// <summary>The items of source, then those of second that equal none before them</summary>
        public static IEnumerable<T> Union<T>(this IEnumerable<T> source, IEnumerable<T> second, Func<T, T, bool> equals) =>
            source.Union(second, new LambdaEqualityComparer<T>(equals));

        /// <summary>The items, each kept once by its key (the first of each key)</summary>
        public static IEnumerable<T> Distinct<T, TKey>(this IEnumerable<T> source, Func<T, TKey> key) =>
            source.GroupBy(key).Select(x => x.First());

        /// <summary>Runs action on each key and value</summary>
        public static void ForEach<TKey, TValue>(this IDictionary<TKey, TValue> dictionary, Action<TKey, TValue> action)
        {
            foreach (var pair in dictionary.ToList()) action(pair.Key, pair.Value);
        }

        /// <summary>value where the list holds it, else the list's first item (default for an empty list)</summary>
        public static T ValidateValue<T>(this IList<T> list, T value) => list.Contains(value) ? value : list.FirstOrDefault();

        /// <summary>The items ordered by key, descending when descending</summary>
        public static IOrderedEnumerable<T> OrderBy<T, TKey>(this IEnumerable<T> source, bool descending, Func<T, TKey> key)
            => descending ? source.OrderByDescending(key) : source.OrderBy(key);
    }

    public static class BoolMixIn
    {
        public static bool Not(this bool value) => !value;
        public static bool And(this bool value, bool other) => value && other;
        /// <summary>Not as a plain call (a using static of this class brings no extension method into a plain call)</summary>
        public static bool Not(bool? value) => value != true;
        /// <summary>True for the text "true" (any case, quotes and spaces around it ignored, as a script's JSON answer gives it)</summary>
        public static bool ToBool(this string value) => bool.TryParse((value ?? "").Trim().Trim('"'), out var b) && b;
        /// <summary>"○" for true, "×" for false</summary>
        public static string ToCircleOrCross(this bool value) => value ? "○" : "×";
        /// <summary>Throws the exception given (or a plain one) when the value is false</summary>
        public static void IfFalseThenException(this bool value, Exception ex = null)
        {
            if (!value) throw ex ?? new Exception();
        }
        public static void IfFalseThenException(this bool value, string msg)
        {
            if (!value) throw new Exception(msg);
        }
        /// <summary>Cancels the work (Err.Common.ThrowCancel) when the value is false</summary>
        public static void IfFalseThenCancel(this bool value) => (!value).IfTrueThenCancel();
        /// <summary>Cancels the work (Err.Common.ThrowCancel) when the value is true</summary>
        public static void IfTrueThenCancel(this bool value)
        {
            if (value) Err.Common.ThrowCancel();
        }
    }

    /// <summary>Extensions of int</summary>
    public static class IntMixIn
    {
        public static TimeSpan MSec(this int value) => TimeSpan.FromMilliseconds(value);
        public static TimeSpan Sec(this int value) => TimeSpan.FromSeconds(value);
        public static TimeSpan Minute(this int value) => TimeSpan.FromMinutes(value);
        public static TimeSpan Hour(this int value) => TimeSpan.FromHours(value);
        public static TimeSpan Day(this int value) => TimeSpan.FromDays(value);
        public static TimeSpan Week(this int value) => TimeSpan.FromDays(value * 7);
        public static TimeSpan Year(this int value) => TimeSpan.FromDays(value * 365);
        /// <summary>0, 1, … value - 1</summary>
        public static List<int> Times(this int value) => Enumerable.Range(0, Math.Max(0, value)).ToList();
        public static List<T> Times<T>(this int value, Func<int, T> func) => value.Times().Select(func).ToList();
        public static void Times(this int value, Action<int> action) { foreach (var i in value.Times()) action(i); }
        public static int ToBetween(this int value, int min, int max) => Math.Max(min, Math.Min(max, value));
        public static bool IsBetween(this int value, int min, int max) => min <= value && value <= max;
        /// <summary>from, from + 1, … to; counting down when to is below from (100.To(0): 100, 99, … 0)</summary>
        public static IEnumerable<int> To(this int from, int to) =>
            from <= to ? Enumerable.Range(from, to - from + 1) : Enumerable.Range(to, from - to + 1).Reverse();
        /// <summary>Whole-number division; 0 when the divisor is 0</summary>
        public static int Div(this int value, int divisor) => divisor == 0 ? 0 : value / divisor;
        public static short ToShort(this int value) => (short)value;
        /// <summary>The value, raised to min if lower</summary>
        public static int ToOver(this int value, int min) => Math.Max(value, min);
        /// <summary>The value, lowered to max if higher</summary>
        public static int ToUnder(this int value, int max) => Math.Min(value, max);
        public static double ToDbl(this int value) => value;
        public static double ToDbl(this long value) => value;
        public static float ToFloat(this int value) => value;
        public static void Sleep(this int msec) => Thread.Sleep(msec);
        /// <summary>The value in millions (1.Mega() is 1,000,000, as UnitConverter.FromMega)</summary>
        public static int Mega(this int value) => value * 1000000;
    }

    /// <summary>Extensions of double and float</summary>
    public static class DoubleMixIn
    {
        public const double Epsilon = 1e-9;
        /// <summary>A number: not NaN nor infinite</summary>
        public static bool IsValue(this double value) => !double.IsNaN(value) && !double.IsInfinity(value);
        public static bool Nearly0(this double value) => Math.Abs(value) < Epsilon;
        public static bool Nearly0(this double value, double epsilon) => Math.Abs(value) < epsilon;
        public static bool NearlyEquals(this double value, double other) => (value - other).Nearly0();
        /// <summary>value / divisor, or the default when the divisor is 0</summary>
        public static double Div(this double value, double divisor, double defaultValue) => divisor == 0 ? defaultValue : value / divisor;

        /// <summary>value / divisor, 0 where the divisor is 0</summary>
        public static double Div(this double value, double divisor) => value.Div(divisor, 0);

        /// <summary>value / divisor, 0 where the divisor is 0</summary>
        public static float Div(this float value, float divisor) => divisor == 0 ? 0 : value / divisor;

        /// <summary>The value, NaN where it has none</summary>
        public static double ToDbl(this double? value) => value ?? double.NaN;
        public static double Abs(this double value) => Math.Abs(value);
        public static double Ceiling(this double value) => Math.Ceiling(value);
        public static double Floor(this double value) => Math.Floor(value);
        public static bool IsNaN(this double value) => double.IsNaN(value);
        public static bool IsMinus(this double value) => value < 0;
        public static bool IsNanOrZero(this double value) => double.IsNaN(value) || value == 0;
        /// <summary>The value, or valueIfNaN when it is NaN</summary>
        public static double ToValue(this double value, double valueIfNaN = 0) => double.IsNaN(value) ? valueIfNaN : value;

        /// <summary>The value, or valueIfNull (also for NaN) when it has none</summary>
        public static double ToValue(this double? value, double valueIfNull = 0) => value?.ToValue(valueIfNull) ?? valueIfNull;

        /// <summary>The value rounded, 0 when it has none</summary>
        public static int ToInt(this double? value) => value.ToValue(0).ToInt();
        public static double Round(this double value, int digits) => Math.Round(value, digits, MidpointRounding.AwayFromZero);
        public static double Round(this double value) => value.Round(0);
        public static decimal ToDecimal(this double value) => (decimal)value;
        public static float ToFloat(this double value) => (float)value;
        public static int ToInt(this double value) => (int)Math.Round(value);
        public static double ToOver(this double value, double min) => Math.Max(value, min);
        public static double ToUnder(this double value, double max) => Math.Min(value, max);
        public static bool IsBetween(this double value, double min, double max) => min <= value && value <= max;
        public static bool IsBetween(this float value, float min, float max) => min <= value && value <= max;
        public static bool IsBetween(this DateTime value, DateTime min, DateTime max) => min <= value && value <= max;
        public static double ToBetween(this double value, double min, double max) => Math.Max(min, Math.Min(max, value));
        public static TimeSpan MSec(this double value) => TimeSpan.FromMilliseconds(value);
        public static TimeSpan Sec(this double value) => TimeSpan.FromSeconds(value);
        public static TimeSpan Minute(this double value) => TimeSpan.FromMinutes(value);
        public static List<double> ToDbls(this IEnumerable<float> values) => values.Select(x => (double)x).ToList();
        /// <summary>The value in the format, or textIfNaN when it is NaN</summary>
        public static string ToString(this double value, string format, string textIfNaN) => double.IsNaN(value) ? textIfNaN : value.ToString(format);
    }

    /// <summary>Extensions of float</summary>
    public static class FloatMixIn
    {
        public const float Epsilon = 1e-6f;
        public static bool IsValue(this float value) => !float.IsNaN(value) && !float.IsInfinity(value);
        public static bool Nearly0(this float value) => Math.Abs(value) < Epsilon;
        public static bool NearlyEquals(this float value, float other) => (value - other).Nearly0();
        /// <summary>Within tolerance of other</summary>
        public static bool NearlyEquals(this float value, float other, float tolerance) => Math.Abs(value - other) <= tolerance;
        /// <summary>The text without control characters (a line break, tab or other)</summary>
        public static string ReplaceNonValidStr(this string text) => new string(text.Where(c => char.IsControl(c).Not()).ToArray());
        public static double ToDbl(this float value) => value;
        public static float ToOver(this float value, float min) => Math.Max(value, min);
        public static float ToUnder(this float value, float max) => Math.Min(value, max);
        public static float ToBetween(this float value, float min, float max) => Math.Max(min, Math.Min(max, value));
        /// <summary>Rounded (half away from zero) to the digits after the point</summary>
        public static float Round(this float value, int digits) => (float)Math.Round(value, digits, MidpointRounding.AwayFromZero);
        public static float Round(this float value) => value.Round(0);
        public static TimeSpan Sec(this float value) => TimeSpan.FromSeconds(value);
        /// <summary>Rounded to the digits after the point (1.23456789 to 6 digits: 1.234568)</summary>
        public static float RoundByDigit(this float value, int digits) => value.Round(digits);
        public static float ToValue(this float value, float valueIfNaN) => float.IsNaN(value) ? valueIfNaN : value;
        public static float RoundOff(this float value, int digits) => (float)Math.Round(value, digits, MidpointRounding.AwayFromZero);
    }

    /// <summary>Extensions of DateTime</summary>
    public static class DateTimeMixIn
    {
        /// <summary>Formats with the pattern; withoutSeparator drops '/', ':', '.' and the blank ("yyyyMMddHHmmss")</summary>
        private static string Format(DateTime d, string pattern, bool withoutSeparator) =>
            d.ToString(withoutSeparator ? pattern.Replace("/", "").Replace(":", "").Replace(".", "").Replace(" ", "") : pattern, CultureInfo.InvariantCulture);
        public static string ToYYYYMMDD_HHMMSSFFF(this DateTime d, bool withoutSeparator = false) => Format(d, "yyyy/MM/dd HH:mm:ss.fff", withoutSeparator);
        public static string ToYYYYMMDD_HHMMSS(this DateTime d, bool withoutSeparator = false) => Format(d, "yyyy/MM/dd HH:mm:ss", withoutSeparator);
        /// <summary>Without separators unless asked: its callers name files with it</summary>
        public static string ToYYYYMMDD_HHMM(this DateTime d, bool withoutSeparator = true) => Format(d, "yyyy/MM/dd HH:mm", withoutSeparator);
        public static string ToYYYYMMDD(this DateTime d, bool withoutSeparator = false) => Format(d, "yyyy/MM/dd", withoutSeparator);
        public static string ToYYMMDD_HHMMSSFFF(this DateTime d, bool withoutSeparator = false) => Format(d, "yy/MM/dd HH:mm:ss.fff", withoutSeparator);
        public static string ToYYMMDD_HHMMSS(this DateTime d, bool withoutSeparator = false) => Format(d, "yy/MM/dd HH:mm:ss", withoutSeparator);
        public static string ToYYMMDD_HHMM(this DateTime d, bool withoutSeparator = false) => Format(d, "yy/MM/dd HH:mm", withoutSeparator);
        public static string ToYYMMDD(this DateTime d, bool withoutSeparator = false) => Format(d, "yy/MM/dd", withoutSeparator);
        public static string ToYYMM(this DateTime d, bool withoutSeparator = false) => Format(d, "yy/MM", withoutSeparator);
        public static string ToMMDD(this DateTime d, bool withoutSeparator = false) => Format(d, "MM/dd", withoutSeparator);
        public static string ToHHMMSSFFF(this DateTime d, bool withoutSeparator = false) => Format(d, "HH:mm:ss.fff", withoutSeparator);
        public static string ToHHMMSS(this DateTime d, bool withoutSeparator = false) => Format(d, "HH:mm:ss", withoutSeparator);
        public static string ToHHMM(this DateTime d, bool withoutSeparator = false) => Format(d, "HH:mm", withoutSeparator);
        public static string ToYYYY(this DateTime d) => d.ToString("yyyy");
        public static string ToYYYYMM(this DateTime d, bool withoutSeparator = false) => Format(d, "yyyy/MM", withoutSeparator);
        public static string ToYY(this DateTime d) => d.ToString("yy");
        public static string ToMM(this DateTime d) => d.ToString("MM");
        public static string ToDD(this DateTime d) => d.ToString("dd");
        public static bool IsDefault(this DateTime d) => d == default(DateTime);
        public static DateTime ToFirstDayOfMonth(this DateTime d) => new DateTime(d.Year, d.Month, 1);
        public static DateTime ToLastDayOfMonth(this DateTime d) => new DateTime(d.Year, d.Month, DateTime.DaysInMonth(d.Year, d.Month));
        /// <summary>The Saturday that ends the date's week (Sunday to Saturday)</summary>
        public static DateTime ToSaturday(this DateTime d) => d.Date.AddDays(DayOfWeek.Saturday - d.DayOfWeek);
        /// <summary>Equal once the fractions of a second are dropped</summary>
        public static bool EqualsWithoutMsec(this DateTime a, DateTime b) =>
            a.AddTicks(-(a.Ticks % TimeSpan.TicksPerSecond)) == b.AddTicks(-(b.Ticks % TimeSpan.TicksPerSecond));
        public static DateTime ToOver(this DateTime d, DateTime min) => d < min ? min : d;
        public static DateTime ToUnder(this DateTime d, DateTime max) => d > max ? max : d;
        /// <summary>The Sunday that starts the date's week (time of day dropped)</summary>
        public static DateTime ToSunday(this DateTime d) => d.Date.AddDays(-(int)d.DayOfWeek);
        public static bool NearlyEquals(this DateTime d, DateTime other, TimeSpan tolerance) => (d - other).Duration() <= tolerance;
        /// <summary>The same to the millisecond</summary>
        public static bool NearlyEquals(this DateTime d, DateTime other) => d.NearlyEquals(other, TimeSpan.FromMilliseconds(1));
    }

    /// <summary>Extensions of TimeSpan</summary>
    public static partial class TimeSpanMixIn
    {
        /// <summary>The spans added up (zero for none)</summary>
        public static TimeSpan Sum(this IEnumerable<TimeSpan> spans) => spans.Aggregate(TimeSpan.Zero, (a, b) => a + b);
        public static TimeSpan Abs(this TimeSpan t) => t.Duration();
        public static TimeSpan Divide(this TimeSpan t, double divisor) => TimeSpan.FromTicks((long)(t.Ticks / divisor));
        public static void Sleep(this TimeSpan t) => Thread.Sleep(t);
        public static TimeSpan ToOver(this TimeSpan t, TimeSpan min) => t < min ? min : t;
        public static TimeSpan ToUnder(this TimeSpan t, TimeSpan max) => t > max ? max : t;
        public static TimeSpan Multiply(this TimeSpan t, double factor) => TimeSpan.FromTicks((long)(t.Ticks * factor));
        /// <summary>The time this long before now</summary>
        public static DateTime Ago(this TimeSpan t) => DateTime.Now - t;
        /// <summary>The time this long after now</summary>
        public static DateTime Later(this TimeSpan t) => DateTime.Now + t;
        public static string ToHHMMSS(this TimeSpan t, bool withoutSeparator = false) => withoutSeparator ? $"{(int)t.TotalHours:00}{t.Minutes:00}{t.Seconds:00}" : $"{(int)t.TotalHours:00}:{t.Minutes:00}:{t.Seconds:00}";
        public static string ToHHMMSSFFF(this TimeSpan t) => $"{(int)t.TotalHours:00}:{t.Minutes:00}:{t.Seconds:00}.{t.Milliseconds:000}";
        /// <summary>Runs the function and waits for it at most this long (Skin.Wait: a timeout throws)</summary>
        public static T Wait<T>(this TimeSpan t, Func<T> func) => Skin.Wait(t, func);
        public static void Wait(this TimeSpan t, Action action) => Skin.Wait(t, action);
    }

    /// <summary>Extensions of any object</summary>
    public static class ObjectMixIn
    {
        /// <summary>Runs act on obj unless obj is null</summary>
        public static void Do<T>(this T obj, Action<T> act) where T : class
        {
            if (obj != null) act(obj);
        }

        /// <summary>The value as ini text (IniBase's conversion)</summary>
        public static string TToStr<T>(this T value) => IniBase.TToStr(value);
        public static T StrToT<T>(this string str) => IniBase.StrToT<T>(str);
        /// <summary>The object, after the action has run on it</summary>
        public static T Also<T>(this T obj, System.Action<T> action)
        {
            action(obj);
            return obj;
        }
        /// <summary>Runs the action, then disposes the object</summary>
        public static void DisposeAfter<T>(this T obj, System.Action action) where T : IDisposable
        {
            try { action(); } finally { obj?.Dispose(); }
        }
        /// <summary>Runs func (which sets the object's replacement), then disposes the object; func's value</summary>
        public static T DisposeAfter<T>(this T obj, Func<T> func) where T : IDisposable
        {
            try { return func(); } finally { obj?.Dispose(); }
        }
        /// <summary>"Name=Value, …" of the object's public properties, for logs</summary>
        public static string GetDump(this object obj) =>
            obj == null ? "null" : string.Join(", ", obj.GetType().GetProperties().Where(x => x.GetIndexParameters().Length == 0).Select(x => $"{x.Name}={x.GetValue(obj)}"));
        /// <summary>What func returns, or the value itself when func throws</summary>
        public static T ExceptionIgnore<T>(this T defaultValue, Func<T> func)
        {
            try { return func(); } catch { return defaultValue; }
        }
        public static bool EqualsAny<T>(this T value, params T[] values) => values.Any(x => Equals(x, value));
        public static bool Eqs<T>(this T value, T other) => Equals(value, other);
        /// <summary>Equal by CompareTo when the value is IComparable (so 1.0 and 1.00m match as numbers), else by Equals</summary>
        public static bool EqualsPreferIComparable<T>(this T value, T other) =>
            value is IComparable c && other != null && c.GetType() == other.GetType() ? c.CompareTo(other) == 0 : Equals(value, other);
        public static bool IsDefault<T>(this T value) => EqualityComparer<T>.Default.Equals(value, default(T));
        /// <summary>Starts a switch expression on the value (see <see cref="Switcher{T}"/>)</summary>
        public static Switcher<T> Switch<T>(this T value) => new Switcher<T>(value);
        /// <summary>Runs the action inside a Skin.Log of the object's type and the calling member, with args after the name</summary>
        public static void Log(this object ob, SkinLogAction action, string args = "", [System.Runtime.CompilerServices.CallerMemberName] string name = "") =>
            Skin.Log(ob.GetType().Name, (name + " " + args).Trim(), action);
    }

    /// <summary>Extensions of lists and sequences</summary>
    public static partial class IListMixIn
    {
        public static bool IsNullOrEmpty(this IEnumerable items) => items == null || !items.GetEnumerator().MoveNext();
        public static int LastIndex<T>(this IList<T> list) => list.Count - 1;
        public static TResult MaxOrDefault<T, TResult>(this IEnumerable<T> items, Func<T, TResult> selector, TResult defaultValue) => items.Any() ? items.Max(selector) : defaultValue;
        public static TResult MinOrDefault<T, TResult>(this IEnumerable<T> items, Func<T, TResult> selector, TResult defaultValue) => items.Any() ? items.Min(selector) : defaultValue;
        public static double AverageOrDefault(this IEnumerable<double> items, double defaultValue) => items.Any() ? items.Average() : defaultValue;
        /// <summary>Sets the item when the index is in the list; false when it isn't</summary>
        public static bool TrySet<T>(this IList<T> list, int index, T value)
        {
            if (index < 0 || index >= list.Count) return false;
            list[index] = value;
            return true;
        }
        /// <summary>Replaces the list's items by count items made from their indexes</summary>
        public static void Initialize<T>(this IList<T> list, int count, Func<int, T> valueOf) => list.Initialize(Enumerable.Range(0, count).Select(valueOf));
        public static void Initialize<T>(this IList<T> list, Func<int, T> valueOf, int count) => list.Initialize(count, valueOf);
        public static void WaitAll<T>(this List<System.Threading.Tasks.Task<T>> tasks) => System.Threading.Tasks.Task.WaitAll(tasks.ToArray());
        public static List<string> RemoveNullOrWhiteSpace(this IEnumerable<string> items) => items.Where(x => !string.IsNullOrWhiteSpace(x)).ToList();
        public static T MaxOrDefault<T>(this IEnumerable<T> items, T defaultValue = default(T)) => items.Any() ? items.Max() : defaultValue;
        public static T MinOrDefault<T>(this IEnumerable<T> items, T defaultValue = default(T)) => items.Any() ? items.Min() : defaultValue;
        /// <summary>The middle value (the mean of the two middle ones for an even count); NaN when empty</summary>
        public static double Median(this IEnumerable<double> items)
        {
            var sorted = items.OrderBy(x => x).ToList();
            if (sorted.Count == 0) return double.NaN;
            var m = sorted.Count / 2;
            return sorted.Count % 2 == 1 ? sorted[m] : (sorted[m - 1] + sorted[m]) / 2;
        }
        public static List<float> ToFloats(this IEnumerable<double> items) => items.Select(x => (float)x).ToList();
        /// <summary>The middle item in order (the earlier of the two middle ones for an even count); default when empty</summary>
        public static T Median<T>(this IEnumerable<T> items)
        {
            var sorted = items.OrderBy(x => x).ToList();
            return sorted.Count == 0 ? default : sorted[(sorted.Count - 1) / 2];
        }
        /// <summary>No item stands twice</summary>
        public static bool IsUnique<T>(this IEnumerable<T> items) => items.GroupBy(x => x).All(g => g.Count() == 1);
        public static T GetMin<T>(this IEnumerable<T> items) => items.Min();
        public static int GetMinIndex<T>(this IList<T> items) where T : IComparable
        {
            var index = -1;
            for (var i = 0; i < items.Count; i++) if (index < 0 || items[i].CompareTo(items[index]) < 0) index = i;
            return index;
        }
        public static int GetMaxIndex<T>(this IList<T> items) where T : IComparable
        {
            var index = -1;
            for (var i = 0; i < items.Count; i++) if (index < 0 || items[i].CompareTo(items[index]) > 0) index = i;
            return index;
        }
        /// <summary>The items without repeats, the first of each kept</summary>
        public static List<T> RemoveOverlap<T>(this IEnumerable<T> items) => items.Distinct().ToList();
        /// <summary>Takes up to count items from the head of the queue</summary>
        public static List<T> DequeueRange<T>(this Queue<T> q, int count)
        {
            var res = new List<T>();
            while (res.Count < count && q.Count > 0) res.Add(q.Dequeue());
            return res;
        }
        /// <summary>The index of the item nearest the value (-1 for an empty list)</summary>
        public static int GetNearestIndex<T>(this IList<T> items, T value) where T : IConvertible
        {
            var target = value.ToDouble(null);
            var index = -1;
            var best = double.MaxValue;
            for (var i = 0; i < items.Count; i++)
            {
                var d = Math.Abs(items[i].ToDouble(null) - target);
                if (d < best) { best = d; index = i; }
            }
            return index;
        }
        /// <summary>The items from startIndex to endIndex, both included</summary>
        public static List<T> GetRangeByIndex<T>(this IList<T> items, int startIndex, int endIndex) =>
            items.Skip(startIndex).Take(endIndex - startIndex + 1).ToList();
        public static void Each<T>(this IEnumerable<T> items, System.Action<T> action)
        {
            foreach (var item in items) action(item);
        }
        /// <summary>The items the condition holds for, and the others</summary>
        public static (List<T>, List<T>) DivideTwo<T>(this IEnumerable<T> items, Func<T, bool> condition)
        {
            var list = items.ToList();
            return (list.Where(condition).ToList(), list.Where(x => !condition(x)).ToList());
        }
        /// <summary>A dictionary of the first item for each key</summary>
        public static Dictionary<TKey, TValue> ToDistinctDictionary<T, TKey, TValue>(this IEnumerable<T> items, Func<T, TKey> key, Func<T, TValue> value)
        {
            var dic = new Dictionary<TKey, TValue>();
            foreach (var item in items) { var k = key(item); if (!dic.ContainsKey(k)) dic[k] = value(item); }
            return dic;
        }
        /// <summary>Drops the oldest items until count are left</summary>
        public static void RemoveUnderCount<T>(this Queue<T> q, int count)
        {
            while (q.Count > Math.Max(0, count)) q.Dequeue();
        }
        /// <summary>0, 1, … Count - 1</summary>
        public static IEnumerable<int> Indexes<T>(this IList<T> list) => Enumerable.Range(0, list.Count);
        public static T FirstOrDefault<T>(this IEnumerable<T> items, T defaultValue)
        {
            foreach (var item in items) return item;
            return defaultValue;
        }
        public static T LastOrDefault<T>(this IEnumerable<T> items, T defaultValue) => items.Reverse().FirstOrDefault(defaultValue);
        public static bool ContainsIgnoreCase(this IEnumerable<string> items, string value) => items.Any(x => x.EqualsIgnoreCase(value));
        /// <summary>Every pair of an item of the first sequence with one of the second</summary>
        public static IEnumerable<(T1, T2)> Product<T1, T2>(this IEnumerable<T1> a, IEnumerable<T2> b) =>
            a.SelectMany(x => b.Select(y => (x, y)));
        /// <summary>Every pair of an item of the first sequence with an item of the second and its index (AndIndex)</summary>
        public static IEnumerable<(T1, (T2, T3))> Product<T1, T2, T3>(this IEnumerable<T1> a, (IEnumerable<T2>, IEnumerable<T3>) b) => a.Product(b.ToList());
        public static string JoinStr<T, TValue>(this IEnumerable<T> items, string separator, Func<T, TValue> selector) => items.Select(selector).JoinStr(separator);
        /// <summary>The selected values joined with ","</summary>
        public static string JoinStr<T, TValue>(this IEnumerable<T> items, Func<T, TValue> selector) => items.Select(selector).JoinStr(",");
        public static string JoinStr<T>(this IEnumerable<T> items, string separator) => string.Join(separator, items ?? Enumerable.Empty<T>());
        public static object GetFirst(this IEnumerable items) => items?.Cast<object>().FirstOrDefault();
        public static List<TResult> ToList<T, TResult>(this IEnumerable<T> items, Func<T, TResult> selector) => items.Select(selector).ToList();
        public static List<TResult> ToList<T, TResult>(this IEnumerable<T> items, Func<T, int, TResult> selector) => items.Select(selector).ToList();
        public static TResult[] ToArray<T, TResult>(this IEnumerable<T> items, Func<T, TResult> selector) => items.Select(selector).ToArray();
        /// <summary>Replaces the list's items by the ones given</summary>
        public static void Initialize<T>(this IList<T> list, IEnumerable<T> items)
        {
            var copy = items.ToList();
            list.Clear();
            foreach (var item in copy) list.Add(item);
        }
        /// <summary>Grows the list with new items, or cuts it, to count items</summary>
        public static void Resize<T>(this IList<T> list, int count, Func<T> newItem)
        {
            while (list.Count > count) list.RemoveAt(list.Count - 1);
            while (list.Count < count) list.Add(newItem());
        }
        /// <summary>Moves the given items of the list (in their order) to its front</summary>
        public static void MoveFirst<T>(this IList<T> list, IEnumerable<T> items)
        {
            var first = items.Where(list.Contains).ToList();
            foreach (var item in first) list.Remove(item);
            for (int i = 0; i < first.Count; i++) list.Insert(i, first[i]);
        }
        public static T ValueOrDefault<T>(this IList<T> list, int index, T defaultValue = default(T)) =>
            list != null && index >= 0 && index < list.Count ? list[index] : defaultValue;
        public static bool ContainsIndex<T>(this IList<T> list, int index) => list != null && index >= 0 && index < list.Count;
        /// <summary>Sorts the list in place with a stable insertion sort</summary>
        public static void InsertSort<T>(this IList<T> list) where T : IComparable<T> => list.InsertSort((x, y) => x.CompareTo(y));
        public static void InsertSort<T>(this IList<T> list, Comparison<T> comparison)
        {
            for (var i = 1; i < list.Count; i++)
            {
                var item = list[i];
                var j = i - 1;
                for (; j >= 0 && comparison(list[j], item) > 0; j--) list[j + 1] = list[j];
                list[j + 1] = item;
            }
        }
        /// <summary>The items paired position by position with the other sequences</summary>
        public static IEnumerable<(T1, T2)> Zip<T1, T2>(this IEnumerable<T1> a, IEnumerable<T2> b) => a.Zip(b, (x, y) => (x, y));
        public static IEnumerable<(T1, T2, T3)> Zip<T1, T2, T3>(this IEnumerable<T1> a, IEnumerable<T2> b, IEnumerable<T3> c) =>
            a.Zip(b, (x, y) => (x, y)).Zip(c, (xy, z) => (xy.x, xy.y, z));
        public static IEnumerable<(T1, T2, T3, T4)> Zip<T1, T2, T3, T4>(this IEnumerable<T1> a, IEnumerable<T2> b, IEnumerable<T3> c, IEnumerable<T4> d) =>
            a.Zip(b, c).Zip(d, (x, w) => (x.Item1, x.Item2, x.Item3, w));
        public static IEnumerable<(T1, T2, T3, T4, T5)> Zip<T1, T2, T3, T4, T5>(this IEnumerable<T1> a, IEnumerable<T2> b, IEnumerable<T3> c, IEnumerable<T4> d, IEnumerable<T5> e) =>
            a.Zip(b, c, d).Zip(e, (x, v) => (x.Item1, x.Item2, x.Item3, x.Item4, v));
        public static IEnumerable<(T1, T2, T3, T4, T5, T6)> Zip<T1, T2, T3, T4, T5, T6>(this IEnumerable<T1> a, IEnumerable<T2> b, IEnumerable<T3> c, IEnumerable<T4> d, IEnumerable<T5> e, IEnumerable<T6> f) =>
            a.Zip(b, c, d, e).Zip(f, (x, u) => (x.Item1, x.Item2, x.Item3, x.Item4, x.Item5, u));
        /// <summary>The items paired with their indexes, for "foreach (var (item, index) in items.AndIndex())" and "items.AndIndex().Select(x => x.Index)"</summary>
        public static IEnumerable<(T Item, int Index)> AndIndex<T>(this IEnumerable<T> items) =>
            items.Select((x, i) => (x, i));
        /// <summary>The sequence as a list, cast when it already is one</summary>
        public static IList<T> CastOrToIList<T>(this IEnumerable<T> items) => items as IList<T> ?? items.ToList();
        public static bool Any<T>(this IEnumerable<T> items, T item) => items.Contains(item);
        public static int Count<T>(this IEnumerable<T> items, T item) => items.Count(x => Equals(x, item));
        /// <summary>The last count items</summary>
        public static IEnumerable<T> TakeLast<T>(this IEnumerable<T> items, int count) { var list = items.ToList(); return list.Skip(Math.Max(0, list.Count - count)); }
        public static string ToHexStr(this byte[] bytes) => bytes == null ? "" : string.Concat(bytes.Select(x => x.ToString("X2")));
        public static string ToHexStr(this byte value) => value.ToString("X2");
    }

    public static class ICollectionMixIn
    {
        public static bool IsNullOrEmpty<T>(this ICollection<T> items) => items == null || items.Count == 0;
        public static bool IsNotEmpty<T>(this ICollection<T> items) => items.IsNullOrEmpty().Not();
        public static bool ContainsAny<T>(this IEnumerable<T> items, IEnumerable<T> values) => values.Any(items.Contains);
        /// <summary>Cuts the list to count items, or pads it with default values up to count</summary>
        public static void Resize<T>(this List<T> list, int count)
        {
            if (list.Count > count) list.RemoveRange(count, list.Count - count);
            while (list.Count < count) list.Add(default);
        }
    }

    /// <summary>Extensions of dictionaries</summary>
    public static class IDictionaryMixIn
    {
        public static TValue ValueOrDefault<TKey, TValue>(this IDictionary<TKey, TValue> dic, TKey key, TValue defaultValue = default(TValue)) =>
            key != null && dic.TryGetValue(key, out var value) ? value : defaultValue;
        /// <summary>Replaces the entries by one for each key, the value made from the key</summary>
        public static IDictionary<TKey, TValue> Initialize<TKey, TValue>(this IDictionary<TKey, TValue> dic, IEnumerable<TKey> keys, Func<TKey, TValue> valueOf)
        {
            var list = keys.ToList();
            dic.Clear();
            foreach (var key in list) dic[key] = valueOf(key);
            return dic;
        }
        public static TValue GetOrAdd<TKey, TValue>(this IDictionary<TKey, TValue> dic, TKey key, TValue value) => dic.GetOrAdd(key, _ => value);
        public static TValue GetOrAdd<TKey, TValue>(this IDictionary<TKey, TValue> dic, TKey key, Func<TKey, TValue> valueOf)
        {
            if (!dic.TryGetValue(key, out var value)) dic[key] = value = valueOf(key);
            return value;
        }
        public static Dictionary<TKey, TValue> ToDictionary<TKey, TValue>(this IEnumerable<KeyValuePair<TKey, TValue>> items) =>
            items.ToDictionary(x => x.Key, x => x.Value);
    }

    /// <summary>Extensions of key/value pairs</summary>
    public static class KeyValuePairMixIn
    {
        /// <summary>The pairs with the prefix put before each key</summary>
        public static List<KeyValuePair<string, TValue>> AddKeyPrefix<TValue>(this IEnumerable<KeyValuePair<string, TValue>> items, string prefix) =>
            items.Select(x => new KeyValuePair<string, TValue>(prefix + x.Key, x.Value)).ToList();
        /// <summary>A group as its key and its items</summary>
        public static void Deconstruct<TKey, TValue>(this IGrouping<TKey, TValue> group, out TKey key, out IEnumerable<TValue> items)
        {
            key = group.Key;
            items = group;
        }

        public static void Deconstruct<TKey, TValue>(this KeyValuePair<TKey, TValue> pair, out TKey key, out TValue value)
        {
            key = pair.Key;
            value = pair.Value;
        }
        public static List<TValue> Values<TKey, TValue>(this IEnumerable<KeyValuePair<TKey, TValue>> items) => items.Select(x => x.Value).ToList();
        public static List<TKey> Keys<TKey, TValue>(this IEnumerable<KeyValuePair<TKey, TValue>> items) => items.Select(x => x.Key).ToList();
    }

    /// <summary>Cultures the code formats and parses with</summary>
    public static class CultureInfoMixIn
    {
        public static CultureInfo Japan { get; } = new CultureInfo("ja-JP");
        public static CultureInfo English { get; } = new CultureInfo("en-US");
    }

    /// <summary>Extensions of folders</summary>
    public static class DirectoryInfoMixIn
    {
        /// <summary>The file of this folder; a Windows sub-path (Resources\x) is taken with this system's separator</summary>
        public static FileInfo GetFile(this DirectoryInfo dir, string name) => new FileInfo(Path.Combine(dir.FullName, name.Replace('\\', Path.DirectorySeparatorChar)));
    }

    /// <summary>Extensions of files</summary>
    public static class FileInfoMixIn
    {
        /// <summary>The file renamed in its folder (an existing file of that name replaced)</summary>
        public static void Rename(this FileInfo file, string newName)
        {
            var to = Path.Combine(file.DirectoryName, newName);
            if (File.Exists(to)) File.Delete(to);
            file.MoveTo(to);
        }
        public static void WriteAllBytes(this FileInfo file, byte[] bytes) => File.WriteAllBytes(file.FullName, bytes);
        public static void WriteAllBytes(this FileInfo file, IEnumerable<byte> bytes) => File.WriteAllBytes(file.FullName, bytes.ToArray());
        /// <summary>The files the user picks in the open dialog, starting at this file's folder and name</summary>
        public static IList<FileInfo> SelectReadFiles(this FileInfo file, System.Windows.Forms.IWin32Window owner, string ext, bool checkFileExists) =>
            Utils.SelectReadFiles(owner, ext, file.FullName, checkFileExists).Select(x => new FileInfo(x)).ToList();
        /// <summary>Creates the file's folder (and the folders above it) when missing; a Windows path is read as one under Mono too</summary>
        public static void CreateDirectory(this FileInfo file) => Directory.CreateDirectory(Path.GetDirectoryName(file.FullName.Replace('\\', Path.DirectorySeparatorChar)));
        /// <summary>The file the user picks in the open dialog (one of exts), starting at this file's folder and name; null when cancelled</summary>
        public static FileInfo SelectReadFile(this FileInfo file, System.Windows.Forms.IWin32Window owner, IList<string> exts, bool checkFileExists) =>
            Utils.SelectReadFile(owner, exts, file.FullName, checkFileExists) is var path && path != "" ? new FileInfo(path) : null;
        public static FileInfo SelectReadFile(this FileInfo file, System.Windows.Forms.IWin32Window owner, string ext, bool checkFileExists) =>
            file.SelectReadFile(owner, new[] { ext }, checkFileExists);
        public static byte[] ReadAllBytes(this FileInfo file) => File.ReadAllBytes(file.FullName);
        public static string[] ReadAllLines(this FileInfo file) => File.ReadAllLines(file.FullName);
        public static void WriteAllText(this FileInfo file, string text, System.Text.Encoding encoding) => File.WriteAllText(file.FullName, text, encoding);
        public static string NameWithoutExtension(this FileInfo file) => Path.GetFileNameWithoutExtension(file.Name);
        /// <summary>The folder the user picks (starting at this one); null when cancelled</summary>
        public static DirectoryInfo SelectDir(this DirectoryInfo dir, System.Windows.Forms.IWin32Window owner)
        {
            using (var dlg = new System.Windows.Forms.FolderBrowserDialog { SelectedPath = dir.FullName })
                return dlg.ShowDialog(owner) == System.Windows.Forms.DialogResult.OK ? new DirectoryInfo(dlg.SelectedPath) : null;
        }
        /// <summary>The same folder, another name</summary>
        public static FileInfo ChangeName(this FileInfo file, string name) => new FileInfo(Path.Combine(file.DirectoryName ?? "", name));
        /// <summary>The file, or when it exists the first free "name (n).ext" beside it</summary>
        public static FileInfo ToUniqueName(this FileInfo file)
        {
            var res = file;
            for (var i = 1; res.Exists; i++)
                res = file.ChangeName($"{Path.GetFileNameWithoutExtension(file.Name)} ({i}){file.Extension}");
            return res;
        }
        /// <summary>Throws an IOException when another process holds the file open</summary>
        public static void IfLockedThenException(this FileInfo file)
        {
            if (!file.Exists) return;
            using (file.Open(FileMode.Open, FileAccess.ReadWrite, FileShare.None)) { }
        }
        public static byte[] ReadAll(this Stream stream)
        {
            using (var ms = new MemoryStream())
            {
                stream.CopyTo(ms);
                return ms.ToArray();
            }
        }
        public static void MoveTo(this FileInfo file, FileInfo dest, bool overwrite)
        {
            if (overwrite && dest.Exists) dest.Delete();
            file.MoveTo(dest.FullName);
        }
    }

    /// <summary>Shared random numbers</summary>
    public static class RandomMixIn
    {
        private static readonly Random Random = new Random();
        public static int Next(int min, int max) { lock (Random) return Random.Next(min, max); }
        public static double NextDouble() { lock (Random) return Random.NextDouble(); }

        private static T FromDbl<T>(double value) => (T)Convert.ChangeType(typeof(T) == typeof(double) || typeof(T) == typeof(float) || typeof(T) == typeof(decimal) ? value : Math.Round(value), typeof(T));

        /// <summary>A random value from min to max (both included for whole numbers)</summary>
        public static T Get<T>(Random rnd, T min, T max) where T : struct, IComparable<T>
        {
            var lo = Convert.ToDouble(min);
            var hi = Convert.ToDouble(max);
            double r;
            lock (rnd) r = rnd.NextDouble();
            var isWhole = !(typeof(T) == typeof(double) || typeof(T) == typeof(float) || typeof(T) == typeof(decimal));
            return isWhole ? FromDbl<T>(Math.Min(hi, Math.Floor(lo + r * (hi - lo + 1)))) : FromDbl<T>(lo + r * (hi - lo));
        }

        /// <summary>A random value min + step * n, not over max</summary>
        public static T Get<T>(Random rnd, T min, T max, T step) where T : struct, IComparable<T>
        {
            var lo = Convert.ToDouble(min);
            var st = Convert.ToDouble(step);
            if (st <= 0) return Get(rnd, min, max);
            var n = Get(rnd, 0, (int)Math.Floor((Convert.ToDouble(max) - lo) / st));
            return FromDbl<T>(lo + st * n);
        }

        public static T Get<T>(Random rnd, Range<T> range) where T : struct, IComparable<T> =>
            range.Step.HasValue ? Get(rnd, range.Min, range.Max, range.Step.Value) : Get(rnd, range.Min, range.Max);

        public static T[] GetArray<T>(Random rnd, int count, T min, T max) where T : struct, IComparable<T> =>
            Enumerable.Range(0, count).Select(_ => Get(rnd, min, max)).ToArray();

        public static T[] GetArray<T>(Random rnd, int count, T min, T max, T step) where T : struct, IComparable<T> =>
            Enumerable.Range(0, count).Select(_ => Get(rnd, min, max, step)).ToArray();

        public static T[] GetArray<T>(Random rnd, int count, Range<T> range) where T : struct, IComparable<T> =>
            Enumerable.Range(0, count).Select(_ => Get(rnd, range)).ToArray();

        /// <summary>A random value within center ± center * ampRatio</summary>
        public static T GetByCenter<T>(Random rnd, T center, double ampRatio) where T : struct, IComparable<T>
        {
            var c = Convert.ToDouble(center);
            var amp = Math.Abs(c * ampRatio);
            return Get(rnd, FromDbl<T>(c - amp), FromDbl<T>(c + amp));
        }
    }

    public static class ListMixIn
    {
        /// <summary>A reversed copy of the items</summary>
        public static List<T> ReverseList<T>(this IEnumerable<T> items) => items.Reverse().ToList();
        /// <summary>The items in order, split into count parts of at most ceil(n / count) items each</summary>
        public static IEnumerable<IEnumerable<T>> Divide<T>(this IEnumerable<T> items, int count)
        {
            var list = items.ToList();
            var size = Math.Max(1, (list.Count + count - 1) / Math.Max(1, count));
            for (var i = 0; i < list.Count; i += size) yield return list.Skip(i).Take(size);
        }
    }

    /// <summary>Short ways to make lists</summary>
    public static class List
    {
        public static List<T> New<T>(params T[] items) => items.ToList();
        /// <summary>min, min + 1, … up to max</summary>
        public static List<T> FromRange<T>(T min, T max) where T : struct, IComparable<T>
        {
            var res = new List<T>();
            for (var v = Convert.ToDouble(min); v <= Convert.ToDouble(max) + 1e-9; v++) res.Add((T)Convert.ChangeType(v, typeof(T)));
            return res;
        }
    }

    /// <summary>
    /// Text encryption with a key: AES over the UTF-8 text, the key's SHA-256 hash as the AES key,
    /// the result as Base64.
    /// </summary>
    public static class CryptoString
    {
        private static System.Security.Cryptography.Aes CreateAes(string key)
        {
            var aes = System.Security.Cryptography.Aes.Create();
            using (var sha = System.Security.Cryptography.SHA256.Create())
                aes.Key = sha.ComputeHash(Encoding.UTF8.GetBytes(key ?? ""));
            aes.IV = aes.Key.Take(16).ToArray();
            return aes;
        }

        public static string Encrypto(string str, string key)
        {
            using (var aes = CreateAes(key))
            using (var enc = aes.CreateEncryptor())
            {
                var bytes = Encoding.UTF8.GetBytes(str ?? "");
                return Convert.ToBase64String(enc.TransformFinalBlock(bytes, 0, bytes.Length));
            }
        }

        /// <summary>The library's own key: the real one is not in the tree (a placeholder, as IniOnMemoryEncryption's Key)</summary>
        private const string OwnKey = "ENCRYPTION_KEY_PLACEHOLDER";

        /// <summary>Encrypts with the library's own key</summary>
        public static string Encrypto(string str) => Encrypto(str, OwnKey);

        /// <summary>Decrypts with the library's own key</summary>
        public static string Decrypto(string str) => Decrypto(str, OwnKey);

        public static string Decrypto(string str, string key)
        {
            using (var aes = CreateAes(key))
            using (var dec = aes.CreateDecryptor())
            {
                var bytes = Convert.FromBase64String(str ?? "");
                return Encoding.UTF8.GetString(dec.TransformFinalBlock(bytes, 0, bytes.Length));
            }
        }
    }
}

using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;

namespace Ralvero.Common.Data
{
    /// <summary>Members the image-analysis pipeline (Ralvero.Common.IA) calls on common types</summary>
    public static class ImageAnalysisMixIns
    {
        /// <summary>Up or down</summary>
        public static bool IsV(this Way4 way) => way == Way4.Top || way == Way4.Bottom;

        /// <summary>Left or right</summary>
        public static bool IsH(this Way4 way) => way == Way4.Left || way == Way4.Right;

        /// <summary>The angle A (degrees) of sides A and B (Goniometry.LenABToDegA)</summary>
        public static double LenABToDegA(this double lenA, double lenB) => Goniometry.LenABToDegA(lenA, lenB);

        public static bool IsOdd(this int value) => value % 2 != 0;

        public static string Replace(this string str, string oldValue, string newValue, CompareOptions options)
        {
            var i = CultureInfo.InvariantCulture.CompareInfo.IndexOf(str, oldValue, options);
            return i < 0 ? str : str.Substring(0, i) + newValue + Replace(str.Substring(i + oldValue.Length), oldValue, newValue, options);
        }

        /// <summary>A colour from its name or "#RRGGBB"</summary>
        public static Color ToColor(this string str) => ColorTranslator.FromHtml(str);

        /// <summary>The text in double quotes</summary>
        public static string AddWQuote(this string str) => "\"" + str + "\"";

        /// <summary>Whether every item equals the value</summary>
        public static bool All<T>(this IEnumerable<T> items, T value) => items.All(x => EqualityComparer<T>.Default.Equals(x, value));

        public static List<T> Initialize<T>(this List<T> list, Func<int, T> valueOf, int count)
        {
            list.Initialize(count, valueOf);
            return list;
        }

        public static void Deconstruct<T1, T2>(this (T1, T2) tuple, out T1 item1, out T2 item2)
        {
            item1 = tuple.Item1;
            item2 = tuple.Item2;
        }

        /// <summary>A copy in another pixel format</summary>
        public static Bitmap Copy(this Bitmap bmp, PixelFormat format) => bmp.Clone(new Rectangle(0, 0, bmp.Width, bmp.Height), format);

        /// <summary>
        /// The value of an expression in which {0}, {1}, … stand for the arguments (numbers, booleans,
        /// quoted texts): arithmetic, comparisons, AND/OR/NOT, IIF(c, a, b), as DataTable.Compute reads them.
        /// An expression without placeholders and not computable is its own text.
        /// </summary>
        public static T Calc<T>(this string expression, params object[] args)
        {
            var text = Regex.Replace(expression, @"\{(\d+)\}", m => Literal(args[int.Parse(m.Groups[1].Value)]));
            object value;
            try { value = new DataTable { Locale = CultureInfo.InvariantCulture }.Compute(text, ""); }
            catch (Exception) when (!Regex.IsMatch(expression, @"\{\d+\}")) { value = expression; }
            if (value is T t) return t;
            if (typeof(T) == typeof(object)) return (T)value;
            return (T)Convert.ChangeType(value, Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T), CultureInfo.InvariantCulture);
        }

        static string Literal(object value)
        {
            switch (value) {
                case null: return "NULL";
                case bool b: return b ? "TRUE" : "FALSE";
                case string s: return "'" + s.Replace("'", "''") + "'";
                case IConvertible c: return c.ToString(CultureInfo.InvariantCulture);
                default: return "'" + value.ToString().Replace("'", "''") + "'";
            }
        }
    }
}

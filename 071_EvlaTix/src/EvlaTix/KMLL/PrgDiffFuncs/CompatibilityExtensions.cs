using System.Collections.Generic;

// アプリケーション間のお作法の差を吸収していく
namespace EvlaTix.KMLL.PrgDiffFuncs
{
    internal static class CompatibilityExtensions
    {
        /// <summary>
        /// 切り出し方法の違いを吸収する <see cref="string.Substring(int)"/>
        /// </summary>
        /// <param name="s"></param>
        /// <param name="begin"></param>
        /// <param name="end"></param>
        /// <returns></returns>
        public static string JavaSubstring(this string s, int begin, int end)
        {
            // Takes an end index, not a length, with the end excluded, so ("G01X10", 1, 3) gives
            // "01". An end before begin throws.
            return s.Substring(begin, end - begin);
        }

        /// <summary>
        /// <see cref="List{T}.GetRange(int, int)"/> <see cref="List{T}.Remove(T)"/> <see cref="List{T}.Insert(int, T)"/>
        /// </summary>
        /// <param name="input"></param>
        /// <param name="start"></param>
        /// <param name="count"></param>
        /// <param name="objects"></param>
        /// <returns></returns>
        public static List<T> Splice<T>(this List<T> input, int start, int count, params T[] objects)
        {
            // The removed range is copied before removal, so [a,b,c,d].Splice(1, 2, x) returns
            // [b,c] and leaves [a,x,d].
            var range = input.GetRange(start, count);
            input.RemoveRange(start, count);
            input.InsertRange(start, objects);
            return range;
        }
    }
}

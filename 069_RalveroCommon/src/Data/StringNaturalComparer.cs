using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;

namespace Ralvero.Common.Data
{
    /// <summary>
    /// Compares text the way people read it: runs of digits by their number ("M2" before "M10"),
    /// the other runs as text, ignoring case.
    /// </summary>
    public class StringNaturalComparer : IComparer<string>
    {
        public int Compare(string x, string y)
        {
            if (x == null || y == null) return x == null ? (y == null ? 0 : -1) : 1;
            var xs = Regex.Split(x, "([0-9]+)");
            var ys = Regex.Split(y, "([0-9]+)");
            for (var i = 0; i < Math.Min(xs.Length, ys.Length); i++)
            {
                int res;
                if (i % 2 == 1)
                {
                    // Both runs are digits (Split puts the captured runs at odd indexes): the shorter
                    // number without its leading zeros is the smaller one.
                    var a = xs[i].TrimStart('0');
                    var b = ys[i].TrimStart('0');
                    res = a.Length != b.Length ? a.Length.CompareTo(b.Length) : string.CompareOrdinal(a, b);
                }
                else
                {
                    res = string.Compare(xs[i], ys[i], StringComparison.CurrentCultureIgnoreCase);
                }
                if (res != 0) return res;
            }
            return xs.Length != ys.Length ? xs.Length.CompareTo(ys.Length) : string.CompareOrdinal(x, y);
        }
    }
}

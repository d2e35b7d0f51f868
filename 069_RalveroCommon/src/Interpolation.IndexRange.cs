using System;
using System.Collections.Generic;

namespace Ralvero.Common
{
  /// <summary>
  /// The segment search under the Interpolation overloads: xs[i]..xs[i+1] is the segment holding
  /// x (either order, so xs need not be sorted), searched within minIndex..maxIndex.
  /// </summary>
  public static partial class Interpolation
  {
    private static bool InSegment<TX>(IList<TX> xs, TX x, int i)
      where TX : IComparable
    {
      var a = x.CompareTo(xs[i]);
      var b = x.CompareTo(xs[i + 1]);
      return (a >= 0 && b <= 0) || (a <= 0 && b >= 0);
    }

    /// <summary>The first segment index holding x, or -1</summary>
    private static int FindIndex<TX>(IList<TX> xs, TX x, int minIndex, int maxIndex)
      where TX : IComparable
    {
      for (var i = minIndex; i < maxIndex; i++)
        if (InSegment(xs, x, i)) return i;
      return -1;
    }

    /// <summary>y at x; outside the xs, the end segment's line when outRangeIsSweep, else the nearest end's y</summary>
    public static TY Find<TX, TY>(IList<TX> xs, IList<TY> ys, TX x, int minIndex, int maxIndex, bool outRangeIsSweep)
      where TX : IComparable, IConvertible
      where TY : IComparable, IConvertible
    {
      return Calc(xs, ys, x, minIndex, maxIndex, outRangeIsSweep, FindIndex(xs, x, minIndex, maxIndex));
    }

    /// <summary>y at x, or defaultY when x lies outside the xs</summary>
    public static TY FindOrDefault<TX, TY>(IList<TX> xs, IList<TY> ys, TX x, int minIndex, int maxIndex, TY defaultY)
      where TX : IComparable, IConvertible
      where TY : IComparable, IConvertible
    {
      var index = FindIndex(xs, x, minIndex, maxIndex);
      return index < 0 ? defaultY : Calc(xs, ys, x, minIndex, maxIndex, false, index);
    }

    /// <summary>y of every segment that holds x (xs that go back and forth hold it more than once)</summary>
    public static List<TY> FindAll<TX, TY>(IList<TX> xs, IList<TY> ys, TX x, int minIndex, int maxIndex)
      where TX : IComparable, IConvertible
      where TY : IComparable, IConvertible
    {
      var res = new List<TY>();
      for (var i = minIndex; i < maxIndex; i++)
        if (InSegment(xs, x, i)) res.Add(Calc(xs[i], xs[i + 1], x, ys[i], ys[i + 1]));
      return res;
    }

    /// <summary>Like Find, searching outward from index (the last hit) both ways; index is set to the hit</summary>
    public static TY Find2Way<TX, TY>(IList<TX> xs, IList<TY> ys, TX x, int minIndex, int maxIndex, bool outRangeIsSweep, ref int index)
      where TX : IComparable, IConvertible
      where TY : IComparable, IConvertible
    {
      var start = Math.Max(minIndex, Math.Min(maxIndex - 1, index));
      var hit = -1;
      for (var d = 0; hit < 0 && (start - d >= minIndex || start + d < maxIndex); d++)
      {
        if (start + d < maxIndex && start + d >= minIndex && InSegment(xs, x, start + d)) hit = start + d;
        else if (start - d >= minIndex && start - d < maxIndex && InSegment(xs, x, start - d)) hit = start - d;
      }
      if (hit >= 0) index = hit;
      return Calc(xs, ys, x, minIndex, maxIndex, outRangeIsSweep, hit);
    }

    private static TX GetMin<TX>(this IList<TX> xs, int minIndex, int maxIndex)
      where TX : IComparable => xs[xs.GetMinIndex(minIndex, maxIndex)];

    private static int GetMinIndex<TX>(this IList<TX> xs, int minIndex, int maxIndex)
      where TX : IComparable
    {
      var res = minIndex;
      for (var i = minIndex; i <= maxIndex; i++) if (xs[i].CompareTo(xs[res]) < 0) res = i;
      return res;
    }

    private static int GetMaxIndex<TX>(this IList<TX> xs, int minIndex, int maxIndex)
      where TX : IComparable
    {
      var res = minIndex;
      for (var i = minIndex; i <= maxIndex; i++) if (xs[i].CompareTo(xs[res]) > 0) res = i;
      return res;
    }
  }
}

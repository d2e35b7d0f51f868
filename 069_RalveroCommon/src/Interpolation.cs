/*
 * Linear interpolation over numeric values of any IConvertible type: the generic Calc converts its
 * inputs to decimal, interpolates, and converts the result back to TY. The private table overload
 * picks the segment at index, or, outside the valid segments, extrapolates along an end segment or
 * returns an end value. The public Find, FindAll and Find2Way overloads forward with the full
 * range 0 to Count - 1 and outRangeIsSweep false.
 */
using System;
using System.Collections.Generic;

namespace Ralvero.Common
{
  public static partial class Interpolation
  {
    public static TY Calc<TX, TY>(TX xMin, TX xMax, TX x, TY yMin, TY yMax)
      where TX : IComparable, IConvertible
      where TY : IComparable, IConvertible
    {
      // ToDecimal throws OverflowException for values beyond decimal's range, e.g. a double of
      // 1e30.
      var xMinDecimal = xMin.ToDecimal(null);
      var xMaxDecimal = xMax.ToDecimal(null);
      var xDecimal = x.ToDecimal(null);
      var yMinDecimal = yMin.ToDecimal(null);
      var yMaxDecimal = yMax.ToDecimal(null);
      // Converting to an integer TY rounds to nearest even, e.g. 2.5 becomes 2.
      return (TY) Convert.ChangeType(Calc(xMinDecimal, xMaxDecimal, xDecimal, yMinDecimal, yMaxDecimal), typeof(TY));
    }

    private static decimal Calc(decimal xMin, decimal xMax, decimal x, decimal yMin, decimal yMax)
    {
      // A zero-width interval returns yMin instead of dividing by zero.
      if (xMax - xMin == 0)
        return yMin;
      // Example: xMin 0, xMax 10, x 5, yMin 100, yMax 200 gives 5 * 100 / 10 + 100 = 150; x 20
      // extrapolates to 300.
      return (x - xMin) * (yMax - yMin) / (xMax - xMin) + yMin;
    }

    private static TY Calc<TX, TY>(IList<TX> xs, IList<TY> ys, TX x, int minIndex, int maxIndex, bool outRangeIsSweep, int index)
      where TX : IComparable, IConvertible
      where TY : IComparable, IConvertible
    {
      // Valid segment indexes run from minIndex to maxIndex - 1, each spanning xs[index] to
      // xs[index + 1]; any other index is treated as out of range.
      if (index > maxIndex - 1 || index < minIndex)
      {
        var lessThanMin = x.CompareTo(xs.GetMin(minIndex, maxIndex)) < 0;
        // With sweeping and at least two points, x below the smallest xs extrapolates along the
        // first segment and any other x along the last.
        if (outRangeIsSweep && minIndex != maxIndex)
        {
          return lessThanMin ? Calc(xs[minIndex], xs[minIndex + 1], x, ys[minIndex], ys[minIndex + 1]) : Calc(xs[maxIndex - 1], xs[maxIndex], x, ys[maxIndex - 1], ys[maxIndex]);
        }
        // Without sweeping, the result is the ys value at the index GetMinIndex or GetMaxIndex
        // returns.
        return ys[lessThanMin ? xs.GetMinIndex(minIndex, maxIndex) : xs.GetMaxIndex(minIndex, maxIndex)];
      }
      return Calc(xs[index], xs[index + 1], x, ys[index], ys[index + 1]);
    }

    public static TY Find<TX, TY>(IList<TX> xs, IList<TY> ys, TX x)
      where TX : IComparable, IConvertible
      where TY : IComparable, IConvertible
    {
      return Find(xs, ys, x, 0, xs.Count - 1);
    }

    public static TY Find<TX, TY>(IList<TX> xs, IList<TY> ys, TX x, int minIndex, int maxIndex)
      where TX : IComparable, IConvertible
      where TY : IComparable, IConvertible
    {
      return Find(xs, ys, x, minIndex, maxIndex, false);
    }

    /// <summary>
    /// Null lists return defaultY before Count is read.
    /// </summary>
    public static TY FindOrDefault<TX, TY>(IList<TX> xs, IList<TY> ys, TX x, TY defaultY)
      where TX : IComparable, IConvertible
      where TY : IComparable, IConvertible
    {
      if (xs == null)
        return defaultY;
      if (ys == null)
        return defaultY;
      return FindOrDefault(xs, ys, x, 0, xs.Count - 1, defaultY);
    }

    public static List<TY> FindAll<TX, TY>(IList<TX> xs, IList<TY> ys, TX x)
      where TX : IComparable, IConvertible
      where TY : IComparable, IConvertible
    {
      return FindAll(xs, ys, x, 0, xs.Count - 1);
    }

    public static TY Find2Way<TX, TY>(IList<TX> xs, IList<TY> ys, TX x, ref int index)
      where TX : IComparable, IConvertible
      where TY : IComparable, IConvertible
    {
      return Find2Way(xs, ys, x, 0, xs.Count - 1, ref index);
    }

    public static TY Find2Way<TX, TY>(IList<TX> xs, IList<TY> ys, TX x, int minIndex, int maxIndex, ref int index)
      where TX : IComparable, IConvertible
      where TY : IComparable, IConvertible
    {
      return Find2Way(xs, ys, x, minIndex, maxIndex, false, ref index);
    }
  }
}

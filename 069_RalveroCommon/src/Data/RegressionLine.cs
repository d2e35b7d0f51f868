using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.Data
{
  public static class RegressionLine
  {
    public static FirstOrderCoe Calc(IList<double> xs, IList<double> ys)
    {
      if (xs == null)
      {
        throw new ArgumentNullException();
      }
      if (ys == null)
      {
        throw new ArgumentNullException();
      }
      if (xs.Count != ys.Count)
      {
        throw new ArgumentException();
      }

      // No points give a flat line through zero, and one point gives a flat line through its y
      // value.
      if (xs.Count == 0)
      {
        return new FirstOrderCoe(0.0, 0.0);
      }
      if (xs.Count == 1)
      {
        return new FirstOrderCoe(0, ys[0]);
      }
      if (xs.Count == 2)
      {
        // そのまま計算すると誤差が大きくなるため、座標差分で計算
        double dx = xs[1] - xs[0];
        double dy = ys[1] - ys[0];
        // Two points with the same x give a flat line at the first y instead of dividing by zero.
        if (dx == 0)
          return new FirstOrderCoe(0, ys[0]);
        return new FirstOrderCoe(dy / dx, ys[0] - dy / dx * xs[0]);
      }
      var ave = new Statistics();
      var ate = new Statistics();
      ave.AddRange(xs);
      ate.AddRange(ys);
      var ret2 = new List<double>();
      for (int i = 0; i < xs.Count; i++)
      {
        ret2.Add((xs[i] - ave.Ave) * (ys[i] - ate.Ave));
      }
      var temp = new Statistics();
      temp.AddRange(ret2);
      // The correlation coefficient, found as the mean product of deviations divided by the
      // product of the population standard deviations.
      // All x equal or all y equal give a flat line at the mean y instead of dividing by zero.
      if (ave.Sdp == 0 || ate.Sdp == 0)
        return new FirstOrderCoe(0, ate.Ave);
      double kyusaGyaku = temp.Ave / (ave.Sdp * ate.Sdp);
      // 有効数字誤差を少なくするため、propertyにセットせず直接計算する。
      var ret = new FirstOrderCoe();
      // The slope is the correlation times the ratio of the y and x standard deviations.
      ret.A = (decimal)(kyusaGyaku * (ate.Sdp / ave.Sdp));
      ret.B = (decimal)ate.Ave - ret.A * (decimal)ave.Ave;
      return ret;
    }
  }
}

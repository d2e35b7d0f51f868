/*
 * Represents a straight line y = A·x + B, with slope A and intercept B stored through the base
 * class indexer at indices 1 and 0. A line can be built from its coefficients, from two points, or
 * by a least-squares fit to samples. It can then be intersected with another line or solved for x.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace Ralvero.Common.Data;

public class FirstOrderCoe : NthOrderCoe
{
    public FirstOrderCoe() : base(1) { }
    public FirstOrderCoe(decimal a, decimal b) : base(1)
    {
        A = a;
        B = b;
    }
    public FirstOrderCoe(double a, double b) : base(1)
    {
        A = a.ToDecimal();
        B = b.ToDecimal();
    }
    public FirstOrderCoe(double x1, double y1, double x2, double y2) : base(1)
    {
        double dif_x = x2 - x1;
        double dif_y = y2 - y1;
        // When the two x values nearly match, the slope would be infinite, so the result becomes a
        // flat line at y1; for example, (3,1) and (3,5) give A=0 and B=1.
        if (dif_x.Nearly0())
        {
            A = 0.0M;
            B = y1.ToDecimal();
        }
        else
        {
            A = (dif_y / dif_x).ToDecimal();
            B = (y1 - dif_y / dif_x * x1).ToDecimal();
        }
    }

    public decimal A
    {
        get { return this[1]; }
        set { this[1] = value; }
    }
    public decimal B
    {
        get { return this[0]; }
        set { this[0] = value; }
    }
    public PointF? GetIntersection(FirstOrderCoe coe2)
    {
        // Equal slopes mean the lines are parallel or identical, so there is no single crossing
        // point and null is returned.
        if (A == coe2.A) return null;

        PointF pt = new PointF();
        // Solving A·x + B = A2·x + B2 gives x = (B2−B)/(A−A2), computed in decimal before the
        // cast.
        pt.X = (float)((coe2.B - B) / (A - coe2.A));
        pt.Y = A.ToFloat() * pt.X + B.ToFloat();
        return pt;
    }

    public virtual double CalcInverse(double value)
    {
        // A flat line has no inverse, so 0 is returned instead of dividing by a near-zero slope.
        if (A.ToDbl().Nearly0())
        {
            return 0.0;
        }
        return (value - B.ToDbl()) / A.ToDbl();
    }

    public static FirstOrderCoe CalcLeastSquare(IList<double> xs, IList<double> ys)
    {
        // With fewer than two samples the identity line y = x is returned.
        var ret = new FirstOrderCoe(1.0, 0.0);
        if (xs.Count < 2)
        {
            return ret;
        }

        double x_sum = 0;
        double x2_sum = 0;
        double y_sum = 0;
        double xy_sum = 0;
        // ys must hold at least as many items as xs.
        for (int i = 0; i < xs.Count; ++i)
        {
            x_sum += xs[i];
            x2_sum += xs[i] * xs[i];
            y_sum += ys[i];
            xy_sum += xs[i] * ys[i];
        }
        // The denominator is zero when all xs are equal, and then y = x is kept; for xs {0,1,2}
        // and ys {1,3,5} it is 3·5−9=6, which gives A=(39−27)/6=2 and B=(45−39)/6=1.
        decimal bunbo = (xs.Count * x2_sum - x_sum * x_sum).ToDecimal();
        if (bunbo != 0M)
        {
            ret.A = (xs.Count * xy_sum - x_sum * y_sum).ToDecimal() / bunbo;
            ret.B = (x2_sum * y_sum - x_sum * xy_sum).ToDecimal() / bunbo;
        }

        return ret;
    }
    public void Deconstruct(out decimal a, out decimal b)
    {
        a = A; b = B;
    }
}

/*
 * Represents a quadratic y = A·x² + B·x + C whose coefficients are stored through the base class
 * indexer, A at index 2 down to C at index 0. CalcInverse solves it for x at a given y.
 */
using System;
using System.Collections.Generic;

namespace Ralvero.Common.Data;

public class SecondOrderCoe : NthOrderCoe
{
    public SecondOrderCoe() : base(2) { }
    public SecondOrderCoe(decimal a, decimal b, decimal c) : base(2)
    {
        A = a;
        B = b;
        C = c;
    }
    public SecondOrderCoe(double a, double b, double c) : base(2)
    {
        A = a.ToDecimal();
        B = b.ToDecimal();
        C = c.ToDecimal();
    }

    public decimal A
    {
        get { return this[2]; }
        set { this[2] = value; }
    }
    public decimal B
    {
        get { return this[1]; }
        set { this[1] = value; }
    }
    public decimal C
    {
        get { return this[0]; }
        set { this[0] = value; }
    }

    public virtual List<double> CalcInverse(double value)
    {
        // When A is nearly zero the curve is the line B·x + C, so the single x comes from
        // FirstOrderCoe, which itself returns 0 if B is also flat.
        if (A.ToDbl().Nearly0())
        {
            var res1 = new FirstOrderCoe(B, C);
            return List.New<double>(new double[] { res1.CalcInverse(value) });
        }
        var ret = new List<double>();
        // The discriminant is computed for A·x² + B·x + (C − value) = 0; for A=1, B=0, C=0 and
        // value 4 it is 16, which gives roots 2 and −2.
        double D = B.ToDbl() * B.ToDbl() - 4 * A.ToDbl() * (C.ToDbl() - value);
        if (D < 0)
        {
            // A negative discriminant means there is no real x, and an empty list is returned.
            return ret;
        }
        double DD = Math.Sqrt(D);
        ret.Add((-B.ToDbl() + DD) / (2 * A.ToDbl()));
        // When D is 0, both entries hold the same root.
        ret.Add((-B.ToDbl() - DD) / (2 * A.ToDbl()));
        return ret;
    }
}

/*
 * Produces normally distributed random numbers with mean mu and standard deviation sigma, using
 * the Box–Muller transform over uniform samples from System.Random.
 */
using System;

namespace Ralvero.Common.Data;

/// <summary>
/// Box-Muller 방법으로 bin sigma 값으로 데이터를 발생시킵니다.
/// </summary>
public class RandomBoxMuller
{
    readonly System.Random random;
    public RandomBoxMuller()
    {
        random = new System.Random(Environment.TickCount);
    }

    public RandomBoxMuller(int seed)
    {
        random = new System.Random(seed);
    }
    public double Next(double mu = 0.0, double sigma = 1.0, bool getCos = true)
    {
        double r1, r2;
        if (getCos)
        {
            double z0;
            // r1 is redrawn while it is nearly zero, because Log(0) is negative infinity.
            do { z0 = random.NextDouble(); r1 = z0; } while (z0.NearlyEquals(0));
            r2 = random.NextDouble();
            // getCos picks the cosine or sine form; each call draws new uniforms, so the matching
            // sine value is not kept for a later call.
            return Math.Sqrt(-2.0 * Math.Log(r1)) * Math.Cos(2.0 * Math.PI * r2) * sigma + mu;
        }
        else
        {
            double z1;
            do { z1 = random.NextDouble(); r1 = z1; } while (z1.NearlyEquals(0));
            r2 = random.NextDouble();
            return Math.Sqrt(-2.0 * Math.Log(r1)) * Math.Sin(2.0 * Math.PI * r2) * sigma + mu;
        }
    }
}

using System;
using GalleVio;

namespace EvlaTix.KMLib.Welders
{
    /// <summary>
    /// Welding amount of a fillet weld: the deposited area from the wire's melting rate, the legs of
    /// the triangle of that area, and the heat input.
    /// </summary>
    public static class WelderCalc
    {
        /// <summary>Density of the steel wire (g/mm³)</summary>
        const double SteelDensity = 7.85e-3;

        /// <summary>
        /// Deposited area (mm²): the melted wire volume per minute (mm³/min) over the travel per
        /// minute (speed cm/min × 10).
        /// </summary>
        public static double CalcArea(WeldingCoefficient coef, double current, double speed) =>
            coef.MeltingRate(current) / SteelDensity / (speed * 10);

        /// <summary>Area (mm²) of a fillet whose two legs are legLength (mm): legLength² / 2</summary>
        public static double CalcArea(double legLength) => legLength * legLength / 2;

        /// <summary>Speed (cm/min) at which the current (A) deposits the area (mm²): CalcArea solved for the speed</summary>
        public static double CalcSpeed(WeldingCoefficient coef, double current, double area) =>
            coef.MeltingRate(current) / SteelDensity / (area * 10);

        /// <summary>
        /// Current (A) that deposits the area (mm²) at the speed (cm/min): the positive root of
        /// B × I² + A × I = area × speed × 10 × density; NaN where there is none.
        /// </summary>
        public static double CalcCurrent(WeldingCoefficient coef, double speed, double area)
        {
            var rate = area * speed * 10 * SteelDensity;
            if (coef.B == 0)
                return coef.A == 0 ? double.NaN : rate / coef.A;
            var current = (-coef.A + Math.Sqrt(coef.A * coef.A + 4 * coef.B * rate)) / (2 * coef.B);
            return current >= 0 ? current : double.NaN;
        }

        /// <summary>
        /// One leg (mm) of the right triangle of the area whose legs stand as ratio to otherRatio:
        /// area = leg × otherLeg / 2.
        /// </summary>
        public static double CalcLegLength(double area, double ratio, double otherRatio) =>
            Math.Sqrt(2 * area * ratio / otherRatio);

        /// <summary>Heat input (J/cm): current (A) × voltage (V) × 60 over the speed (cm/min)</summary>
        public static double CalcCalorie(double current, double volt, double speed) =>
            current * volt * 60 / speed;
    }
}

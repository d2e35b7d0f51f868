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

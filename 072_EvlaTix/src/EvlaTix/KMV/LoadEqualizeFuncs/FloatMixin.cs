/*
 * Extension methods turn float values into text, choosing plain formatting, a dot-string form, or
 * an integer scaled by a MinValueCalcInfo coefficient.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMVL;
using System;

namespace EvlaTix.KMV.LoadEqualizeFuncs
{
    public static class FloatMixin
    {
        public static float NanToZero(this float value)
        {
            return value.IsNaN() ? 0 : value;
        }

        public static string NcVarToString(this float value, char varChar,
            MinValueCalcInfo minValueInfo = null)
        {
            // Only the letters N, S and G get the plain float text; any other letter goes through
            // the dot-string or scaled-integer path.
            return varChar.EqualsAny('N', 'S', 'G') ? 
                value.ToString() : GetDotString(value, minValueInfo);
        }

        /// <summary>
        /// Values below 0.001, including zero and negatives, are raised to 0.001 before formatting.
        /// </summary>
        public static string NcVarToStringMinLimit(this float value,
            MinValueCalcInfo minValueInfo = null)
            => GetDotString(Math.Max(value, 0.001f), minValueInfo);

        /// <summary>
        /// A null info keeps the dot-string form; with DecPtExist false, value 2 and coefficient
        /// 0.5 give 4.
        /// </summary>
        private static string GetDotString(float value, MinValueCalcInfo minValueInfo) =>
            (minValueInfo?.DecPtExist ?? true) 
                ? NcValueHelper.GetDotString(value)
                : (value / minValueInfo.MinValueCoeff).ToInt().ToString();
    }

    public class MinValueCalcInfo
    {
        public bool DecPtExist { get; set; }
        /// <summary>
        /// A default-constructed info has DecPtExist false and coefficient 1.
        /// </summary>
        public double MinValueCoeff { get; set; } = 1.0;

        public MinValueCalcInfo()
        { }

        public MinValueCalcInfo(bool decPtExist, double minValueCoeff)
        {
            DecPtExist = decPtExist;
            MinValueCoeff = minValueCoeff;
        }
    }
}

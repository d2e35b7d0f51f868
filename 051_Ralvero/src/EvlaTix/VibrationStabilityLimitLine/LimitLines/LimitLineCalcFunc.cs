/*
 * Identifies modal mass, stiffness and damping from a measured amplitude-versus-frequency response
 * and builds the 2×2 matrices used by the limit-line calculations. CalcMKC trims the response to
 * the compliance range in CalcParam and takes the peak and its half-power width from
 * CalcG_MaxRange. From these it fills a CalcMkcParam with equal diagonal M, K and C matrices.
 * GetChoice sorts the cut start and end angles into one of three angle cases, and CalcA0 evaluates
 * the matching closed-form expressions into an A0 matrix, reading the case from
 * LimitLineParam.Choice, so that field has to be set before the call. CalcFuncMixin supplies
 * in-place scaling, element conversion and the 2×2 complex add, multiply, inverse and eigen
 * routines.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.VibrationStabilityLimitLine.Properties;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.VibrationStabilityLimitLine.LimitLines
{

    /// <summary>
    /// mkc
    /// </summary>
    class CalcMkcParam
    {
        /// <summary>
        /// Each matrix is 2×2 and diagonal, with the same value on both axes; MValue, KValue and
        /// CValue2 are those diagonal entries, and CValue is the dimensionless bandwidth ratio that
        /// CValue2 is derived from.
        /// </summary>
        internal double[,] M { get; set; }
        internal double[,] K { get; set; }
        internal double[,] C { get; set; }

        internal double MValue { get; set; }
        internal double KValue { get; set; }
        internal double CValue { get; set; }
        internal double CValue2 { get; set; }
        /// <summary>
        /// DeltaOmega, Ohm and GMax are the half-power width, peak frequency and peak amplitude
        /// measured from the trimmed response, the inputs that M, K and C are derived from.
        /// </summary>
        public double DeltaOmega { get; set; }
        public double Ohm { get; set; }
        public double GMax { get; set; }

    }




    /// <summary>
    /// CalcExFunc
    /// </summary>
    static class LimitLineCalcFunc
    {

        /// <summary>
        /// m, k, cパラメータを計算する
        /// </summary>
        /// <param name="amp"></param>
        /// <param name="freq"></param>
        /// <param name="param"></param>
        /// <returns></returns>
        internal static CalcMkcParam CalcMKC(List<float> amp, List<float> freq, CalcParam param)
        {
            var rtn = new CalcMkcParam();

            // FirstOrDefault yields 0 when no frequency reaches the minimum, so the range then
            // starts at the first sample; the end index falls back to LastIndex() when no
            // frequency reaches the maximum.
            var rangeStartIndex = freq.Indexes().FirstOrDefault(x => freq[x] >= param.ComplianceRangeMin);
            var rangeEndIndex = freq.Indexes().FirstOrDefault(x => freq[x] >= param.ComplianceRangeMax, freq.LastIndex());
            // GetRange takes end minus start elements, so the sample at rangeEndIndex itself is
            // excluded; e.g. start 3 and end 10 keep indices 3 to 9.
            var ampRange = amp.GetRange(rangeStartIndex, rangeEndIndex - rangeStartIndex);
            var freqRange = freq.GetRange(rangeStartIndex, rangeEndIndex - rangeStartIndex);
            var maxIndex = ampRange.GetMaxIndex();
            rtn.GMax = ampRange[maxIndex];
            //幅の計算
            var gMaxMin = rtn.GMax / Math.Sqrt(2);
            rtn.Ohm = freqRange[maxIndex];
            rtn.DeltaOmega = CalcG_MaxRange(ampRange, freqRange, gMaxMin, maxIndex);
            // Half-power bandwidth ratio: e.g. a width of 10 Hz at a 100 Hz peak gives 0.05.
            rtn.CValue = rtn.DeltaOmega / (2 * rtn.Ohm);
            // Stiffness from the peak compliance: with ratio 0.05 and GMax 1e-6, K =
            // 1/(2·0.05·1e-6) = 1e7.
            rtn.KValue = 1 / (2 * rtn.CValue * rtn.GMax);
            rtn.K = new[,] { { rtn.KValue, 0 }, { 0, rtn.KValue } };
            // Mass from K = m·(2πf)²; continuing the example, 1e7/(2π·100)² ≈ 25.3.
            rtn.MValue = rtn.KValue / Math.Pow(2 * Math.PI * rtn.Ohm, 2);
            rtn.M = new[,] { { rtn.MValue, 0 }, { 0, rtn.MValue } };
            // Damping coefficient 2·√(m·k)·ratio; in the example 2·√(25.3·1e7)·0.05 ≈ 1591.
            rtn.CValue2 = 2 * Math.Sqrt(rtn.MValue * rtn.KValue) * rtn.CValue;
            rtn.C = new[,] { { rtn.CValue2, 0 }, { 0, rtn.CValue2 } };

            // When the flag is set, fixed matrices replace M, K and C, while MValue, KValue,
            // CValue, CValue2 and the measured values keep the computed numbers.
            if (ChangeDebugMKC)
            {
                rtn.M = new[,] { { 2.44, 0 }, { 0, 2.44 } };
                rtn.K = new[,] { { 4.14, 0 }, { 0, 4.14 } };
                // MultiplyArray scales in place, so K ends with 4.14e6 on its diagonal.
                rtn.K.MultiplyArray(1000 * 1000);
                rtn.C = new double[,] { { 240, 0 }, { 0, 240 } };
            }

            return rtn;
        }


        // ReSharper disable once InconsistentNaming
        static bool ChangeDebugMKC { get; set; } = false;


        //Gmaxの計算の半値幅は
        //f1、f2で囲まれる部分になっていたのでこれを一部変えるメソッド
        static double CalcG_MaxRange(List<float> ampRange, List<float> freqRange, double gMaxMin, int maxIndex)
        {
            // Returns the frequency of the first sample whose amplitude is below gMaxMin, scanning
            // from index 0, or the last frequency when none drops below; that sample is taken as
            // is, with no interpolation between neighbours.
            double CalcUnderValueHz(List<float> amp, List<float> freq)
            {
                for (int i = 0; i < amp.Count; i++)
                {
                    if (amp[i] < gMaxMin) return freq[i];
                }

                return freq.Last();
            }
            {
                // Both halves include the peak sample, which never ends a scan when GMax is
                // positive, since GMax is above GMax/√2.
                var takeIndex = maxIndex + 1;
                // Reversing the samples up to the peak makes the scan walk from the peak toward
                // lower frequencies; if none drops below, Last() of the reversed list is the
                // range's first frequency.
                var half1Amp = ampRange.GetRange(0, takeIndex).ToList(); half1Amp.Reverse();
                var half1Freq = freqRange.GetRange(0, takeIndex).ToList(); half1Freq.Reverse();

                var minHz = CalcUnderValueHz(half1Amp, half1Freq);

                var half2Amp = ampRange.GetRange(maxIndex, ampRange.Count - maxIndex);
                var half2Freq = freqRange.GetRange(maxIndex, freqRange.Count - maxIndex);
                var maxHz = CalcUnderValueHz(half2Amp, half2Freq);

                // Example: amplitudes 1, 3, 5, 4, 2 at 10 to 50 Hz peak at 30 Hz with level ≈3.54;
                // the left scan stops at 20 Hz, the right at 50 Hz, giving 30.
                return maxHz - minHz;
            }


        }

        /// <summary>
        /// Replacement for linspace.
        /// </summary>
        /// <param name="start"></param>
        /// <param name="end"></param>
        /// <param name="num"></param>
        /// <returns></returns>
        internal static double[] LinerSpace(double start, double end, int num)
        {
            // The end value is appended rather than computed, so the last element equals end
            // exactly; e.g. 0, 1, 5 gives space 0.25 and 0, 0.25, 0.5, 0.75, 1.
            double space = (end - start) / (num - 1);
            return
                (num - 1)
                .Times()
                .Select(x => start + x * space)
                .Concat(new[] { end })
                .ToArray();
        }



        /// <summary>
        /// Classifies the cut start and end angles, in radians: 1 when both lie in [0, π/2], 2 when
        /// start is in [0, π/2] and end in [π/2, π], 3 when both lie in [π/2, π], otherwise 0. The
        /// tests run in that order and share the π/2 boundary, so start π/2 with end π/2 gives 1
        /// and start π/2 with end π gives 2. A 0 stored in Choice makes CalcA0 throw.
        /// </summary>
        internal static int GetChoice(CalcParam calcParam)
        {
            int choice = 0;

            var cutStartAngle = calcParam.CutStartAngle;
            var cutEndAngle = calcParam.CutEndAngle;
            if (0 <= cutStartAngle && cutStartAngle <= Math.PI / 2
                && 0 <= cutEndAngle && cutEndAngle <= Math.PI / 2)
            {
                choice = 1;
            }
            else if (0 <= cutStartAngle && cutStartAngle <= Math.PI / 2
                && Math.PI / 2 <= cutEndAngle && cutEndAngle <= Math.PI)
            {
                choice = 2;
            }
            else if (Math.PI / 2 <= cutStartAngle && cutStartAngle <= Math.PI
                && Math.PI / 2 <= cutEndAngle && cutEndAngle <= Math.PI)
            {
                choice = 3;
            }

            return choice;
        }


        /// <summary>
        /// Each entry is an expression in Kr and the doubled-angle sines and cosines, evaluated at
        /// the end angle minus the same expression at the start angle; the case is read from
        /// limitLineParam.Choice, not recomputed from the angles.
        /// </summary>
        internal static double[,] CalcA0(LimitLineParam limitLineParam, CalcParam calcParam)
        {
            double[,] a0 = new double[2, 2];
            var cutStartAngle = calcParam.CutStartAngle;
            var cutEndAngle = calcParam.CutEndAngle;
            var Kr = calcParam.Kr;
            var cutterCount = calcParam.CutterCount;
            var cos2p = Math.Cos(2 * cutEndAngle);
            var sin2p = Math.Sin(2 * cutEndAngle);
            var cos2b = Math.Cos(2 * cutStartAngle);
            var sin2b = Math.Sin(2 * cutStartAngle);


            switch (limitLineParam.Choice)
            {
                case 1:
                    a0[0, 0] = cos2p - 2 * Kr * cutEndAngle + Kr * sin2p
                             - (cos2b - 2 * Kr * cutStartAngle + Kr * sin2b);
                    a0[0, 1] = -sin2p - 2 * cutEndAngle + Kr * cos2p
                             - (-sin2b - 2 * cutStartAngle + Kr * cos2b);
                    a0[1, 0] = -sin2p + 2 * cutEndAngle + Kr * cos2p
                             - (-sin2b + 2 * cutStartAngle + Kr * cos2b);
                    a0[1, 1] = -cos2p - 2 * Kr * cutEndAngle - Kr * sin2p
                             - (-cos2b - 2 * Kr * cutStartAngle - Kr * sin2b);
                    break;
                case 2:
                    {
                        // cos π is exactly -1, but sin π comes out as about 1.2e-16 in floating
                        // point rather than 0.
                        var cos2pi = Math.Cos(2 * (Math.PI / 2));
                        var sin2pi = Math.Sin(2 * (Math.PI / 2));
                        // Case 2 splits the span at π/2: the case-3 expressions from π/2 to the
                        // end angle plus the case-1 expressions from the start angle to π/2.
                        a0[0, 0] = sin2p + 2 * Kr * cutEndAngle - Kr * sin2p - 2 * cutEndAngle
                                 - (sin2pi + 2 * Kr * (Math.PI / 2) - Kr * sin2pi - 2 * (Math.PI / 2))
                                 + (cos2pi - 2 * Kr * (Math.PI / 2) + Kr * sin2pi)
                                 - (cos2b - 2 * Kr * cutStartAngle + Kr * sin2b);
                        a0[0, 1] = cos2p + Kr * cos2p
                                 - (cos2pi + Kr * cos2pi)
                                 + (-sin2pi - 2 * (Math.PI / 2) + Kr * cos2pi)
                                 - (-sin2b - 2 * cutStartAngle + Kr * cos2b);
                        a0[1, 0] = cos2p + Kr * cos2p
                                 - (cos2pi + Kr * cos2pi)
                                 + (-sin2pi + 2 * (Math.PI / 2) + Kr * cos2pi)
                                 - (-sin2b + 2 * cutStartAngle + Kr * cos2b);
                        a0[1, 1] = sin2p + 2 * Kr * cutEndAngle + Kr * sin2p + 2 * cutEndAngle
                                 - (sin2pi + 2 * Kr * (Math.PI / 2) + Kr * sin2pi + 2 * (Math.PI / 2))
                                 + (-cos2pi - 2 * Kr * (Math.PI / 2) - Kr * sin2pi)
                                 - (-cos2b - 2 * Kr * cutStartAngle - Kr * sin2b);
                        break;
                    }
                case 3:
                    {
                        // Case 3 uses only the [π/2, π] expressions between the two angles.
                        a0[0, 0] = sin2p + 2 * Kr * cutEndAngle - Kr * sin2p - 2 * cutEndAngle
                                 - (sin2b + 2 * Kr * cutStartAngle - Kr * sin2b - 2 * cutStartAngle);
                        a0[0, 1] = cos2p + Kr * cos2p - (cos2b + Kr * cos2b);
                        a0[1, 0] = cos2p + Kr * cos2p - (cos2b + Kr * cos2b);
                        a0[1, 1] = sin2p + 2 * Kr * cutEndAngle + Kr * sin2p + 2 * cutEndAngle
                                 - (sin2b + 2 * Kr * cutStartAngle + Kr * sin2b + 2 * cutStartAngle);
                        break;
                    }
                default:
                    // Reached for Choice 0, the value GetChoice returns when the angles fit no
                    // case, and for any number other than 1 to 3.
                    throw new ArgumentException("Invalid choice value");
            }

            // Scales every entry in place by cutterCount/(4π); e.g. 4 cutters give a factor of 1/π
            // ≈ 0.318.
            a0.MultiplyArray(cutterCount / (Math.PI * 4));
            return a0;
        }
    }


    /// <summary>
    /// Extension methods for the matrix work; the 2×2 routines read only indices 0 and 1 of each
    /// dimension, so extra cells of larger arrays are ignored, and every method here except
    /// MultiplyArray returns a new array.
    /// </summary>
    static class CalcFuncMixin
    {
        //配列の全値に値をかける
        internal static void MultiplyArray(this double[,] matrix, double value)
        {
            // Modifies the caller's array in place and returns nothing, so every holder of a
            // shared matrix sees the change.
            for (int r = 0; r < matrix.GetLength(0); r++)
            {
                for (int c = 0; c < matrix.GetLength(1); c++)
                {
                    matrix[r, c] *= value;
                }
            }
        }


        #region 行列計算

        // ReSharper disable InconsistentNaming
        internal static System.Numerics.Complex[,] Add2X2(this System.Numerics.Complex[,] matrixA, System.Numerics.Complex[,] matrixB)
        {
            return new[,]
            {
                {matrixA[0,0] + matrixB[0,0], matrixA[0,1] + matrixB[0,1]},
                {matrixA[1,0] + matrixB[1,0], matrixA[1,1] + matrixB[1,1]}
            };
        }
        internal static System.Numerics.Complex[,] Add2X2(this System.Numerics.Complex[,] matrixA,  double[,] matrixB)
        {

            // Mixed overloads widen the double matrix to Complex with zero imaginary parts before
            // the element-wise sum, keeping the operand order.
            return matrixA.Add2X2(matrixB.Convert());
        }
        // ReSharper restore InconsistentNaming

        internal static System.Numerics.Complex[,] Add2X2(this double[,] matrixA,  System.Numerics.Complex[,] matrixB)
        {

            return matrixA.Convert().Add2X2(matrixB);
        }

        //配列要素の型変換
        internal static System.Numerics.Complex[,] Convert(this double[,] matrix)
        {
            return matrix.Convert<double, System.Numerics.Complex>(x => new System.Numerics.Complex(x, 0));
        }

        /// <summary>
        /// 行列のスカラー積
        /// </summary>
        /// <param name="matrix"></param>
        /// <param name="scalar"></param>
        /// <returns></returns>
        internal static System.Numerics.Complex[,] Multiply2X2(this double[,] matrix, System.Numerics.Complex scalar)
        {
            return matrix.Convert().Multiply2X2(scalar);
        }

        internal static System.Numerics.Complex[,] Multiply2X2(this System.Numerics.Complex[,] matrix, System.Numerics.Complex scalar)
        {
            return new[,]
            {
                {matrix[0,0] * scalar, matrix[0,1] * scalar},
                {matrix[1,0] * scalar, matrix[1,1] * scalar}
            };
        }


        /// <summary>
        /// 2次元配列の中身を一括で型キャストする
        /// </summary>
        /// <typeparam name="TSrc"></typeparam>
        /// <typeparam name="TDst"></typeparam>
        /// <param name="matrix"></param>
        /// <param name="convertFunc"></param>
        /// <returns></returns>
        internal static TDst[,] Convert<TSrc, TDst>(this TSrc[,] matrix, Func<TSrc, TDst> convertFunc)
        {
            // The output has the input's shape; the Product of the row and column index sequences
            // visits each (row, column) pair, and the source array is not written to.
            var (rowCount, colCount) = (matrix.GetLength(0), matrix.GetLength(1));
            var ret = new TDst[rowCount, colCount];
            rowCount.Times()
                .Product(colCount.Times())
                .ToList()
                .ForEach(x =>
                {
                    var (rIndex, cIndex) = x;//分解変数
                    ret[rIndex, cIndex] = convertFunc(matrix[rIndex, cIndex]);
                });
            return ret;
        }

        //逆行列を求める
        internal static System.Numerics.Complex[,] Inverse2X2(this System.Numerics.Complex[,] matrix)
        {
            var a = matrix[0, 0];
            var b = matrix[0, 1];
            var c = matrix[1, 0];
            var d = matrix[1, 1];
            // Adjugate divided by the determinant; e.g. [[2,0],[0,4]] has det 8 and inverse
            // [[0.5,0],[0,0.25]].
            var det = a * d - b * c;
            var invDet = (System.Numerics.Complex)1 / det;
            return new System.Numerics.Complex[,]
            {
                { d * invDet, -b * invDet },
                { -c * invDet, a * invDet }
            };
        }

        /// <summary>
        /// 行列の内容物を変換したうえで行列同士を乗算(主にnew[Complex]=double*mixedComplexを想定)
        /// </summary>
        /// <param name="matrixA"></param>
        /// <param name="matrixB"></param>
        /// <returns></returns>
        internal static System.Numerics.Complex[,] Dot2X2(this double[,] matrixA, System.Numerics.Complex[,] matrixB)
        {
            return matrixA.Convert().Dot2X2(matrixB);
        }
        internal static System.Numerics.Complex[,] Dot2X2(this  System.Numerics.Complex[,] matrixA, double[,] matrixB)
        {
            return matrixA.Dot2X2(matrixB.Convert());
        }
        /// <summary>
        /// 行列同士の掛け算
        /// </summary>
        /// <param name="matrixA"></param>
        /// <param name="matrixB"></param>
        /// <returns></returns>
        internal static System.Numerics.Complex[,] Dot2X2(this System.Numerics.Complex[,] matrixA, System.Numerics.Complex[,] matrixB)
        {
            // Row-times-column product; operand order matters, since A·B and B·A differ in
            // general.
            return new[,]
            {
                {
                    matrixA[0,0] * matrixB[0,0] + matrixA[0,1] * matrixB[1,0],
                    matrixA[0,0] * matrixB[0,1] + matrixA[0,1] * matrixB[1,1]
                },
                {
                    matrixA[1,0] * matrixB[0,0] + matrixA[1,1] * matrixB[1,0],
                    matrixA[1,0] * matrixB[0,1] + matrixA[1,1] * matrixB[1,1]
                }
            };
        }

        /// <param name="matrix"></param>
        /// <returns></returns>
        public static System.Numerics.Complex[] CalcEigenValues(this System.Numerics.Complex[,] matrix)
        {
            var a = matrix[0, 0];
            var b = matrix[0, 1];
            var c = matrix[1, 0];
            var d = matrix[1, 1];
            // Eigenvalues are the roots of λ² − Tλ + D with trace T and determinant D; the complex
            // square root also covers a negative discriminant. Example: [[2,1],[1,2]] gives T 4, D
            // 3, root 2, and values 1 then 3.
            var T = a + d;
            var D = a * d - b * c;
            var sqrt = System.Numerics.Complex.Sqrt(T * T - 4 * D);
            var d1 = (T - sqrt) / 2.0;
            var d2 = (T + sqrt) / 2.0;
            return new[] { d1, d2 };
        }
        // ReSharper restore InconsistentNaming

        /// <param name="matrix"></param>
        /// <returns></returns>
        public static (System.Numerics.Complex[,], System.Numerics.Complex[]) CalcEvd(this System.Numerics.Complex[,] matrix)
        {
            var valArr = matrix.CalcEigenValues();//固有値配列
            var vecArr = new System.Numerics.Complex[2, 2];//固有ベクトル配列
            // Column i is the eigenvector for valArr[i], found from the first row (a − λ)x + b·y =
            // 0 with x fixed at 1, so matrix[0,1] has to be nonzero and the vectors are not
            // normalised; for [[2,1],[1,2]] the columns are (1, −1) and (1, 1).
            for (var i = 0; i < 2; i++)
            {
                vecArr[0, i] = 1;
                vecArr[1, i] = (valArr[i] - matrix[0, 0]) / matrix[0, 1];
            }
            return (vecArr, valArr);
        }
        #endregion
    }

    /// <summary>
    /// Matrices and settings handed between limit-line steps; Choice selects the CalcA0 case and is
    /// accepted only as 1 to 3, and A0 can hold that method's result.
    /// </summary>
    class LimitLineParam
    {
        internal double[,] M { get; set; }
        internal double[,] K { get; set; }
        internal double[,] C { get; set; }
        internal int Choice { get; set; }
        public double[,] A0 { get; set; }
        public double[] WC { get; set; }
    }
}

/*
 * Keeps polynomial coefficients, where index n multiplies x to the power n, and evaluates them in
 * Calc. Through ConfigBase it saves and loads them as keys Value0, Value1 and so on, and reading
 * only refills the slots the constructor made. CalcLeastSquare fits a polynomial of a given degree
 * to sample points by solving the normal equations with Gauss.
 */
namespace Ralvero.Common.Data
{
    using System;
    using System.Collections.Generic;
    using static System.Math;

    public class NthOrderCoe : ConfigBase
    {
        private readonly List<decimal> _Values = new();

        public NthOrderCoe(int orderMax)
        {
            // Starts as the identity polynomial, so Calc(x) returns x until values are set;
            // orderMax 2 gives [0, 1, 0].
            for (int i = 0; i <= orderMax; i++)
            {
                this._Values.Add(i == 1 ? 1 : 0);
            }

            this.Validate();
        }

        public NthOrderCoe(IList<decimal> values) : this(values.Count - 1)
        {
            // A list of n values gives orders 0 to n-1. The values are copied after the chained
            // constructor's Validate, so they are stored as given; an empty list leaves no
            // coefficients and Calc returns 0.
            foreach (var order in values.Indexes())
            {
                this[order] = values[order];
            }
        }

        public NthOrderCoe(IList<double> values) : this(values.Count - 1)
        {
            foreach (var order in values.Indexes())
            {
                this[order] = values[order].ToDecimal();
            }
        }

        public int OrderCount
        {
            get { return this._Values.Count; }
        }

        public int OrderMax
        {
            get { return this._Values.Count - 1; }
        }


        public decimal this[int order]
        {
            get
            {
                return this._Values[order];
            }
            set
            {
                this._Values[order] = value;
            }
        }

        public Range<decimal> ValueRange
        {
            // The bounds used by Validate are -10000 and 10000; a new Range is built on each
            // access.
            get { return new(-10000, 10000, 0.000000000000001m); }
        }

        protected override string DefaultFilePath
        {
            get { return ""; }
        }

        protected override bool ReadInner(IniBase ini)
        {
            for (int i = 0; i < this._Values.Count; i++)
            {
                // Missing keys fall back to the identity defaults.
                this._Values[i] = ini.GetValue<decimal>("Value" + i, i == 1 ? 1 : 0);
            }

            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            for (int i = 0; i < this._Values.Count; i++)
            {
                ini.SetValue("Value" + i, this._Values[i]);
            }

            return true;
        }

        public override void Validate()
        {
            for (int order = 0; order < this._Values.Count; order++)
            {
                this._Values[order] = this.ValueRange.ValidateValue(this._Values[order]);
            }
        }

        public void CutZeroOfDecimalPlaces()
        {
            for (int order = 0; order < this._Values.Count; order++)
            {
                // Round-trips through a string with up to 15 decimal places, which drops trailing
                // zeros and rounds anything finer; 1.2500 becomes 1.25.
                this._Values[order] = decimal.Parse(this._Values[order].ToString("0.###############"));
            }
        }

        public virtual double Calc(double value)
        {
            decimal sum = default;
            // Coefficients [1, 2, 3] at x = 2 give 1 + 4 + 12 = 17.
            for (int order = 0; order < this._Values.Count; order++)
            {
                sum += this._Values[order] * Math.Pow(value, order).ToDecimal();
            }

            return (double)sum;
        }

        public static NthOrderCoe CalcLeastSquare(IList<double> xs, IList<double> ys, int dimension)
        {
            // dimension arrives as the degree and becomes the number of unknowns. ys is read at
            // every index of xs, so it needs at least as many items.
            dimension++;

            //Gaussの消去法で求める連立方程式の係数を求める
            double[,] gauss = new double[dimension, dimension + 1];

            //格納先を初期化する
            for (int way = 0; way < dimension; ++way)
            {
                for (int high = 0; high < dimension + 1; ++high)
                {
                    gauss[way, high] = 0;
                }
            }

            //式を比較して計算をする
            for (int high = 0; high < dimension; ++high)
            {
                for (int way = 0; way < dimension; ++way)
                {
                    for (int m = 0; m < xs.Count; ++m)
                    {
                        // Cell (high, way) is the sum of x^(high+way); points (0,1) and (1,3) at
                        // degree 1 give [[2,1],[1,1]].
                        gauss[high, way] += Math.Pow(xs[m], high + way);
                    }
                }
            }


            for (int high = 0; high < dimension; ++high)
            {
                for (int m = 0; m < xs.Count; ++m)
                {
                    // The right-hand column is the sum of x^high times y, [4, 3] for those points,
                    // which solves to [1, 2], the line y = 1 + 2x.
                    gauss[high, dimension] += Math.Pow(xs[m], high) * ys[m];
                }
            }

            return new NthOrderCoe(Gauss(gauss, dimension));
        }

        private static double[] Gauss(double[,] p_A, int p_Dimension)
        {
            //ガウス変換を行う
            for (int x = 0; x < p_Dimension; ++x)
            {
                double maxval = 0.0;
                int maxline = x;

                //ガウスの消去法の場合の最大は左辺行列の対角線
                for (int y = x; y < p_Dimension; ++y)
                {
                    // Before any elimination, each column x swaps in the row from x downward with
                    // the largest absolute value in that column.
                    if (maxval < Math.Abs(p_A[y, x]))
                    {
                        maxval = Math.Abs(p_A[y, x]);
                        maxline = y;
                    }
                }
                //計算して一番大きく数値が出たところと入れ替えを行う
                if (maxline != x)
                {
                    double w = 0;

                    for (int i = 0; i < p_Dimension + 1; ++i)
                    {
                        w = p_A[x, i];
                        p_A[x, i] = p_A[maxline, i];
                        p_A[maxline, i] = w;

                    }
                }
            }

            for (int x = 0; x < p_Dimension; ++x)
            {
                // Divides row x by its pivot and clears the rows below, leaving an upper triangle
                // with 1 on the diagonal. A zero pivot yields infinities or NaN, not an exception.
                double temp = p_A[x, x];

                p_A[x, x] = 1;
                for (int i = x + 1; i < p_Dimension + 1; ++i)
                {
                    p_A[x, i] = p_A[x, i] / temp;
                }
                for (int y = x + 1; y < p_Dimension; ++y)
                {
                    double dw = p_A[y, x];
                    for (int i = x + 1; i < p_Dimension + 1; ++i)
                    {
                        p_A[y, i] = p_A[y, i] - dw * p_A[x, i];
                    }
                    p_A[y, x] = 0;
                }
            }

            //結果用の変数
            var result = new double[p_Dimension];
            for (int i = 0; i < p_Dimension; ++i)
            {
                result[i] = 0;
            }

            //最後の右辺を入れる
            for (int g = p_Dimension - 1; 0 <= g; --g)
            {
                //結果用にいれておく
                result[g] = p_A[g, p_Dimension];

                // Each unknown is its right-hand value minus the already solved unknowns to its
                // right times their coefficients.
                for (int h = p_Dimension - 1; g < h; --h)
                {
                    //対角線に1をおいているので引いていく
                    result[g] -= p_A[g, h] * result[h];
                }
            }

            return result;
        }
    }
}

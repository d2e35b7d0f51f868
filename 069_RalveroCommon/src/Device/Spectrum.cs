/*
 * Holds a sampled curve as two parallel lists, wavelengths in Waves and values in Values, and
 * provides resampling, smoothing, arithmetic, CSV I/O and range statistics. Binary operators
 * between two spectra first resample the right operand onto the left operand's wavelengths with
 * ConvertWaves, so a result has the left operand's grid and length. Operators, Smooth,
 * ConvertWaves, CalcAbsorbance and ValidateValues build new instances, while Clear and ReadCsv
 * change this one. Count is taken from Waves, and the index-based loops rely on Values having the
 * same length. SpectrumMixIn sums spectra with operator + starting from a clone of the first one,
 * so sums and averages follow the first spectrum's grid.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.Device
{
    /// <summary>反射率など</summary>
    public class Spectrum
    {
        /// <summary>強度</summary>
        public List<double> Values { get; }
        /// <summary>波長</summary>
        public List<double> Waves { get; }
        /// <summary>コンストラクタ</summary>
        public Spectrum()
        {
            this.Values = new List<double>();
            this.Waves = new List<double>();
        }
        /// <summary>コンストラクタ</summary>
        public Spectrum(IList<double> values, IList<double> waves)
        {
            // The given lists are copied into new lists, so later changes to the inputs do not
            // affect this spectrum.
            this.Values = new List<double>(values);
            this.Waves = new List<double>(waves);
        }
        /// <summary>すべての値をクリアする</summary>
        public void Clear()
        {
            this.Values.Clear();
            this.Waves.Clear();
        }
        /// <summary>波長の数</summary>
        public int Count { get { return this.Waves.Count; } }
        /// <summary>判定処理</summary>
        /// <param name="waves"></param>
        /// <returns></returns>
        public bool WavesEquals(IList<double> waves)
        {
            // Grids of different length never match, and elements are compared with NearlyEquals,
            // so tiny floating-point differences still count as equal.
            if (this.Waves.Count != waves.Count) return false;
            for (int i = 0; i < this.Waves.Count; i++)
            {
                if (!this.Waves[i].NearlyEquals(waves[i])) return false;
            }
            return true;
        }
        /// <summary>波長を変換する</summary>
        /// <param name="waves"></param>
        /// <returns></returns>
        public Spectrum ConvertWaves(IList<double> waves)
        {
            // On a matching grid a copy is returned rather than this, so the caller can change the
            // result without touching the source.
            if (this.WavesEquals(waves)) return this.Clone();
            var spectrum = new Spectrum();
            foreach (var wave in waves)
            {
                spectrum.Waves.Add(wave);
                // Each target wavelength gets a value interpolated from this spectrum's own
                // points.
                spectrum.Values.Add(Interpolation.Find(this.Waves, this.Values, wave));
            }
            return spectrum;
        }
        /// <summary>複製して返す</summary>
        /// <returns></returns>
        public Spectrum Clone()
        {
            return new Spectrum(this.Values, this.Waves);
        }
        /// <summary>テスト用スペクトルを返す</summary>
        /// <param name="minValue"></param>
        /// <param name="maxValue"></param>
        /// <param name="waves"></param>
        /// <returns></returns>
        public static Spectrum CreateForDebug(double minValue, double maxValue, IList<double> waves)
        {
            var spectrum = new Spectrum();
            foreach (var wave in waves)
            {
                spectrum.Waves.Add(wave);
                spectrum.Values.Add(Utils.GetRandom(minValue, maxValue));
            }
            return spectrum;
        }
        /// <summary>スムージング</summary>
        /// <param name="smoothPt"></param>
        /// <returns></returns>
        public Spectrum Smooth(int smoothPt)
        {
            // smoothPt must be an odd number of at least 1; other values throw a plain Exception.
            if (smoothPt < 1)
            {
                throw new Exception();
            }
            if (smoothPt % 2 != 1)
            {
                throw new Exception();
            }
            if (smoothPt == 1)
            {
                return this.Clone();
            }
            // w is the half-width, so smoothPt 5 gives w = 2 neighbours on each side.
            var w = (smoothPt - 1) / 2;
            var spectrum = new Spectrum();
            for (int i = 0; i < this.Values.Count; i++)
            {
                // The centre has weight 1 and a neighbour at distance j has weight 1/4^j, so for w
                // = 2 the weights are 1/16, 1/4, 1, 1/4, 1/16 and their sum d is 1.625.
                var d0 = 1.0;
                var v = this.Values[i] / d0;
                var d = d0;
                for (int j = 1; j <= w; j++)
                {
                    d0 /= 4;
                    int index;
                    // Indexes are clamped at the ends, so the edge sample stands in for missing
                    // neighbours. For example, at i = 0 with w = 1, v = V0 + V0/4 + V1/4 and d =
                    // 1.5.
                    index = Math.Max(i - j, 0);
                    v += this.Values[index] * d0;
                    d += d0;
                    index = Math.Min(i + j, this.Values.Count - 1);
                    v += this.Values[index] * d0;
                    d += d0;
                }
                spectrum.Waves.Add(this.Waves[i]);
                // Dividing by the weight sum d keeps a flat curve unchanged.
                spectrum.Values.Add(v / d);
            }
            return spectrum;
        }
        public static Spectrum operator +(Spectrum x, Spectrum y)
        {
            var spectrum = new Spectrum();
            // The result has x's wavelengths and length, with y's values interpolated onto them.
            var y2 = y.ConvertWaves(x.Waves);
            for (int i = 0; i < x.Count; i++)
            {
                spectrum.Waves.Add(x.Waves[i]);
                spectrum.Values.Add(x.Values[i] + y2.Values[i]);
            }
            return spectrum;
        }
        public static Spectrum operator +(Spectrum x, double y)
        {
            var spectrum = new Spectrum();
            for (int i = 0; i < x.Count; i++)
            {
                spectrum.Waves.Add(x.Waves[i]);
                spectrum.Values.Add(x.Values[i] + y);
            }
            return spectrum;
        }
        public static Spectrum operator -(Spectrum x, Spectrum y)
        {
            var spectrum = new Spectrum();
            var y2 = y.ConvertWaves(x.Waves);
            for (int i = 0; i < x.Count; i++)
            {
                spectrum.Waves.Add(x.Waves[i]);
                spectrum.Values.Add(x.Values[i] - y2.Values[i]);
            }
            return spectrum;
        }
        public static Spectrum operator -(Spectrum x, double y)
        {
            var spectrum = new Spectrum();
            for (int i = 0; i < x.Count; i++)
            {
                spectrum.Waves.Add(x.Waves[i]);
                spectrum.Values.Add(x.Values[i] - y);
            }
            return spectrum;
        }
        public static Spectrum operator *(Spectrum x, Spectrum y)
        {
            var spectrum = new Spectrum();
            var y2 = y.ConvertWaves(x.Waves);
            for (int i = 0; i < x.Count; i++)
            {
                spectrum.Waves.Add(x.Waves[i]);
                spectrum.Values.Add(x.Values[i] * y2.Values[i]);
            }
            return spectrum;
        }
        public static Spectrum operator *(Spectrum x, double y)
        {
            var spectrum = new Spectrum();
            for (int i = 0; i < x.Count; i++)
            {
                spectrum.Waves.Add(x.Waves[i]);
                spectrum.Values.Add(x.Values[i] * y);
            }
            return spectrum;
        }
        public static Spectrum operator /(Spectrum x, Spectrum y)
        {
            var spectrum = new Spectrum();
            var y2 = y.ConvertWaves(x.Waves);
            for (int i = 0; i < x.Count; i++)
            {
                spectrum.Waves.Add(x.Waves[i]);
                // A zero divisor yields 0 instead of infinity or NaN.
                if (y2.Values[i] == 0.0)
                {
                    spectrum.Values.Add(0.0);
                }
                else
                {
                    spectrum.Values.Add(x.Values[i] / y2.Values[i]);
                }
            }
            return spectrum;
        }
        public static Spectrum operator /(Spectrum x, double y)
        {
            var spectrum = new Spectrum();
            for (int i = 0; i < x.Count; i++)
            {
                spectrum.Waves.Add(x.Waves[i]);
                // Dividing by scalar zero gives all zeros.
                if (y == 0.0)
                {
                    spectrum.Values.Add(0.0);
                }
                else
                {
                    spectrum.Values.Add(x.Values[i] / y);
                }
            }
            return spectrum;
        }
        public virtual bool ReadCsv(string path)
        {
            // The spectrum is cleared first, so a failed read leaves it empty.
            Clear();
            var csv = new Csv();
            if (!csv.Read(path)) return false;
            foreach (var line in csv)
            {
                // Rows with fewer than two fields are skipped and extra columns are ignored;
                // column 0 is the wavelength and column 1 the value.
                if (line.Count >= 2)
                {
                    Waves.Add(line[0].ToDbl());
                    Values.Add(line[1].ToDbl());
                }
            }
            return true;
        }
        public virtual bool WriteCsv(string path)
        {
            var csv = new Csv();
            for (int i = 0; i < this.Count; i++)
            {
                // Each row is wavelength then value, formatted with double.ToString in the current
                // culture.
                csv.Add(
                    this.Waves[i].ToString(),
                    this.Values[i].ToString());
            }
            if (!csv.Write(path, false)) return false;
            return true;
        }
        public Spectrum CalcAbsorbance()
        {
            // Values are treated as percentages: 50 becomes 0.5 and then -log10(0.5) ≈ 0.301,
            // while 100 gives 0 and 0 gives positive infinity.
            var sp = this / 100;
            for (int i = 0; i < sp.Count; i++)
            {
                sp.Values[i] = -Math.Log10(sp.Values[i]);
            }
            return sp;
        }
        /// <summary>平均を求める</summary>
        /// <param name="waveMin"></param>
        /// <param name="waveMax"></param>
        /// <returns></returns>
        public double Average(double waveMin, double waveMax)
        {
            return Span(waveMin, waveMax).AverageOrDefault();
        }
        /// <summary>合計を求める</summary>
        /// <param name="waveMin"></param>
        /// <param name="waveMax"></param>
        /// <returns></returns>
        public double Sum(double waveMin, double waveMax)
        {
            return Span(waveMin, waveMax).Sum();
        }
        /// <summary>指定された範囲のデータを返す</summary>
        /// <param name="waveMin"></param>
        /// <param name="waveMax"></param>
        /// <returns></returns>
        private List<double> Span(double waveMin, double waveMax)
        {
            // Picks the values whose wavelength passes IsBetween(waveMin, waveMax), keeping their
            // order.
            return Count.Times().Where(i => Waves[i].IsBetween(waveMin, waveMax)).Select(i => Values[i]).ToList();
        }
        /// <summary>数値の検査修正</summary>
        /// <param name="defaultValue"></param>
        /// <returns></returns>
        public Spectrum ValidateValues(double defaultValue = 0)
        {
            // Works on a clone, so this spectrum is left unchanged.
            var spectrum = this.Clone();
            for (int i = 0; i < spectrum.Count; i++)
            {
                spectrum.Values[i] = spectrum.Values[i].ToValue(defaultValue);
            }
            return spectrum;
        }
    }
    /// <summary>スペクトルの拡張メソッド</summary>
    public static class SpectrumMixIn
    {
        /// <summary>平均を返す</summary>
        /// <param name="spectrums"></param>
        /// <returns></returns>
        public static Spectrum Average(this IEnumerable<Spectrum> spectrums)
        {
            var list = spectrums.ToList();
            // Empty input returns an empty spectrum and avoids dividing by a count of zero.
            if (list.IsNullOrEmpty()) return new Spectrum();
            // The sum is divided by the count with the scalar operator. For example, three spectra
            // average as (s1+s2+s3)/3 on s1's grid.
            return list.Sum() / list.Count;
        }
        /// <summary>合計を返す</summary>
        /// <param name="spectrums"></param>
        /// <returns></returns>
        public static Spectrum Sum(this IEnumerable<Spectrum> spectrums)
        {
            var list = spectrums.ToList();
            if (list.IsNullOrEmpty()) return new Spectrum();
            // The running result starts on the first spectrum's wavelengths and keeps them
            // throughout.
            var spectrum = list.First().Clone();
            foreach (var x in list.Skip(1))
            {
                // Each later spectrum is resampled onto the running result's grid before being
                // added.
                spectrum += x;
            }
            return spectrum;
        }
    }
}

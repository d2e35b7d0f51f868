using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// 移動平均計算の抽象クラス。<br />
	/// 平均以外にも、直近の値群から最大値などの所定の計算結果を求める。
	/// </summary>
	public abstract class MovingCalcBase
	{
		#region 元データ
		/// <summary>
		/// これから移動平均計算する値達。
		/// </summary>
		protected Queue<double> SrcValues { get; private set; }
		#endregion

		#region 直近
		/// <summary>
		/// 直近値（NaNの場合あり）。
		/// </summary>
		protected double LastSrcValue { get; private set; }

		/// <summary>
		/// 直近に計算した値（NaNの場合あり）。
		/// </summary>
		protected double LastDestValue { get; private set; }
		#endregion

		/// <summary>
		/// 移動平均計算で、平均する個数。<br />
		/// 1個の場合は、直近の値を示す。<br />
		/// 2個の場合は、直近の２値を示す。
		/// </summary>
		public int Count { get; private set; }

		/// <summary>
		/// 現在の合計値。
		/// </summary>
		protected double Sum { get; private set; }

		/// <summary>
		/// 現在の最大値。
		/// </summary>
		private double _Max { get; set; }

		/// <summary>
		/// 現在の最小値。
		/// </summary>
		private double _Min { get; set; }

		/// <summary>
		/// 移動平均計算の抽象クラス。
		/// </summary>
		protected MovingCalcBase() : this(0)
		{
		}

		/// <summary>
		/// 移動平均計算の抽象クラス。
		/// </summary>
		/// <param name="count">移動平均計算で、平均する個数（直近からcount個の値を計算対象にする）。</param>
		protected MovingCalcBase(int count)
		{
			// Count is set before Clear so that subclasses which rebuild state in Clear, such as
			// MovingRms, see the window size.
			this.Count = count;
			this.Clear();
		}

		/// <summary>
		/// 移動平均を実施するデータを投入し、結果を返す。
		/// </summary>
		/// <param name="value">移動平均を実施するデータ</param>
		/// <returns>移動平均を実施した結果。</returns>
		public float Calc(float value)
		{
			return this.Calc(value.ToDbl()).ToFloat();
		}

		/// <summary>
		/// 移動平均を実施するデータを投入し、結果を返す。
		/// </summary>
		/// <param name="value">移動平均を実施するデータ</param>
		/// <returns>移動平均を実施した結果。キューに値が無い場合は0。</returns>
		public double Calc(double value)
		{
			// 直近の値をキューに追加
			this.SrcValues.Enqueue(value);

			// 直近の値をフィールドに格納
			this.LastSrcValue = value;

			// 合計値
			this.Sum += value;

			// 最大値・最小値を更新
			this._Max = Math.Max(this._Max, value);
			// Max and Min are NaN after Clear; Math.Max and Math.Min return NaN when either
			// argument is NaN, so the cached extreme stays NaN and is rebuilt lazily.
			this._Min = Math.Min(this._Min, value);

			// キューが最大個数より多い場合
			if (this.SrcValues.Count > this.Count)
			{
				// キューから最も過去の値を取り出す
				var old = this.SrcValues.Dequeue();

				// 合計値
				this.Sum -= old;

				// 取り出した値が最大値・最小値だった場合は、再計算させる。
				if (old >= this._Max)
				{
					// The removed value may have been the extreme, so the cache is invalidated and
					// the Max getter rescans the queue.
					this._Max = double.NaN;
				}
				if (old <= this._Min)
				{
					this._Min = double.NaN;
				}
			}

			// キューにまだ値が無かった場合は、戻す。
			if (this.SrcValues.Count <= 0)
			{
				return 0;
			}

			// キューに値があった場合は、移動平均して戻す
			this.LastDestValue = this.Calc();
			return this.LastDestValue;
		}

		/// <summary>
		/// 渡されたデータ群を移動平均し、戻す。
		/// </summary>
		/// <param name="values">移動平均したいデータ群（指定順に移動平均します。）</param>
		/// <returns>渡したデータ群と、同じ数の個数で、移動平均後のデータ群を戻す。</returns>
		public List<float> CalcRange(IList<float> values)
		{
			return this.CalcRange(values.ToDbls().ToList()).ToFloats().ToList();
		}

		/// <summary>
		/// 渡されたデータ群を移動平均し、戻す。
		/// </summary>
		/// <param name="values">移動平均したいデータ群（指定順に移動平均します。）</param>
		/// <returns>渡したデータ群と、同じ数の個数で、移動平均後のデータ群を戻す。</returns>
		public List<double> CalcRange(IList<double> values)
		{
			var result = new List<double>();
			foreach (var value in values)
			{
				result.Add(this.Calc(value));
			}
			return result;
		}

		/// <summary>
		/// インスタンスが保持する状態を消す。
		/// </summary>
		public virtual void Clear()
		{
			this.SrcValues = new Queue<double>();
			this.LastSrcValue = double.NaN;
			this.LastDestValue = double.NaN;
			this._Max = double.NaN;
			this._Min = double.NaN;
			this.Sum = 0.0;
		}

		/// <summary>
		/// `<see cref="MovingCalcBase.SrcValues"/>`が格納している現在の個数
		/// </summary>
		public int BufferedCount
		{
			get { return this.SrcValues.Count; }
		}

		#region static method

		/// <summary>
		/// 値群から、平均を求めて、戻す。
		/// </summary>
		/// <typeparam name="T">計算オブジェクトの種類</typeparam>
		/// <param name="values">平均する対象のデータ</param>
		/// <returns>全ての値を投入した後の、最後の計算結果</returns>
		/// <remarks>
		/// 例。
		/// <code>
		///   var lastAvgValue = MovingCalcBase.Calc&lt;MovingAvg&gt;(values);
		/// </code>
		/// </remarks>
		public static float Calc<T>(IList<float> values) where T : MovingCalcBase, new()
		{
			return Calc<T>(values.ToDbls().ToList()).ToFloat();
		}

		/// <summary>
		/// 値群から、平均を求めて、最後に<see cref="MovingCalcBase.LastDestValue"/>を戻す。
		/// </summary>
		/// <typeparam name="T">計算オブジェクトの種類</typeparam>
		/// <param name="values">平均する対象のデータ</param>
		/// <returns>全ての値を投入した後の、最後の計算結果</returns>
		public static double Calc<T>(IList<double> values) where T : MovingCalcBase, new()
		{
			// 移動平均計算オブジェクトをnewする。
			var movingCalc = new T();
			// The window is the whole input, so the result is the statistic over all values; for
			// example MovingAvg of 1, 2 and 3 gives 2.
			movingCalc.Count = values.Count;
			movingCalc.Clear();

			// An empty list gives 0.
			var result = 0.0;  // 戻り値
			foreach (var value in values)
			{
				result = movingCalc.Calc(value);
			}
			return result;
		}

		/// <summary>
		/// 値群から、（１個目から順に）平均を求めて、戻す。
		/// </summary>
		/// <typeparam name="T">計算オブジェクトの種類</typeparam>
		/// <param name="values">平均する対象のデータ</param>
		/// <param name="count">平均する個数</param>
		/// <returns>移動平均した値群</returns>
		public static List<float> CalcRange<T>(IList<float> values, int count) where T : MovingCalcBase, new()
		{
			var movingCalc = new T();
			movingCalc.Count = count;
			movingCalc.Clear();
			return movingCalc.CalcRange(values);
		}

		/// <summary>
		/// 値群から、（１個目から順に）平均を求めて、戻す。
		/// </summary>
		/// <remarks>
		/// 例。
		/// <code>
		///   var avgValues = MovingCalcBase.CalcRange&lt;MovingAvg&gt;(values, count);
		///   
		///   戻り値は、渡した値群と同じ個数の、各値を投入した時点の計算結果。
		/// </code>
		/// </remarks>
		/// <typeparam name="T">計算オブジェクトの種類</typeparam>
		/// <param name="values">平均する対象のデータ</param>
		/// <param name="count">平均する個数</param>
		/// <returns>移動平均した値群</returns>
		public static List<double> CalcRange<T>(IList<double> values, int count) where T : MovingCalcBase, new()
		{
			// 移動平均計算オブジェクトをnewする。
			var movingCalc = new T();
			movingCalc.Count = count;
			movingCalc.Clear();
			return movingCalc.CalcRange(values);
		}

		#endregion

		/// <summary>
		/// 移動平均計算の最大値。
		/// </summary>
		protected double Max
		{
			get
			{
				// _MaxがNaNになった場合に、SrcValuesの現在値で計算する（必要な時だけ計算する）
				if (double.IsNaN(this._Max))
				{
					// Rescans the queue only when needed; an empty queue gives NaN.
					this._Max = SrcValues.MaxOrDefault(double.NaN);
				}
				return this._Max;
			}
		}

		/// <summary>
		/// 移動平均計算の最小値。
		/// </summary>
		protected double Min
		{
			get
			{
				// _MinがNaNになった場合に、SrcValuesの現在値で計算する（必要な時だけ計算する）
				if (double.IsNaN(this._Min))
				{
					this._Min = SrcValues.MinOrDefault(double.NaN);
				}
				return this._Min;
			}
		}

		public double Value { get { return this.LastDestValue; } }

		#region 計算抽象クラス

		/// <summary>
		/// 現在の <see cref="SrcValues"/> などから計算を行い、その結果を戻す。
		/// </summary>
		/// <returns></returns>
		protected abstract double Calc();

		#endregion
	}

	/// <summary>
	/// 平均を求めるクラス
	/// </summary>
	public class MovingAvg : MovingCalcBase
	{
		/// <summary>
		/// Countが 0で初期化される。
		/// </summary>
		public MovingAvg() : base() { }

		/// <summary>
		/// <paramref name="count"/>で指定された個数で初期化される。
		/// </summary>
		/// <param name="count"></param>
		public MovingAvg(int count) : base(count) { }

		/// <summary>
		/// 平均を計算する。
		/// </summary>
		protected override double Calc()
		{
			// The sum is kept incrementally, so long runs may build up floating-point drift.
			return this.Sum / this.SrcValues.Count;
		}

		/// <summary>
		/// 平均を求めます。
		/// </summary>
		/// <param name="values">移動平均するデータの配列</param>
		/// <returns>移動平均を実施した結果。</returns>
		public static float Calc(IList<float> values)
		{
			return MovingCalcBase.Calc<MovingAvg>(values);
		}

		/// <summary>
		/// 平均を求めます。
		/// </summary>
		/// <param name="values">移動平均するデータの配列</param>
		/// <returns>移動平均を実施した結果。</returns>
		public static double Calc(IList<double> values)
		{
			return MovingCalcBase.Calc<MovingAvg>(values);
		}

		/// <summary>
		/// 移動平均を求めます。
		/// </summary>
		/// <param name="values">移動平均するデータの配列</param>
		/// <param name="count">移動平均計算で、平均する個数。</param>
		/// <returns>移動平均を実施した結果。</returns>
		public static List<float> CalcRange(IList<float> values, int count)
		{
			return MovingCalcBase.CalcRange<MovingAvg>(values, count);
		}

		/// <summary>
		/// 移動平均を求めます。
		/// </summary>
		/// <param name="values">移動平均するデータの配列</param>
		/// <param name="count">移動平均計算で、平均する個数。</param>
		/// <returns>移動平均を実施した結果。</returns>
		public static List<double> CalcRange(IList<double> values, int count)
		{
			return MovingCalcBase.CalcRange<MovingAvg>(values, count);
		}
	}

	/// <summary>
	/// メジアン（中心値）を求めるクラス
	/// </summary>
	public class MovingMedian : MovingCalcBase
	{
		/// <summary>
		/// Countが 0で初期化される。
		/// </summary>
		public MovingMedian() : base() { }

		/// <summary>
		/// <paramref name="count"/>で指定された個数で初期化される。
		/// </summary>
		/// <param name="count"></param>
		public MovingMedian(int count) : base(count) { }

		/// <summary>
		/// メジアンを計算する。
		/// </summary>
		protected override double Calc()
		{
			return this.SrcValues.ToList().Median();
		}
	}

	/// <summary>
	/// 最も古い値と直近の値の差を求めるクラス
	/// </summary>
	public class MovingDiff : MovingCalcBase
	{
		/// <summary>
		/// Countが 0で初期化される。
		/// </summary>
		public MovingDiff() : base() { }

		/// <summary>
		/// <paramref name="count"/>で指定された個数で初期化される。
		/// </summary>
		/// <param name="count"></param>
		public MovingDiff(int count) : base(count) { }

		/// <summary>
		/// 差を計算する。
		/// </summary>
		protected override double Calc()
		{
			// The difference is between the newest and oldest values in the window; for the window
			// 1, 4, 6 it is 5.
			return this.LastSrcValue - this.SrcValues.First();
		}
	}

	/// <summary>
	/// RMSの移動平均
	/// </summary>
	public class MovingRms : MovingCalcBase
	{
		private Rms Rms { get; set; }

		/// <summary>
		/// Countが 0で初期化される。
		/// </summary>
		public MovingRms() : this(0) { }

		/// <summary>
		/// <paramref name="count"/>で指定された個数で初期化される。
		/// </summary>
		/// <param name="count"></param>
		public MovingRms(int count) : base(count)
		{
			this.Clear();
		}

		protected override double Calc()
		{
			// Rms keeps its own window state and receives only the newest value.
			return this.Rms.Calc(this.LastSrcValue);
		}

		public override void Clear()
		{
			base.Clear();
			// A new Rms is created with the current Count, so Clear also resets the RMS window.
			this.Rms = new Rms(this.Count);
		}
	}

	/// <summary>
	/// 移動最大値。
	/// </summary>
	public class MovingMax : MovingCalcBase
	{
		/// <summary>
		/// Countが 0で初期化される。
		/// </summary>
		public MovingMax() : base() { }

		/// <summary>
		/// <paramref name="count"/>で指定された個数で初期化される。
		/// </summary>
		/// <param name="count"></param>
		public MovingMax(int count) : base(count) { }

		/// <summary>
		/// 最大値を計算する。
		/// </summary>
		protected override double Calc()
		{
			return this.Max;
		}
	}

	/// <summary>
	/// 移動最小値。
	/// </summary>
	public class MovingMin : MovingCalcBase
	{
		/// <summary>
		/// Countが 0で初期化される。
		/// </summary>
		public MovingMin() : base() { }

		/// <summary>
		/// <paramref name="count"/>で指定された個数で初期化される。
		/// </summary>
		/// <param name="count"></param>
		public MovingMin(int count) : base(count) { }

		/// <summary>
		/// 最小値を計算する。
		/// </summary>
		protected override double Calc()
		{
			return this.Min;
		}
	}

	/// <summary>
	/// 最大値と最小値の差を求めるクラス
	/// </summary>
	public class MovingRange : MovingCalcBase
	{
		/// <summary>
		/// Countが 0で初期化される。
		/// </summary>
		public MovingRange() : base() { }

		/// <summary>
		/// <paramref name="count"/>で指定された個数で初期化される。
		/// </summary>
		/// <param name="count"></param>
		public MovingRange(int count) : base(count) { }

		/// <summary>
		/// 最大値と最小値の差を計算する。
		/// </summary>
		protected override double Calc()
		{
			return this.Max - this.Min;
		}
	}

	/// <summary>
	/// 移動平均をデジタルフィルタ形式で計算するクラス
	/// X = aS + (1-a)X 形式で計算する
	/// </summary>
	public class ModifiedMovingAvg : MovingCalcBase
	{
		/// <summary>
		/// 係数a。
		/// </summary>
		public double CoeA { get; private set; }

		/// <summary>
		/// Countが 0で初期化される。
		/// </summary>
		public ModifiedMovingAvg() : this(0) { }

		/// <summary>
		/// <paramref name="count"/>で指定された個数で初期化される。
		/// </summary>
		/// <param name="count"></param>
		public ModifiedMovingAvg(int count) : base(count)
		{
			if (count >= 1)
			{
				// The coefficient a is 1 / count, so count 4 gives a = 0.25; a count below 1 gives
				// a = 1, which follows the input exactly.
				this.CoeA = 1.0 / count;
			}
			else
			{
				this.CoeA = 1.0;
			}
		}

		public override void Clear()
		{
			base.Clear();
			this.CoeA = this.Count >= 1 ? 1.0 / this.Count : 1.0;
		}

		/// <summary>
		/// フィルタ値を計算する。
		/// </summary>
		protected override double Calc()
		{
			// 最初に計算するときはX_0を直接返す
			if (this.SrcValues.Count <= 1)
			{
				// While only one value is queued, it is returned as the starting
				// filter value.
				return this.SrcValues.First();
			}

			// X_n+1 = X_n + a * (S_n+1 - X_n)
			return this.LastDestValue + this.CoeA * (this.LastSrcValue - this.LastDestValue);
		}
	}

	/// <summary>
	/// 特に何もしないクラス
	/// </summary>
	public class MovingNop : MovingCalcBase
	{
		/// <summary>
		/// Countが 0で初期化される。
		/// </summary>
		public MovingNop() : this(0) { }

		/// <summary>
		/// <paramref name="count"/>で指定された個数で初期化される。
		/// </summary>
		/// <param name="count"></param>
		public MovingNop(int count) : base(count) { }

		protected override double Calc()
		{
			return this.LastSrcValue;
		}
	}
}

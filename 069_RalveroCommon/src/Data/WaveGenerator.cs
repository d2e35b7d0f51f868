/*
 * Produces a repeating waveform value as a function of time. Subclasses supply the shape for a
 * phase. The base class turns a date into a cycle count from StartDate and CycleMsec, adds
 * FirstPhase and wraps the result. It then adds noise and applies the bounds. Start sets StartDate
 * and Stop resets it to the default DateTime, which means off; while off, the value starts from
 * OffValue. When CycleCount is set, dates at or past that many cycles use the value chosen by
 * CycleEndValueMode. Constant, square and sine shapes are defined.
 */
using System;
using System.Collections.Generic;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// 繰り返し波形回路
	/// </summary>
	public abstract class WaveGenerator
	{
		#region " 実装用処理 "

		/// <summary>
		/// 値を取得する
		/// </summary>
		protected abstract double GetValueInner(double phase);

		#endregion

		#region " プロパティ "

		/// <summary>
		/// 開始日時。DateTime.Defaultの時はそもそも停止
		/// </summary>
		protected DateTime StartDate { get; private set; }

		/// <summary>
		/// OFF時の値
		/// </summary>
		public double OffValue { get; set; }

		/// <summary>
		/// 値の中央値
		/// </summary>
		public double BaseValue { get; set; }

		/// <summary>
		/// 値のノイズ
		/// </summary>
		public double NoiseValue { get; set; }

		/// <summary>
		/// 値の下限。NaNの時は設定しない。
		/// </summary>
		public double MinValue { get; set; }

		/// <summary>
		/// 値の上限。NaNの時は設定しない。
		/// </summary>
		public double MaxValue { get; set; }

		/// <summary>
		/// 繰り返しの回数。NaNの時は無限回
		/// </summary>
		public double CycleCount { get; set; }

		/// <summary>
		/// 繰り返しの時間[ミリ秒]
		/// </summary>
		public double CycleMsec { get; set; }

		/// <summary>
		/// 繰り返し終了時の値の設定方法
		/// </summary>
		public CycleEndValueMode CycleEndValueMode { get; set; }

		/// <summary>
		/// 繰り返しの最初の点。0以上1未満。
		/// </summary>
		public double FirstPhase { get; set; }

		#endregion

		#region " コンストラクタ "

		/// <summary>
		/// コンストラクタ
		/// </summary>
		protected WaveGenerator()
		{
			// The default DateTime marks the generator as stopped; IsOn compares against it.
			this.StartDate = new DateTime();

			this.OffValue = 0;
			this.BaseValue = 0;
			this.NoiseValue = 0;
			// The bounds and the cycle limit start as NaN, and GetValue and IsCycleEnd use them
			// only when IsValue holds for them.
			this.MinValue = double.NaN;
			this.MaxValue = double.NaN;
			this.CycleCount = double.NaN;
			this.CycleMsec = 1000;
			// With LastPhase, a finished wave keeps the value at the phase where its last cycle
			// ended.
			this.CycleEndValueMode = CycleEndValueMode.LastPhase;
		}

		#endregion

		#region " オン・オフ "

		/// <summary>
		/// 開始する
		/// </summary>
		public void Start()
		{
			this.Start(DateTime.Now);
		}

		/// <summary>
		/// 開始する
		/// </summary>
		/// <param name="startDate">開始時刻</param>
		public void Start(DateTime startDate)
		{
			this.StartDate = startDate;
		}

		/// <summary>
		/// リスタートする
		/// </summary>
		public void Reset()
		{
			this.Reset(DateTime.Now);
		}

		/// <summary>
		/// リスタートする
		/// </summary>
		/// <param name="startDate">開始時刻</param>
		public void Reset(DateTime startDate)
		{
			// Reset only moves the start of a running generator; unlike Start, it leaves a stopped
			// generator stopped.
			if (!this.IsOn)
			{
				return;
			}

			this.StartDate = startDate;
		}

		/// <summary>
		/// 停止する
		/// </summary>
		public void Stop()
		{
			this.StartDate = new DateTime();
		}

		/// <summary>
		/// オン状態
		/// </summary>
		public bool IsOn => !this.StartDate.IsDefault();

		#endregion

		#region " 値の取得 "

		/// <summary>
		/// 現在の値を取得する
		/// </summary>
		public double GetValue()
		{
			return this.GetValue(DateTime.Now);
		}

		/// <summary>
		/// 指定日時の値を取得する
		/// </summary>
		/// <param name="date">日時</param>
		public double GetValue(DateTime date)
		{
			// The base value is OffValue, the end value or the shape value. Noise is then added,
			// and after that MaxValue and then MinValue are applied, so MinValue is applied last.
			double value = this.OffValue;

			if (this.IsOn)
			{
				if (this.IsCycleEnd(date))
				{
					value = this.GetCycleEndValue();
				}
				else
				{
					value = this.GetValueInner(this.GetPhase(date));
				}
			}

			if (this.NoiseValue.IsValue())
			{
				// Noise is added whether or not the generator is on.
				value += Utils.GetRandom(-this.NoiseValue, this.NoiseValue);
			}

			if (this.MaxValue.IsValue())
			{
				value = value.ToUnder(this.MaxValue);
			}
			if (this.MinValue.IsValue())
			{
				value = value.ToOver(this.MinValue);
			}

			return value;
		}

		/// <summary>
		/// 範囲指定で値を取得する(回数指定)
		/// </summary>
		/// <param name="beginTime">開始までの経過時間</param>
		/// <param name="endTime">終了までの経過時間</param>
		/// <param name="count">値の回数(beginとend含，2以上)</param>
		public List<double> GetValues(TimeSpan beginTime, TimeSpan endTime, int count)
		{
			// On a stopped generator this starts it at the current time, so the offsets are
			// measured from now.
			if (!this.IsOn)
			{
				this.Start();
			}

			return this.GetValues(this.StartDate + beginTime, this.StartDate + endTime, count);
		}

		/// <summary>
		/// 範囲指定で値を取得する(回数指定)
		/// </summary>
		/// <param name="beginDate">開始日時</param>
		/// <param name="endDate">終了日時</param>
		/// <param name="count">値の回数(beginとend含，2以上)</param>
		public List<double> GetValues(DateTime beginDate, DateTime endDate, int count)
		{
			if (!this.IsOn)
			{
				this.Start();
			}

			// Example: count 3 gives ratios 0, 0.5 and 1, that is, the begin date, the midpoint
			// and the end date.
			return count.Times(i =>
			{
				// 時間の割合[0～1]
				double ratio = 1.0.Div(count - 1, 0) * i;

				// 時間
				DateTime date = beginDate + (endDate - beginDate).Multiply(ratio);

				return this.GetValue(date);
			});
		}

		#endregion

		#region " 補助 "

		private double GetCycleEndValue()
		{
			switch (this.CycleEndValueMode)
			{
				case CycleEndValueMode.OffValue:
					return this.OffValue;
				case CycleEndValueMode.FirstPhase:
					return this.GetValueInner(this.FirstPhase);
				case CycleEndValueMode.LastPhase:
					// Example: with CycleCount 3 and FirstPhase 0, RoundPhase turns 3 into 1
					// rather than 0, so the shape is read at the end of a cycle.
					return this.GetValueInner(this.RoundPhase(this.CycleCount + this.FirstPhase));
			}
			// A mode not listed above falls back to OffValue.
			return this.OffValue;
		}

		/// <summary>
		/// 周期終了しているかどうか
		/// </summary>
		private bool IsCycleEnd(DateTime date)
		{
			if (!this.IsOn)
			{
				return false;
			}

			// A near-zero cycle length never ends, and the phase and cycle count return 0 for it,
			// which avoids dividing by it.
			if (this.CycleMsec.Nearly0())
			{
				return false;
			}

			// Example: with CycleMsec 1000 and CycleCount 3, every date from 3000 ms after
			// StartDate onward counts as ended.
			return this.CycleCount.IsValue() && (this.GetCycleCountByDate(date) >= this.CycleCount);
		}

		/// <summary>
		/// 位相の値を取得する。
		/// </summary>
		private double GetPhase(DateTime date)
		{
			if (!this.IsOn)
			{
				return 0;
			}

			if (this.CycleMsec.Nearly0())
			{
				return 0;
			}

			double ret = this.GetCycleCountByDate(date);
			// Example: 2.5 elapsed cycles plus a FirstPhase of 0.25 gives 2.75, which wraps to
			// 0.75.
			ret += this.FirstPhase;
			ret = this.RoundPhase(ret);
			return ret;
		}

		private double RoundPhase(double phase)
		{
			// The C# % operator keeps the sign of the dividend, so -0.25 % 1 is -0.25 and is
			// shifted to 0.75. Dates before StartDate therefore still give a phase in range.
			double ret = phase % 1.0;
			if (ret < 0)
			{
				ret++;
			}

			// A whole, non-zero phase becomes 1 rather than 0, so the end of a cycle is told apart
			// from its start. Only a phase that is itself near zero stays 0.
			if (ret.Nearly0() && !phase.Nearly0())
			{
				ret = 1;
			}

			return ret;
		}

		/// <summary>
		/// 現在時刻の周期の数を取得する
		/// </summary>
		public double CurrentCycleCount => this.GetCycleCountByDate(DateTime.Now);

		private double GetCycleCountByDate(DateTime date)
		{
			if (!this.IsOn)
			{
				return 0;
			}

			if (this.CycleMsec.Nearly0())
			{
				return 0;
			}

			// Gives fractional cycles elapsed; for example, 2500 ms with CycleMsec 1000 gives 2.5.
			// Dates before StartDate give negative counts.
			return (date - this.StartDate).TotalMilliseconds / this.CycleMsec;
		}

		/// <summary>
		/// 繰り返し時間
		/// </summary>
		public TimeSpan CycleTime
		{
			// CycleTime is a TimeSpan view of CycleMsec; both the getter and the setter work on
			// that same value.
			get { return this.CycleMsec.MSec(); }
			set { this.CycleMsec = value.TotalMilliseconds; }
		}

		#endregion
	}

	/// <summary>
	/// DC波形
	/// </summary>
	public class DcWaveGenerator : WaveGenerator
	{
		/// <summary>
		/// 値を取得する
		/// </summary>
		protected override double GetValueInner(double phase)
		{
			// The phase is ignored; the shape is the constant BaseValue.
			return this.BaseValue;
		}
	}

	/// <summary>
	/// 矩形波
	/// </summary>
	public class SquareWaveGenerator : WaveGenerator
	{
		/// <summary>
		/// 振幅
		/// </summary>
		public double AmpValue { get; set; }

		/// <summary>
		/// デューティ比
		/// </summary>
		public double Ratio { get; set; }

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public SquareWaveGenerator()
		{
			this.AmpValue = 1;
			this.Ratio = 1.0 / 2.0;
		}

		/// <summary>
		/// 値を取得する
		/// </summary>
		protected override double GetValueInner(double phase)
		{
			// Phases up to and including Ratio are high. RoundPhase maps cycle ends to 1, so the
			// last point of each cycle is low unless Ratio is 1 or more.
			if (phase <= this.Ratio)
			{
				return this.BaseValue + this.AmpValue;
			}
			return this.BaseValue - this.AmpValue;
		}
	}

	/// <summary>
	/// 正弦波
	/// </summary>
	public class SineWaveGenerator : WaveGenerator
	{
		/// <summary>
		/// 振幅
		/// </summary>
		public double AmpValue { get; set; }

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public SineWaveGenerator()
		{
			this.AmpValue = 1;
		}

		/// <summary>
		/// 値を取得する
		/// </summary>
		protected override double GetValueInner(double phase)
		{
			// One sine period spans each cycle; for example, phase 0.25 gives BaseValue +
			// AmpValue.
			return this.BaseValue + this.AmpValue * Math.Sin(phase * 2.0 * Math.PI);
		}
	}
}

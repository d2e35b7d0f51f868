using System;
using System.Collections.Generic;
using System.Linq;

namespace Ralvero.Common.Data
{
	/// <summary>
	/// Both waves default to DC generators, so the class works before either is set.
	/// </summary>
	public class CompositeWaveGenerator
	{
		public WaveGenerator WaveA { get; set; } = new DcWaveGenerator();

		public WaveGenerator WaveB { get; set; } = new DcWaveGenerator();

		/// <summary>
		/// ２つの波形ジェネレータを合成する式を設定して下さい。
		/// 引数aにはWaveAからの値、引数bにはWaveBからの値が入る。
		/// 戻り値が合成された値となる。
		/// 例１：a値 + b値
		/// 例２：a値 * b値
		/// 例３：fire ? a値 : b値
		/// </summary>
		public Func<double, double, double> Expression { get; set; } = (a, b) => { return a + b; };

		/// <summary>
		/// 配下の全ての波形を同時に開始します。
		/// </summary>
		public void Start()
		{
			// One shared timestamp keeps both waves in phase.
			this.Start(DateTime.Now);
		}

		public void Start(DateTime startDate)
		{
			foreach (var wave in Waves)
				wave.Start(startDate);
		}

		/// <summary>
		/// 配下の全ての波形を同時にリセットします。
		/// </summary>
		public void Reset()
		{
			this.Reset(DateTime.Now);
		}

		public void Reset(DateTime startDate)
		{
			foreach (var wave in Waves)
				wave.Reset(startDate);
		}

		/// <summary>
		/// 配下の全ての波形を同時に停止します。
		/// </summary>
		public void Stop()
		{
			foreach (var wave in Waves)
				wave.Stop();
		}

		/// <summary>
		/// 配下の全ての波形が稼動中の場合はtrueを返し、
		/// １つでも止まっていたらfalseを返します。
		/// </summary>
		public bool IsOn { get { return Waves.All(wave => wave.IsOn); } }

		/// <summary>
		/// Built on every access, so replacing WaveA or WaveB takes effect on the next call.
		/// </summary>
		private IList<WaveGenerator> Waves { get { return new[] { WaveA, WaveB }; } }

		/// <summary>
		/// 現在値を取得する。
		/// </summary>
		public double GetValue()
		{
			return this.GetValue(DateTime.Now);
		}

		public double GetValue(DateTime date)
		{
			// Both waves read the same date, so the expression sees values from one instant.
			return this.Expression(WaveA.GetValue(date), WaveB.GetValue(date));
		}
	}
}

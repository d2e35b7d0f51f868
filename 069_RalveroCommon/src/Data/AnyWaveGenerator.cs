using System;

namespace Ralvero.Common.Data
{
	public class AnyWaveGenerator : WaveGenerator
	{
		/// <summary>
		/// 位相から値を算出する式を設定して下さい（0～1）。
		/// 0～1が一周期に相当します。
		/// 周期にループしなくても構いません。
		/// </summary>
		public Func<double, double> ValueFunc { get; set; } = (phase) => { return phase; };

		protected override double GetValueInner(double phase)
		{
			// The value is not wrapped or clamped, so the function decides the range.
			return ValueFunc(phase);
		}
	}
}

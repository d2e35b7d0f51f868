namespace Ralvero.Common.Data
{
	/// <summary>
	/// One period at phase 0, 0.25, 0.5, 0.75, 1 gives Base, Base+Amp, Base, Base-Amp, Base.
	/// </summary>
	public class TriangleWaveGenerator : WaveGenerator
	{
		public double AmpValue { get; set; } = 1;

		protected override double GetValueInner(double phase)
		{
			// Rising edge from Base up to Base+Amp over the first quarter.
			if (phase <= (1.0 / 4))
				return (BaseValue + (AmpValue * ((phase - 0) / (1.0 / 4)))) ;
			// Falling edge through Base at phase 0.5 down to Base-Amp at 0.75.
			if (phase <= (3.0 / 4))
				return (BaseValue + (AmpValue * (((phase - (1.0 / 2)) / -(1.0 / 4)))));
			// Last quarter rises from Base-Amp back to Base at phase 1.
			return (BaseValue + (AmpValue * (((phase - 1) / (1.0 / 4)))));
		}
	}
}

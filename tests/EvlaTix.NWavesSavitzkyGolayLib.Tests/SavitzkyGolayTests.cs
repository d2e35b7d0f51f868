using System;
using System.Linq;
using EvlaTix.NWavesSavitzkyGolayLib;
using Xunit;

public class SavitzkyGolayTests
{
    [Fact]
    public void CalcRangeSmoothsANoisyRampAndTrimsBothEnds()
    {
        // A ramp 0, 1, 2, ... with +-0.5 alternating noise.
        var noisy = Enumerable.Range(0, 20).Select(i => i + (i % 2 == 0 ? 0.5f : -0.5f)).ToList();

        var smoothed = SavitzkyGolay.CalcRange(noisy, 5);

        // One value per input sample with two neighbours on each side: samples 2..17.
        Assert.Equal(16, smoothed.Count);
        for (int k = 0; k < smoothed.Count; k++)
        {
            int i = k + 2;
            Assert.True(Math.Abs(smoothed[k] - i) < Math.Abs(noisy[i] - i),
                $"sample {i}: {smoothed[k]} is not nearer the ramp than {noisy[i]}");
        }
        Assert.Equal(smoothed[0], SavitzkyGolay.Calc(noisy, 5));
    }
}

using System;
using System.Diagnostics;
using System.Linq;
using System.Threading;
using EvlaTix.VtDeviceLib;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The vibration DAQ (part 031) in its debug mode, as 051's VtLogger stand-in drives it: Init, Start,
    /// the polling loop's records (AdValueRefresh, GetAdValue) and the spectrum (GetFft), then Term.
    /// </summary>
    public class VtDeviceLibTests
    {
        static void WaitFor(Func<bool> done)
        {
            var sw = Stopwatch.StartNew();
            while (!done() && sw.Elapsed < TimeSpan.FromSeconds(5)) Thread.Sleep(10);
            Assert.True(done());
        }

        [Fact]
        public void A_debug_session_records_each_channel_and_gives_a_spectrum_whose_peak_follows_the_second()
        {
            var vt = new Vt();
            int refreshes = 0;
            vt.AdValueRefresh += (s, e) => Interlocked.Increment(ref refreshes);
            try
            {
                vt.Init(true);
                WaitFor(() => vt.Initialized);
                vt.Start(25600, 2, 1024);
                WaitFor(() => refreshes > 0);

                var values = vt.GetAdValue();
                Assert.Equal(new[] { 1, 2 }, values.Keys.OrderBy(x => x));
                Assert.All(values.Values, x => Assert.Equal(1024, x.Count));

                var second = DateTime.Now.Second;
                var fft = vt.GetFft(1, 1024);
                Assert.Equal(1024, fft.Count);
                var peak = fft.IndexOf(fft.Max());
                Assert.True(fft[peak] >= 1.0);
                Assert.Contains(peak % 60, new[] { second, (second + 1) % 60 });
                Assert.Empty(vt.GetFft(3, 1024));
            }
            finally
            {
                vt.Term();
            }
            Assert.Empty(vt.GetFft(1, 1024));
        }
    }
}

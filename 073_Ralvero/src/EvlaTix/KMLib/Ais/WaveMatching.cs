using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio.Ai;

namespace EvlaTix.KMLib.Ais
{
    /// <summary>
    /// Where a learning's trigger wave lies in an item's trend: the match (correlation, 0 to 1) at every Interval-th position,
    /// the best one, and the trigger and AI spans at the first position that reaches the threshold (-1 where none does).
    /// </summary>
    public class WaveMatchingResult
    {
        public List<float> Matchs { get; } = new List<float>();
        /// <summary>The positions between two matches (2 for the light calculation)</summary>
        public int Interval { get; set; } = 1;
        public double MaxMatch => Matchs.DefaultIfEmpty(0).Max();
        public int TriggerStartIndex { get; set; } = -1;
        public int TriggerEndIndex { get; set; } = -1;
        public int AiStartIndex { get; set; } = -1;
        public int AiEndIndex { get; set; } = -1;
    }

    /// <summary>Searches the trigger wave of a wave matching setting in a trend</summary>
    public static class WaveMatching
    {
        public static WaveMatchingResult Match(WaveMatchingConfig config, IList<float> ys)
        {
            var result = new WaveMatchingResult { Interval = config.IsLight ? 2 : 1 };
            var amp = config.DataAmpValue;
            var wave = config.TriggerWave.Select(x => Math.Round(x * amp)).ToArray();
            var data = ys.Select(x => Math.Round(x * amp)).ToArray();
            if (wave.Length < 2 || data.Length < wave.Length) { return result; }

            for (var i = 0; i + wave.Length <= data.Length; i += result.Interval)
            {
                var match = (float)Correlation(wave, data, i);
                result.Matchs.Add(match);
                if (result.TriggerStartIndex < 0 && match >= config.MatchThreshold)
                {
                    result.TriggerStartIndex = i;
                    result.TriggerEndIndex = i + wave.Length - 1;
                    result.AiStartIndex = i + config.AiStartIndex - config.TriggerStartIndex;
                    result.AiEndIndex = i + config.AiEndIndex - config.TriggerStartIndex;
                }
            }
            return result;
        }

        /// <summary>The correlation of the wave with the data from offset on, below 0 taken as 0; a flat wave matches flat data only</summary>
        static double Correlation(double[] wave, double[] data, int offset)
        {
            double mw = wave.Average(), md = 0;
            for (var i = 0; i < wave.Length; i++) { md += data[offset + i]; }
            md /= wave.Length;
            double sxy = 0, sxx = 0, syy = 0;
            for (var i = 0; i < wave.Length; i++)
            {
                var x = wave[i] - mw;
                var y = data[offset + i] - md;
                sxy += x * y; sxx += x * x; syy += y * y;
            }
            if (sxx == 0 || syy == 0) { return sxx == syy ? 1 : 0; }
            return Math.Max(0, sxy / Math.Sqrt(sxx * syy));
        }
    }
}

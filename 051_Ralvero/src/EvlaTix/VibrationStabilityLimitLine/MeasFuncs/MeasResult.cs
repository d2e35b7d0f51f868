/*
 * Holds one measurement's data, with Coherence, Amp and Phase aligned index by index to Frequency;
 * ResizeMeasResult trims all four lists to one frequency window together so they stay aligned.
 */
namespace EvlaTix.VibrationStabilityLimitLine.MeasFuncs
{
    using System.Collections.Generic;
    using System.Linq;

    using Ralvero.Common.Data;

    internal class MeasResult
    {
        internal double AverageCoherence { get; set; }

        internal void ResizeMeasResult(Range<double> range)
        {
            // Takes the first index whose frequency is at least range.Min; First throws if no
            // frequency reaches it, including when the list is empty.
            var trueMin = Frequency.Indexes().First(x => this.Frequency[x] >= range.Min);
            var trueEnd = this.Frequency.FindIndex(x => x >= range.Max);
            // This is a count, not an end index, and range.Max itself is excluded: for frequencies
            // 0 to 9 in steps of 1 and range 2 to 5, trueMin is 2, trueEnd is 5 and the count is
            // 3, keeping 2, 3 and 4.
            var trueMax = (trueEnd < 0 ? this.Frequency.Count : trueEnd) - trueMin;
            this.Frequency = this.Frequency.GetRange(trueMin, trueMax);
            this.Coherence = this.Coherence.GetRange(trueMin, trueMax);
            this.Amp = this.Amp.GetRange(trueMin, trueMax);
            this.Phase = this.Phase.GetRange(trueMin, trueMax);
        }
        
        internal int SamplingFreq { get; set; } = -1;

        internal Dictionary<int, List<double>> AdValues { get; set; } = new Dictionary<int, List<double>>();

        internal Dictionary<int, List<double>> HittingValues { get; set; } = new Dictionary<int, List<double>>();

        internal List<double> Coherence { get; set; } = new List<double>();

        internal List<double> Amp { get; set; } = new List<double>();

        internal List<double> Phase { get; set; } = new List<double>();

        internal List<double> Frequency { get; set; } = new List<double>();
    }
}

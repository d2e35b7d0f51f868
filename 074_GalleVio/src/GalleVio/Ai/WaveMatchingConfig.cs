using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace GalleVio.Ai
{
    /// <summary>
    /// A learning's wave matching: the trigger wave (a span of a reference item's trend, TriggerStartIndex..TriggerEndIndex)
    /// is searched in each item; where it matches at least MatchThreshold, the AI span (AiStartIndex..AiEndIndex, relative to
    /// the trigger) is what the AI learns. The data are made whole numbers at DataAmp (0: AutoDataAmp) before matching.
    /// </summary>
    public class WaveMatchingConfig : ConfigBase
    {
        public bool Enabled { get; set; }
        public int ColIndex { get; set; }
        public int TriggerStartIndex { get; set; }
        /// <summary>By default a trigger of 10 points and the 100 points after it learned (the spans the wizard's check accepts)</summary>
        public int TriggerEndIndex { get; set; } = 9;
        public int AiStartIndex { get; set; } = 10;
        public int AiEndIndex { get; set; } = 109;
        public List<float> TriggerWave { get; set; } = new List<float>();
        public double MatchThreshold { get; set; } = 0.5;
        public Range<double> MatchThresholdRange => new Range<double>(0, 1);
        /// <summary>The amplifications offered (0 is the automatic one)</summary>
        public List<double> DataAmps => new List<double> { 0, 1, 10, 100, 1000, 10000, 100000 };
        public double DataAmp { get; set; }
        public double AutoDataAmp { get; set; } = 1;
        /// <summary>Matches every other position only (a lighter calculation)</summary>
        public bool IsLight { get; set; } = true;

        public double DataAmpValue => DataAmp == 0 ? AutoDataAmp : DataAmp;

        public string GetDataAmpText(double dataAmp) => dataAmp == 0 ? $"Auto (x{AutoDataAmp})" : $"x{dataAmp}";

        /// <summary>The settings as the server's learning arguments carry them (name=value;…)</summary>
        public string ToConfigString() => GetNameAndValues().Select(x => $"{x.Key}={x.Value}").JoinStr(";");

        private IniFlow<WaveMatchingConfig> Flow
        {
            get
            {
                var flow = new IniFlow<WaveMatchingConfig>(this);
                flow.Add(x => x.Enabled, false);
                flow.Add(x => x.ColIndex, 0);
                flow.Add(x => x.TriggerStartIndex, 0);
                flow.Add(x => x.TriggerEndIndex, 9);
                flow.Add(x => x.AiStartIndex, 10);
                flow.Add(x => x.AiEndIndex, 109);
                flow.AddList(() => TriggerWave, "TriggerWave");
                flow.Add(x => x.MatchThreshold, 0.5);
                flow.Add(x => x.DataAmp, 0d);
                flow.Add(x => x.AutoDataAmp, 1d);
                flow.Add(x => x.IsLight, true);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}

using EvlaTix.KMLib.Enums;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.Work
{
    /// <summary>
    /// Names one trend of a cut result: its kind, and for the kinds that have several, the
    /// additional axis or the PMC address it is read from. Equal infos name the same trend.
    /// </summary>
    public class CutResultTrendInfo : ConfigBase
    {
        public CutResultTrendType? TrendType { get; set; } = CutResultTrendType.CutForce;
        /// <summary>Index of the additional axis, -1 for none</summary>
        public int? AddAxisIndex { get; set; } = -1;
        /// <summary>Index of the PMC address, -1 for none</summary>
        public int? PmcAddressIndex { get; set; } = -1;
        /// <summary>Display name; empty gives the kind's name</summary>
        public string Name { get; set; } = "";
        public string Unit { get; set; } = "";
        /// <summary>The index of the trend in a high-speed sampling's values (HighSamplingResult.Trends)</summary>
        public int HighSamplingIndex { get; set; } = -1;
        /// <summary>A trend the logger's noise filter made of a high-speed sampling's values, not a measured one</summary>
        public bool IsHighSampNoiseFilter { get; set; }

        public CutResultTrendInfo()
        {
        }

        public CutResultTrendInfo(CutResultTrendType trendType)
        {
            TrendType = trendType;
        }

        /// <summary>Kind, axis index and address index, e.g. "X_-1_-1"</summary>
        public string Key => $"{TrendType}_{AddAxisIndex}_{PmcAddressIndex}";

        public string NameWithUnit => (Name == "" ? TrendType.ToString() : Name) + (Unit == "" ? "" : $"[{Unit}]");
        public string NameAndUnit => NameWithUnit;

        /// <summary>A trend of the AI's abnormal value or its threshold, not a measured one</summary>
        public bool IsAbnormalValue => TrendType == CutResultTrendType.AiAbnormalValue || TrendType == CutResultTrendType.AiAbnormalThreshold;

        public override bool Equals(object obj) => obj is CutResultTrendInfo other && other.Key == Key;

        public override int GetHashCode() => Key.GetHashCode();

        public override string ToString() => Key;

        private IniFlow<CutResultTrendInfo> Flow
        {
            get
            {
                var flow = new IniFlow<CutResultTrendInfo>(this);
                flow.Add(x => x.TrendType, CutResultTrendType.CutForce);
                flow.Add(x => x.AddAxisIndex, -1);
                flow.Add(x => x.PmcAddressIndex, -1);
                flow.Add(x => x.Name, "");
                flow.Add(x => x.Unit, "");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}

using System;
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;
using GalleVio.SqlServerModel;

namespace EvlaTix.VibrationStabilityLimitLine
{
    /// <summary>
    /// A saved measurement (averaged phase, compliance and coherence over frequency, each hit's raw traces),
    /// kept in VibrationAnalysisData.MeasData
    /// </summary>
    [Serializable]
    public class VibrationAnalysisMeasData
    {
        public List<float> Phase { get; set; } = new List<float>();
        public List<float> Amp { get; set; } = new List<float>();
        public List<float> Coherence { get; set; } = new List<float>();
        public List<float> Freq { get; set; } = new List<float>();
        public List<List<float>> RawAccData { get; set; } = new List<List<float>>();
        public List<List<float>> RawPowerData { get; set; } = new List<List<float>>();
        public int SamplingFreq { get; set; }
    }

    internal static class VibrationAnalysisDataMixIn
    {
        static readonly XmlSerializer Serializer = new XmlSerializer(typeof(VibrationAnalysisMeasData));

        public static VibrationAnalysisMeasData GetMeasData(this VibrationAnalysisData data)
        {
            using var reader = new StringReader(data.MeasData);
            return (VibrationAnalysisMeasData)Serializer.Deserialize(reader);
        }

        public static void SetMeasData(this VibrationAnalysisData data, VibrationAnalysisMeasData measData)
        {
            using var writer = new StringWriter();
            Serializer.Serialize(writer, measData);
            data.MeasData = writer.ToString();
        }
    }
}

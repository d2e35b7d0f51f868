using Ralvero.Common.Data;

namespace GalleVio.ServerConfigs
{
    /// <summary>
    /// 最実行チューニング用の数値情報の種類です。
    /// </summary>
    public enum AiEvaluationValueType
    {
        /// <summary>中央値</summary>
        [KeyValue("Name", 1)]
        Median = 0,

        /// <summary>標準偏差</summary>
        [KeyValue("Name", 2)]
        Sd = 1,

        /// <summary>分散</summary>
        [KeyValue("Name", 3)]
        Variance = 2,

        /// <summary>歪度</summary>
        [KeyValue("Name", 4)]
        Skewness = 3,

        /// <summary>尖度</summary>
        [KeyValue("Name", 5)]
        Kurtosis = 4,

        /// <summary>F値</summary>
        [KeyValue("Name", 6)]
        FScore = 5,
    }
}

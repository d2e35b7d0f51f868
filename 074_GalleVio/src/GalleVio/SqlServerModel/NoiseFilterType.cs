/*
 * Lists the waveform smoothing methods, each with a numbered Name key.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.Xml;

#pragma warning disable CS0618 // 型またはメンバーが古い形式です
#pragma warning disable IDE0079 // 不要な抑制を削除します

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 波形整形方式の種類です。
    /// </summary>
    public enum NoiseFilterType
    {
        /// <summary>移動平均線</summary>
        [KeyValue("Name", 1)]
        MovingAverage = 0,

        /// <summary>移動中央線</summary>
        [KeyValue("Name", 2)]
        MovingMedian = 1,

        /// <summary>サビツキーゴーレイ平滑フィルター</summary>
        [KeyValue("Name", 3)]
        SavitzkyGolay = 2,

        /// <summary>
        /// Average and Median share the values 0 and 1 with MovingAverage and MovingMedian, so
        /// either name stores the same number; SavitzkyGolay has no alias.
        /// </summary>
        Average = MovingAverage,

        Median = MovingMedian,
    }
}

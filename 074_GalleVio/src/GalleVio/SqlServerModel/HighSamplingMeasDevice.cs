using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 高サンプリング測定設定での測定デバイスの種類です。
    /// </summary>
    public enum HighSamplingMeasDevice
    {
        /// <summary>
        /// Focas通信
        /// </summary>
        [KeyValue("Name", 1)]
        Focas = 0,

        /// <summary>
        /// AD変換ユニット
        /// </summary>
        [KeyValue("Name", 2)]
        AD_Unit = 1,

        /// <summary>
        /// CSV
        /// </summary>
        [KeyValue("Name", "CSV")]
        Csv = 2,

        /// <summary>
        /// MQTT
        /// </summary>
        [KeyValue("Name", "MQTT")]
        Mqtt = 3,

        /// <summary>
        /// SignalTap3
        /// </summary>
        [KeyValue("Name", "SignalTap3")]
        SignalTap3 = 4,
    }
}

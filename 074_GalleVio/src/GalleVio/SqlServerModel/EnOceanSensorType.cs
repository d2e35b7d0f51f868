using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// EnOceanセンサーの種類です。
    /// </summary>
    public enum EnOceanSensorType
    {
        /// <summary>
        /// シグナルタワーユニットセンサー
        /// </summary>
        [KeyValue("Name", 1)]
        [KeyValue("IsEnOcean", true)]
        [KeyValue("IsKelk", false)]
        SignalTower = 0,

        /// <summary>
        /// 電力センサー
        /// </summary>
        [KeyValue("Name", 2)]
        [KeyValue("IsEnOcean", true)]
        [KeyValue("IsKelk", false)]
        WattMeter = 1,

        /// <summary>
        /// 温度センサー
        /// </summary>
        [KeyValue("Name", 3)]
        [KeyValue("IsEnOcean", true)]
        [KeyValue("IsKelk", false)]
        Thermometer = 2,

        /// <summary>
        /// PMセンサー
        /// </summary>
        [KeyValue("Name", 4)]
        [KeyValue("IsEnOcean", true)]
        [KeyValue("IsKelk", false)]
        Pm = 3,

        /// <summary>
        /// KELGENセンサー
        /// </summary>
        [KeyValue("Name", "KELGEN")]
        [KeyValue("IsEnOcean", false)]
        [KeyValue("IsKelk", true)]
        Kelgen = 4,
    }
}

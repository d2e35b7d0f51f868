using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 表示対象軸の種類です。
    /// </summary>
    public enum AxisType
    {
        /// <summary>
        /// 機能なし
        /// </summary>
        [KeyValue("Name", "-")]
        None = 0,

        /// <summary>
        /// 主軸
        /// </summary>
        [KeyValue("Name", 1)]
        Main = 1,

        [KeyValue("Name", 1)]
        Spindle = Main,

        /// <summary>
        /// X軸
        /// </summary>
        [KeyValue("Name", 2)]
        X = 2,

        /// <summary>
        /// Y軸
        /// </summary>
        [KeyValue("Name", 3)]
        Y = 3,

        /// <summary>
        /// Z軸
        /// </summary>
        [KeyValue("Name", 4)]
        Z = 4,

        /// <summary>
        /// A軸
        /// </summary>
        [KeyValue("Name", 5)]
        A = 5,

        /// <summary>
        /// B軸
        /// </summary>
        [KeyValue("Name", 6)]
        B = 6,

        /// <summary>
        /// C軸
        /// </summary>
        [KeyValue("Name", 7)]
        C = 7,
    }
}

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

        /// <summary>
        /// The feed axes the NC itself samples (FOCAS high-speed sampling)
        /// </summary>
        [KeyValue("Name", "X")]
        INNER_NC_X = 8,
        [KeyValue("Name", "Z")]
        INNER_NC_Z = 9,
        [KeyValue("Name", "C")]
        INNER_NC_C = 10,
        [KeyValue("Name", "B")]
        INNER_NC_B = 11,
        [KeyValue("Name", "S")]
        INNER_NC_S = 12,
        [KeyValue("Name", "T")]
        INNER_NC_T = 13,
    }

    public static class AxisTypeMixIn
    {
        /// <summary>A spindle</summary>
        public static bool IsMain(this AxisType type) => type == AxisType.Main;

        /// <summary>A feed axis the NC samples itself</summary>
        public static bool IsServo(this AxisType type) => type >= AxisType.INNER_NC_X && type <= AxisType.INNER_NC_T;
    }
}

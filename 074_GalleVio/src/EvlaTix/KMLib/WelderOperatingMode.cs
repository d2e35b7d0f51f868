using Ralvero.Common.Data;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// ワーク溶接作業：溶接機状態を表す列挙体。
    /// </summary>
    public enum WelderOperatingMode
    {
        /// <summary>
        /// 緊急停止0
        /// </summary>
        [KeyValue("Name", 1)]
        EmergencyStop0,

        /// <summary>
        /// 緊急停止1
        /// </summary>
        [KeyValue("Name", 2)]
        EmergencyStop1,

        /// <summary>
        /// H：HOME
        /// </summary>
        [KeyValue("Name", 3)]
        Home,

        /// <summary>
        /// T：教示
        /// </summary>
        [KeyValue("Name", 4)]
        Teaching,

        /// <summary>
        /// W：作業
        /// </summary>
        [KeyValue("Name", 5)]
        Work,

        /// <summary>
        /// D：高度化実験
        /// </summary>
        [KeyValue("Name", 6)]
        Test,

        /// <summary>
        /// STOP：ワーク作業状態が加工中以外
        /// </summary>
        [KeyValue("Name", 7)]
        Stop = -1,
        // Members the callers name (declared as their union).
        [KeyValue("Name", "JOG")]
        JOG = 6,
    }
}

namespace EvlaTix.KMLib
{
    /// <summary>A welder's operating status as its cut result records it (the cut result Excel's cause column)</summary>
    public enum WelderOperatingStatus
    {
        One = 1,
    }

    public static class WelderOperatingStatusMixIn
    {
        public static string Name(this WelderOperatingStatus status) => status.ToString();
    }
}

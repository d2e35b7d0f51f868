using Ralvero.Common.Data;

namespace GalleVio.TimeBasedMaintenance
{
    /// <summary>
    /// 影響度の種類です。
    /// </summary>
    public enum ImpactLevel
    {
        /// <summary>
        /// 空欄
        /// </summary>
        [KeyValue("Name", "")]
        None = 0,

        /// <summary>
        /// A
        /// </summary>
        [KeyValue("Name", "A")]
        A = 1,

        /// <summary>
        /// B
        /// </summary>
        [KeyValue("Name", "B")]
        B = 2,

        /// <summary>
        /// C
        /// </summary>
        [KeyValue("Name", "C")]
        C = 3,

        /// <summary>
        /// D
        /// </summary>
        [KeyValue("Name", "D")]
        D = 4,

        /// <summary>
        /// E
        /// </summary>
        [KeyValue("Name", "E")]
        E = 5,
    }
}

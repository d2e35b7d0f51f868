using Ralvero.Common.Data;

namespace GalleVio.TimeBasedMaintenance
{
    /// <summary>
    /// 保全サイクルの単位の種類です。
    /// </summary>
    public enum CycleUnit
    {
        /// <summary>
        /// 月
        /// </summary>
        [KeyValue("Name", 1)]
        Month = 0,

        /// <summary>
        /// 日
        /// </summary>
        [KeyValue("Name", 2)]
        Day = 1,
    }
}

using Ralvero.Common.Data;
using System;

namespace GalleVio.TimeBasedMaintenance
{
#pragma warning disable CA1028 // 列挙型ストレージは 'Int32' である必要があります

    /// <summary>
    /// 機械保全の種類です。
    /// </summary>
    public enum McMaintenanceType
    {
        /// <summary>
        /// 定期保全
        /// </summary>
        [KeyValue("Name", 1)]
        TimeBased = 0,

        /// <summary>
        /// 都度保全
        /// </summary>
        [KeyValue("Name", 2)]
        NonTimeBased = 1,

        /// <summary>
        /// 故障修理
        /// </summary>
        [KeyValue("Name", 3)]
        BrokenFix = 2,
    }
}

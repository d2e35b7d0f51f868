using Ralvero.Common.Data;
using System;

namespace GalleVio.TimeBasedMaintenance
{
    /// <summary>
    /// 確認項目の入力種別です。
    /// </summary>
    public enum ConfirmItemInputType
    {
        /// <summary>
        /// 非数
        /// </summary>
        [KeyValue("Name", "")]
        None = 0,

        /// <summary>
        /// OK/NG
        /// </summary>
        [KeyValue("Name", "OK/NG")]
        OkNg = 1,

        /// <summary>
        /// 小数
        /// </summary>
        [KeyValue("Name", 1)]
        Decimal = 2,

        /// <summary>
        /// 整数
        /// </summary>
        [KeyValue("Name", 2)]
        Integer = 3,
    }
}

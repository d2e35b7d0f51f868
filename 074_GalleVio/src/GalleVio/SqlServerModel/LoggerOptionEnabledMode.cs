using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// ロガーオプション有効・無効の状態方式です。
    /// </summary>
    public enum LoggerOptionEnabledMode
    {
        /// <summary>全有効</summary>
        AllEnabled = 0,

        /// <summary>全無効</summary>
        AllDisabled = 1,

        /// <summary>一つ以上有効</summary>
        AnyEnabled = 2,
    }
}

using Ralvero.Common.Data;

namespace GalleVio.ServiceArgses
{
    /// <summary>
    /// 生データ複製管理の実施内容を表します。
    /// </summary>
    public enum ReplicationMngActionType
    {
        /// <summary>
        /// 重複データの削除
        /// </summary>
        [KeyValue("Name", 1)]
        DeleteDuplicate = 0,

        /// <summary>
        /// 生データの複製
        /// </summary>
        [KeyValue("Name", 2)]
        CopyData = 1,

        /// <summary>
        /// 集約データの複製
        /// </summary>
        [KeyValue("Name", 3)]
        CopyAggregateData = 2,

        /// <summary>
        /// MC情報の複製
        /// </summary>
        [KeyValue("Name", 4)]
        CopyMcInfo = 3,
    }
}

using Ralvero.Common.Data;

namespace GalleVio.ServiceArgses
{
    /// <summary>
    /// 改竄検出情報の状態区分
    /// </summary>
    public enum TamperingStatus
    {
        /// <summary>
        /// マスタファイルに存在。MCにファイルが存在しない
        /// </summary>
        [KeyValue("Text", "Added")]
        Added = 0,
        /// <summary>
        /// マスタファイルに存在しない。MCにファイルが存在する
        /// </summary>
        [KeyValue("Text", "Deleted")]
        Deleted = 1,
        /// <summary>
        /// 共通でファイルが存在するが、変更あり
        /// </summary>
        [KeyValue("Text", "Changed")]
        Changed = 2,
    }
}

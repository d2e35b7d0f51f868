using System;
using System.Runtime.Serialization;

namespace GalleVio
{
    /// <summary>
    /// 工作機械からWorkId継続通知を受けた場合のWorkIdを記録しておくテーブル向けデータベース操作用のクラス
    /// </summary>
    [DataContract]
    [KnownType(typeof(WorkIdDb))]
    public abstract class BaseWorkIdDb
    {
        /// <summary>WorkIdがこのMCのものかどうか特定するためのID</summary>
        [DataMember]
        public abstract string McId { get; set; }

        /// <summary>WorkId。主キーになるため必須入力</summary>
        [DataMember]
        public abstract string WorkId { get; set; }

        /// <summary>WorkIdの最終更新時刻</summary>
        [DataMember]
        public abstract DateTime? UpdateTime { get; set; }
    }

    /// <summary>
    /// 工作機械からWorkId継続通知を受けた場合のWorkIdを記録しておくテーブル向けデータベース操作用のクラス
    /// </summary>
    [DataContract]
    public class WorkIdDb : BaseWorkIdDb
    {
        /// <summary>WorkIdがこのMCのものかどうか特定するためのID</summary>
        [DataMember]
        public override string McId { get; set; }

        /// <summary>WorkId。主キーになるため必須入力</summary>
        [DataMember]
        public override string WorkId { get; set; }

        /// <summary>WorkIdの最終更新時刻</summary>
        [DataMember]
        public override DateTime? UpdateTime { get; set; }
    }

}

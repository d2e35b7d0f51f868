using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 画像AIアラームの学習状態です。
    /// </summary>
    public enum ImageAiAlarmLeanState
    {
        /// <summary>
        /// （未使用）
        /// </summary>
        [KeyValue("Name", "")]
        None = 0,

        /// <summary>正常学習中</summary>
        [KeyValue("Name", 4)]
        Learning = 1,

        /// <summary>正常学習済</summary>
        [KeyValue("Name", 5)]
        Learned = 2,

        /// <summary>キャンセル済</summary>
        [KeyValue("Name", 6)]
        Cancel = 3,

        /// <summary>エラー</summary>
        [KeyValue("Name", 7)]
        Error = 4,
    }
}

using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 物体検知AI学習の状態の種類です。
    /// </summary>
    public enum ObjectAiLearnState
    {
        /// <summary>
        /// (空欄)
        /// </summary>
        [KeyValue("Name", 1)]
        None = 0,

        /// <summary>物体検知AI作成中</summary>
        [KeyValue("Name", 2)]
        Learning = 1,

        /// <summary>物体検知AI作成済</summary>
        [KeyValue("Name", 3)]
        Learned = 2,

        /// <summary>キャンセル済（※画像AIではキャンセル指示を行っただけの意味。物体AIでは画像API側でのキャンセルを含む）</summary>
        [KeyValue("Name", 4)]
        Cancel = 3,

        /// <summary>エラー</summary>
        [KeyValue("Name", 5)]
        Error = 4,

        /// <summary>学習時間超過</summary>
        [KeyValue("Name", 6)]
        StoppedTooLong = 5,

        [KeyValue("Name", 2)]
        Execute = Learning,

        [KeyValue("Name", 3)]
        Compete = Learned,

        /// <summary>A cancel asked for and not yet done</summary>
        [KeyValue("Name", 4)]
        Cancelling = 6,
    }
}

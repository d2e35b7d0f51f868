using Ralvero.Common.Data;

namespace GalleVio.ServiceArgses
{
    /// <summary>
    /// アプリケーション再起動の理由の種類です。
    /// </summary>
    public enum AppRestartReason
    {
        /// <summary>
        /// （入力なし）
        /// </summary>
        [KeyValue("Text", "-")]
        None = 0,

        /// <summary>
        /// 無応答
        /// </summary>
        [KeyValue("Text", 1)]
        NotResponding = 1,

        /// <summary>
        /// UIスレッド停止
        /// </summary>
        [KeyValue("Text", 2)]
        UiThreadStop = 2,

        /// <summary>
        /// 連続収集スレッド停止
        /// </summary>
        [KeyValue("Text", 3)]
        LoggingThreadStop = 3,

        /// <summary>
        /// スレッド数異常
        /// </summary>
        [KeyValue("Text", 4)]
        ThreadCountLimit = 4,

        /// <summary>
        /// シャットダウン
        /// </summary>
        [KeyValue("Text", 5)]
        AppStop = 5,

        /// <summary>
        /// アプリケーション自動更新
        /// </summary>
        [KeyValue("Text", 6)]
        AppUpdateStop = 6,

        /// <summary>
        /// アプリケーション更新失敗
        /// </summary>
        [KeyValue("Text", 7)]
        AppUpdateFaild = 7,

        /// <summary>
        /// NCLib.NET無応答による再起動
        /// </summary>
        [KeyValue("Text", 8)]
        NcLibThreadStop = 8,

        /// <summary>
        /// アプリケーション起動による前インスタンス停止
        /// </summary>
        [KeyValue("Text", 9)]
        AppDuplicate = 9,
    }
}

using Ralvero.Common.Data;

namespace GalleVio.Remotes
{
    /// <summary>
    /// 遠隔カメラ画像取得のタイミング
    /// </summary>
    public enum RemoteCameraTiming
    {
        /// <summary>
        /// マクロ変更時
        /// </summary>
        [KeyValue("Name", 6)]
        MacroChanged = 0,
        /// <summary>
        /// 工程終了
        /// </summary>
        [KeyValue("Name", 7)]
        ProcessEnd = 1,
        /// <summary>
        /// 一時停止
        /// </summary>
        [KeyValue("Name", 8)]
        Pause = 2,
        /// <summary>
        /// アラーム
        /// </summary>
        [KeyValue("Name", 9)]
        Alarm = 3,
        /// <summary>
        /// 画像AIアラーム
        /// </summary>
        [KeyValue("Name", 10)]
        AiAlarm = 4,
        /// <summary>
        /// 条件データ変更時
        /// </summary>
        [KeyValue("Name", 11)]
        DataChanged = 5,
        /// <summary>The names the photo search's timing filter uses</summary>
        WhenMacroChanged = MacroChanged,
        WhenProcessEnd = ProcessEnd,
        WhenPause = Pause,
        WhenDataChanged = DataChanged,
    }
}

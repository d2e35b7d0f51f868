using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// ロガーオプションの種類です。
    /// </summary>
    public enum LoggerOptionType
    {
        /// <summary>
        /// 死活監視
        /// </summary>
        [KeyValue("Name", 1)]
        [KeyValue("Default", false)]
        AliveMonitor = 0,

        /// <summary>
        /// FANUC0i-D 警報Ｆレジスタ異常
        /// </summary>
        [KeyValue("Name", 2)]
        [KeyValue("Default", false)]
        Fanuc0iD_F_Warning = 1,

        /// <summary>
        /// Fanucの強制バーコードリーダーロード警報
        /// </summary>
        [KeyValue("Name", 3)]
        [KeyValue("Default", true)]
        ForceBcr = 2,

        /// <summary>
        /// 画像AIアラームまたはマクロ変数サポート
        /// </summary>
        [KeyValue("Name", 4)]
        [KeyValue("Default", true)]
        MacroWriteSupportByAiAlarm = 3,

        /// <summary>
        /// プログラム番号を機能により上書き
        /// </summary>
        [KeyValue("Name", 5)]
        [KeyValue("Default", false)]
        ProgramNoReplaceForNewFunc = 4,
    }
}

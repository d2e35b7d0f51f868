using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KML
{
    /// <summary>
    /// Reasons a part's cutting is judged to have ended: NC end commands, sequence or block
    /// numbers, an end comment or the parts count.
    /// </summary>
    public enum CutEndType
    {
        /// <summary>
        /// NCからのパート終了指示M903(自動運転中にユーザがON)の場合
        /// </summary>
        Apc,
        /// <summary>
        /// M02（パート終了指令）の場合
        /// </summary>
        PrgEnd,
        MacroChange,
        /// <summary>
        /// パート終了指示(M2)の場合
        /// </summary>
        PrgEnd_M2,
        /// <summary>
        /// パート終了指令(M30)の場合
        /// </summary>
        PrgEnd_M30,
        /// <summary>
        /// シーケンス番号が初期化された（戻った）場合
        /// </summary>
        SeqNoReset,
        /// <summary>
        /// 出力件数倍数一致の場合
        /// </summary>
        BlockNoReset,
        /// <summary>
        /// パート終了コメント文字列(既定:"(PGEND)")一致の場合
        /// </summary>
        PgAtEndComment,
        /// <summary>
        /// 部品加工カウント（計測カウント）の増加単独
        /// </summary>
        PartsCountUp,
        // Members the callers name (declared as their union).
        CuttingPart = 9,
        CuttingRoutine = 10,
        ProgramEnd = 11,
        MacroVariable = 12,
        MCode = 13,
        ChipBreak = 14,
        KeyOperation = 15,
        ExternalSignal = 16,
        Unknown = 17,
    }
}

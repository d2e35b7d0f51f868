using Ralvero.Common.Data;
using EvlaTix.KMLib.Enums;
using System;

namespace EvlaTix.KMLib.Mc
{
    /// <summary>
    /// 工作機稼働状況記録部を表すインターフェイス
    /// </summary>
    public interface IPrgSpanCommon
    {
        /// <summary>
        /// Beginテーブルのログ出力を行った日時
        /// </summary>
        DateTime BeginDate { get; set; }

        /// <summary>
        /// Endテーブルのログ出力を行った日時。実行途中はDBNUllまたは空。
        /// </summary>
        DateTime EndDate { get; set; }

        /// <summary>
        /// 稼働状況情報のブロック番号
        /// </summary>
        int BlockNo { get; set; }

        /// <summary>
        /// 加工プログラムログの必須キーとなる実行ログ番号
        /// </summary>
        int LogNo { get; set; }

        /// <summary>
        /// 加工プログラム名。実行終了時にFromProcessテーブルから取得してセットしたもの。
        /// </summary>
        string PrgName { get; set; }
    }
}

using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.ChatterSuppressionPrgPlugin;
/// <summary>
/// 時間条件入力画面内部で補正・条件不備により、ユーザー操作が必要な場合の状態
/// 確認画面表示時は検証・補正を行う前にユーザー操作の確認を行ってほしい
/// </summary>
public class PrgConditionErrs
{

    /// <summary>
    /// エラー内容
    /// </summary>
    public List<string> ErrList { get; set; } = new();

    /// <summary>
    /// 確認情報
    /// </summary>
    public ConfirmInfo ConfInfo { get; set; } = new();

    /// <summary>
    /// エラーがある
    /// </summary>
    public bool HasErr => ErrList.Any();

    /// <summary>
    /// 継続判断が必要な情報を持つクラス
    /// </summary>
    public class ConfirmInfo
    {
        /// <summary>
        /// プログラム数から計算したプログラム番号
        /// </summary>
        public List<(string orgNumber, string newNumber)> ExtendPrgNumbers
        { get; set; } = new();

        /// <summary>
        /// 上限を超えるプログラム番号を持つ
        /// </summary>
        public bool HasOverLimitPrgNumber { get; set; } = false;

        /// <summary>
        /// 継続判断が必要かを判別
        /// </summary>
        public bool HasConfirm =>
            ExtendPrgNumbers.Any()||HasOverLimitPrgNumber;
    }
}

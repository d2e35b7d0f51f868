/*
 * Collects the error flags found for one item when spans are checked for program generation, and
 * turns a list of them into user messages. HasErr reports any of twelve detection flags, while
 * HasContinueErr covers only the eight that stop work from going on after the pattern check.
 * NoValidSpan, FIsZero and SIsZero are outside both and show up only in CreateErrMsg and LogStr.
 * CreateErrMsg reports the blocking messages only when every item is blocked, and the other flags
 * whenever any item has them.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.ChatterSuppressionPrgPlugin;

/// <summary>
/// プログラム生成時検出軸情報・加工対象エラー情報クラス.
/// </summary>
class PrgSpanErrs
{
    /// <summary>
    /// 加工対象データ無しエラー.
    /// </summary>
    public bool NonData { get; set; }

    /// <summary>
    /// G00のみエラー.
    /// </summary>
    public bool NonG01 { get; set; }

    /// <summary>
    /// 不正Rpmエラー.
    /// </summary>
    public bool NonValidRpm { get; set; }
    
    /// <summary>
    /// 同時2軸以下
    /// </summary>
    public bool Has2AxisInMachining { get; set; }

    /// <summary>
    /// 同時3軸ではないエラー
    /// </summary>
    public bool HasNonXyzAxisInMachining { get; set; }

    /// <summary>
    /// 同時2軸ではないエラー.
    /// </summary>
    public bool HasNonXzAxisInLathe { get; set; }

    /// <summary>
    /// 変数文エラー.
    /// </summary>
    public bool HasCommandVariable { get; set; }

    /// <summary>
    /// fixedCycleNoエラー.
    /// </summary>
    public bool HasNoSupportFixedCycle { get; set; }

    /// <summary>
    /// X座標が0以下エラー.
    /// </summary>
    public bool XIsZero { get; set; }

    /// <summary>
    /// G81複数ブロックエラー.
    /// </summary>
    public bool G81HasMultiBlock { get; set; }

    /// <summary>
    /// Counted by HasErr but not by HasContinueErr; CreateErrMsg gives it its own message, and
    /// LogStr logs it under a G73G81G83 label.
    /// </summary>
    public bool G81HasEmptyZR { get; set; }

    /// <summary>
    /// G01・G81無しエラー.
    /// </summary>
    public bool NonG01G81 { get; set; }


    /// <summary>
    /// Err項目存在.
    /// </summary>
    public bool HasErr
    {
        get
        {
            // Returns at the first flag that is set, so the order of the checks does not change
            // the result.
            if (NonData) return true;
            if (NonG01) return true;
            if (NonValidRpm) return true;
            if (Has2AxisInMachining) return true;
            if (HasNonXyzAxisInMachining) return true;
            if (HasNonXzAxisInLathe) return true;
            if (HasCommandVariable) return true;
            if (HasNoSupportFixedCycle) return true;
            if (XIsZero) return true;
            if (NonG01G81) return true;
            if (G81HasEmptyZR) return true;
            if (G81HasMultiBlock) return true;
            return false;
        }
    }
    /// <summary>
    /// 有効データ無しエラー.
    /// </summary>
    public bool NoValidSpan { get; set; }

    /// <summary>
    /// F補正区間が全てゼロエラー.
    /// </summary>
    public bool FIsZero { get; internal set; }

    /// <summary>
    /// S補正区間が全てゼロエラー.
    /// </summary>
    public bool SIsZero { get; set; }

    /// <summary>
    /// ログ出力用文字列
    /// </summary>
    /// <returns></returns>
    public string LogStr()
    {
        // Only a log string; some labels differ from property names.
        var str = $"NonData={NonData} NonG01={NonG01} " +
            $"NonG01G73G81G83={NonG01G81} NonValidRpm={NonValidRpm} ";
        str += $"Has2AxisInMachining={Has2AxisInMachining} " +
            $"HasNonXyzAxisInMachining={HasNonXyzAxisInMachining} " +
            $"HasNonXzAxisInLathe={HasNonXzAxisInLathe} ";
        str += $"HasCommandVariable={HasCommandVariable} ";
        str += $"HasNotSupportFixedCycle={HasNoSupportFixedCycle} " +
            $"G73G81G83HasEmptyZR={G81HasEmptyZR} " +
            $"G73G81G83HasMultiBlock={G81HasMultiBlock} ";
        str += $"NoValidSpan={NoValidSpan} FIsZero={FIsZero} " +
            $"SIsZero={SIsZero} XIsZero={XIsZero}";
        return str;
    }

    /// <summary>
    /// Err項目存在.(パターンチェック後の継続可否用)
    /// </summary>
    public bool HasContinueErr()
    {
        // The flags left out here, namely fixed cycle support, XIsZero and the two G81 flags,
        // still count for HasErr but do not stop work from going on.
        if (NonData) return true;
        if (NonG01) return true;
        if (NonG01G81) return true;
        if (NonValidRpm) return true;
        if (Has2AxisInMachining) return true;
        if (HasNonXyzAxisInMachining) return true;
        if (HasNonXzAxisInLathe) return true;
        if (HasCommandVariable) return true;
        return false;
    }
}


/// <summary>
/// 補正区間情報クラスの拡張機能を提供する静的クラス
/// </summary>
static class PrgSpanErrListMixin
{
    /// <summary>
    /// エラーメッセージ生成.
    /// </summary>
    /// <returns></returns>
    public static List<string> CreateErrMsg(
        this List<PrgSpanErrs> list)
    {
        var ret = new List<string>();
        // The blocking messages appear only when every item is blocked, and are left out if even
        // one item can go on; an empty list passes All but fails every Any, so it yields no
        // messages at all.
        if (list.All(x => x.HasContinueErr()))
        {
            if (list.Any(x => x.Has2AxisInMachining))
                ret.Add(ResStr(12));
            if (list.Any(x => x.HasNonXyzAxisInMachining))
                ret.Add(ResStr(13));
            if (list.Any(x => x.HasNonXzAxisInLathe))
                ret.Add(ResStr(14));
            if (list.Any(x => x.HasCommandVariable))
                ret.Add(ResStr(2));
            if (list.Any(x => x.NonData))
                ret.Add(ResStr(3));
            if (list.Any(x => x.NonG01))
                ret.Add(ResStr(4));
            if (list.Any(x => x.NonG01G81))
                ret.Add(ResStr(15));
            if (list.Any(x => x.NonValidRpm))
                ret.Add(ResStr(5));
        }

        // These are reported whenever at least one item has the flag, whatever the blocking state
        // of the list.
        if (list.Any(x => x.HasNoSupportFixedCycle))
            ret.Add(ResStr(8));
        if (list.Any(x => x.NoValidSpan))
            ret.Add(ResStr(9));
        // Zero F and zero S share one message, added once however many items have either flag.
        if (list.Any(x => x.FIsZero || x.SIsZero))
            ret.Add(ResStr(10));
        if (list.Any(x => x.XIsZero))
            ret.Add(ResStr(11));
        if (list.Any(x => x.G81HasEmptyZR))
            ret.Add(ResStr(16));
        if (list.Any(x => x.G81HasMultiBlock))
            ret.Add(ResStr(17));
        return ret;
    }

    #region "Static Funcs"
    /// <summary>
    /// Uses this class's own resource names, so its message numbers are separate from those in
    /// PrgCondition.
    /// </summary>
    static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(PrgSpanErrs), no);
    #endregion
}

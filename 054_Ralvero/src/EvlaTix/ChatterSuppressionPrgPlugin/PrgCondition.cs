/*
 * Holds the settings for generating a program, either as a point program called as a subprogram or
 * as macro calls, and saves and loads them through the IniFlow built by the Flow property.
 * CheckErrs checks the program and macro numbers against the codes already on the target path.
 * GetConfirmInfo reports when several generated programs would need numbers beyond SubProgramNo.
 * Validate pulls the fluctuation rate and cycle into their ranges. SetDefaultUnit, CopyDefaultData
 * and CopyFromOpenConfig fill the object from the machine type, another condition and an open
 * config respectively.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Work;
using Mc = EvlaTix.KMLib.Mc;

namespace EvlaTix.ChatterSuppressionPrgPlugin;

/// <summary>
/// プログラム生成条件クラス.
/// </summary>
public class PrgCondition : ConfigBase
{
    /// <summary>
    /// サブプログラムNo.
    /// </summary>
    public string SubProgramNo { get; set; } = "";

    /// <summary>
    /// サブプログラム呼出書式.
    /// </summary>
    public string SubCallFormat { get; set; } = "M98P";

    /// <summary>
    /// サブプログラム終了書式.
    /// </summary>
    public string SubEndFormat { get; set; } = "M99";

    /// <summary>
    /// マクロNo.
    /// </summary>
    public string MacroNo { get; set; } = "";

    /// <summary>
    /// 送り単位指定.
    /// </summary>
    public FeedUnitType FeedUnit { get; set; }

    /// <summary>
    /// 変動量.
    /// </summary>  
    public double FluctuationRate { get; set; }

    /// <summary>
    /// 有効範囲.
    /// </summary>  
    public Range<double> FluctuationRateRange => new(1, 40, 0.01);

    /// <summary>
    /// 変動周期.
    /// </summary>  
    public double FluctuationCycle { get; set; }

    /// <summary>
    /// 変動周期の有効範囲.
    /// </summary>  
    public Range<double> FluctuationCycleRange => new(0.1, 1000, 0.001);

    /// <summary>
    /// 周期ポイント数.
    /// </summary>  
    public PointsPerCycleType PointsPerCycleType { get; set; } = PointsPerCycleType.Pt8;

    /// <summary>
    /// S不一致改善の可変周期マクロ呼出機能使用指定
    /// </summary>
    public bool FixedCycleEnable { get; set; }

    /// <summary>
    /// SVポジ割当マクロNo
    /// </summary>
    public string FixedCycleMacroNo { get; set; } = "";

    /// <summary>
    /// 加工対象データリスト.
    /// </summary>  
    public List<Mc.PrgSpan> TargetSpans { get; set; } = new();

    /// <summary>
    /// 有効データリスト.
    /// </summary>  
    public List<Mc.PrgSpan> ValidSpans { get; set; } = new();

    /// <summary>
    /// 出力プログラム数.
    /// </summary>
    public List<Mc.PrgSpan> CodePrgSpans { get; set; } = new();

    /// <summary>
    /// 検出速度255over対応指定.
    /// </summary>
    public bool OmRpmIs10 { get; set; }

    /// <summary>
    /// 旋盤判定
    /// 送り単位が毎回送りの時、旋盤とする。
    /// </summary>
    /// <returns>true:旋盤</returns>
    public bool IsLathe() =>
        FeedUnit.Equals(FeedUnitType.PerRev);

    /// <summary>
    /// プログラムNo範囲.
    /// </summary>
    public static Range<int> ProgramNoRange => new(0, 999999);
    /// <summary>
    /// Ini.
    /// </summary>
    public IniFlow<PrgCondition> Flow
    {
        get
        {
            // A new IniFlow is built on every get, so ReadInner and WriteInner use the same keys
            // and defaults; ValidSpans is not listed, so it is neither read nor written.
            var iniFlow = new IniFlow<PrgCondition>(this);
            // The second argument of each Add is the default paired with that key; for the string
            // settings it matches the property initialisers.
            iniFlow.Add(x => x.SubProgramNo, "");
            iniFlow.Add(x => x.SubCallFormat, "M98P");
            iniFlow.Add(x => x.SubEndFormat, "M99");
            iniFlow.Add(x => x.MacroNo, "");
            iniFlow.Add(x => x.FeedUnit, FeedUnitType.PerMin);
            iniFlow.Add(x => x.FluctuationRate, 10);
            iniFlow.Add(x => x.FluctuationCycle, 1);
            iniFlow.Add(x => x.PointsPerCycleType, PointsPerCycleType.Pt8);
            iniFlow.Add(x => x.FixedCycleEnable, false); 
            iniFlow.Add(x => x.FixedCycleMacroNo, "");
            iniFlow.Add(x => x.OmRpmIs10, false); 
            // The span lists are stored as child config lists under the given names, so
            // CodePrgSpans is persisted along with TargetSpans.
            iniFlow.AddChildConfigList(TargetSpans, "TargetSpans");
            iniFlow.AddChildConfigList(CodePrgSpans, "CodePrgSpans");
            return iniFlow;
        }
    }

    /// <summary>
    /// チェック.
    /// </summary>
    /// <param name="type"></param>
    /// <param name="currentResult"></param>
    /// <param name="mcInfo"></param>
    /// <returns></returns>
    public List<string> CheckErrs(
        OutFormatType type, ICutResult currentResult, MachineInfo mcInfo)
    {
        var ret = new List<string>();
        // Only the codes of the path chosen by TargetPathNo are used for the name clash checks
        // below.
        var pathCode = currentResult.PrgCodes[currentResult.TargetPathNo];

        // PointPrg output needs a subprogram number and both formats; every other output type is
        // checked as macro calls.
        if (type == OutFormatType.PointPrg)
        {
            // One message covers any of the three fields being empty.
            if (SubProgramNo.IsNullOrEmpty() ||
                SubEndFormat.IsNullOrEmpty() ||
                SubCallFormat.IsNullOrEmpty())
            {
                ret.Add(ResStr(1));
            }
            // The subprogram number is also checked for its format and for a clash with a program
            // already on the path, and those messages add to any from above.
            ret.AddRange(
                ContainsPrgNoCheck(SubProgramNo, ResStr(2), pathCode));
        }
        else
        {
            if (MacroNo.IsNullOrEmpty()) ret.Add(ResStr(3));

            // The fixed cycle macro is required and checked only when the feature is enabled and
            // the machine type is a machining type; on other machines FixedCycleMacroNo is
            // ignored.
            var checkFixedCycle =
                FixedCycleEnable &&
                mcInfo.GetMtType().IsMachining();

            if (checkFixedCycle && FixedCycleMacroNo.IsNullOrEmpty())
            {
                ret.Add(ResStr(4));
            }

            var checkMacros = new List<(string No, string Name)>
            {
                (MacroNo, ResStr(5))
            };

            if (checkFixedCycle)
            {
                checkMacros.Add((FixedCycleMacroNo, ResStr(6)));
            }

            // Two macros may not share a number: with MacroNo "9010" and FixedCycleMacroNo "9010",
            // Distinct leaves one entry against two, so the duplicate message is added.
            if (checkMacros.Distinct(x => x.No).Count() < checkMacros.Count)
                ret.Add(ResStr(7));

            // Each macro number is then checked on its own, and its display name goes into any
            // message.
            checkMacros.ForEach(x =>
            {
                ret.AddRange(
                    ContainsPrgNoCheck(x.No, x.Name, pathCode));
            });
        }
        // An empty list means the condition passed every check.
        return ret;
    }


    /// <summary>
    /// 確認情報を取得
    /// </summary>
    /// <param name="type"></param>
    /// <param name="prgResult"></param>
    /// <returns></returns>
    public PrgConditionErrs.ConfirmInfo GetConfirmInfo(
        OutFormatType type, Results.PrgResult prgResult)
    {
        // Macro output or a single program returns an empty ConfirmInfo, so HasConfirm stays
        // false.
        var checkInfo = new PrgConditionErrs.ConfirmInfo();
        if (type.Equals(OutFormatType.PointPrg))
        {
            var prgCount = prgResult.PrgCount;
            if (prgCount > 1)
            {
                var orgNumber = SubProgramNo;
                // The last program takes SubProgramNo plus PrgCount - 1: "9000" with 3 programs
                // gives "9002".
                var newNumber =
                (SubProgramNo.ToInt() + prgCount - 1).ToString();

                checkInfo.ExtendPrgNumbers.Add((orgNumber, newNumber));

                // Flags numbers of five or more digits: "9999" with 3 programs gives "10001", so
                // HasOverLimitPrgNumber becomes true.
                checkInfo.HasOverLimitPrgNumber =
                    checkInfo.ExtendPrgNumbers.Any(x => x.newNumber.Length >= 5);
            }
        }
        return checkInfo;
    }

    /// <summary>
    /// プログラム不可文字列チェック
    /// </summary>
    /// <param name="prgNo"></param>
    /// <param name="errName"></param>
    /// <param name="codes"></param>
    /// <returns></returns>
    private List<string> ContainsPrgNoCheck(
        string prgNo, string errName,
        Mc.PathPrgCodes codes)
    {
        var ret = new List<string>();
        // The name is parsed to a number, and any negative result is reported as an invalid
        // number.
        var no = Mc.McPrgFuncs.PrgNameToNo(prgNo);
        if (no.Equals(-1) || no < 0)
        {
            // errName is put into the message so the user sees which setting failed.
            ret.Add(string.Format(ResStr(8).FormatStr(errName)));
        }
        else
        {
            // The number is turned back into program name form before the path codes are searched
            // for it.
            var checkStr = Mc.McPrgFuncs.PrgNoToStr(no);
            if (codes.ContainsPgName(checkStr))
            {
                ret.Add(ResStr(9).FormatStr(errName));
            }
        }
        // The list holds at most one message.
        return ret;
    }

    /// <summary>
    /// 主画面Seqとシェアされている設定値をopenConfigからコピー
    /// </summary>
    /// <param name="openConfig"></param>
    public void CopyFromOpenConfig(
        KMVL.ChatterSuppressionOpenConfig openConfig)
    {
        // TargetSpans now refers to the open config's own list rather than a copy, so later
        // changes to either list show in both.
        TargetSpans = openConfig.TargetSpans;
    }

    /// <summary>
    /// PrgConditionに設定されている初期値をコピー
    /// </summary>
    /// <param name="cond"></param>
    public void CopyDefaultData(PrgCondition cond)
    {
        // Only the number and format settings are copied; FeedUnit, the fluctuation values,
        // PointsPerCycleType and the span lists keep their current values.
        SubProgramNo = cond.SubProgramNo;
        SubCallFormat = cond.SubCallFormat;
        SubEndFormat = cond.SubEndFormat;
        MacroNo = cond.MacroNo;
        FixedCycleEnable = cond.FixedCycleEnable;
        FixedCycleMacroNo = cond.FixedCycleMacroNo;
        OmRpmIs10 = cond.OmRpmIs10;
    }


    /// <summary>
    /// 送り単位に応じたトレンド種別を取得する
    /// </summary>
    /// <returns></returns>
    /// <param name="targetResultMc"></param>
    public CutResultTrendType GetModalFTrendType(MachineInfo targetResultMc)
    {
        // The result depends on FeedUnit alone: any unit other than PerMin, such as PerRev,
        // selects FeedMotorXYZB.
        if (!FeedUnit.Equals(FeedUnitType.PerMin))
            return CutResultTrendType.FeedMotorXYZB;
        return CutResultTrendType.FeedPerMIn;
    }

    /// <summary>
    /// 回転速度単位変更　条件modalType変更
    /// </summary>
    /// <param name="isMPerMin"></param>
    /// <returns></returns>
    public CutResultTrendType GetModalSTrendType(bool isMPerMin) =>
        isMPerMin ? CutResultTrendType.SpindleSRMin : CutResultTrendType.SpindleSMiM;
    
    /// <summary>
    /// CutResultから送り単位の初期値を決定する
    /// </summary>
    /// <param name="cutResult"></param>
    public void SetDefaultUnit(ICutResult cutResult)
    {
        // Lathes default to per revolution feed, which makes IsLathe return true afterwards; every
        // other machine type gets per minute feed.
        var isLathe = cutResult.Mc.GetMtType().IsLathe();
        FeedUnit = isLathe ?
            FeedUnitType.PerRev : FeedUnitType.PerMin;
    }

    /// <summary>
    /// 数値補正
    /// </summary>
    public override void Validate()
    {
        // ToBetween gets the Min and Max of the range properties, so a rate of 50 comes back as 40
        // and a cycle of 0.05 as 0.1.
        FluctuationRate = FluctuationRate.ToBetween(
            FluctuationRateRange.Min, FluctuationRateRange.Max);
        FluctuationCycle = FluctuationCycle.ToBetween(
            FluctuationCycleRange.Min, FluctuationCycleRange.Max);
    }

    #region "Ini"
    /// <summary>
    /// Reading and writing both go through Flow, so a key added there is handled in both
    /// directions.
    /// </summary>
    protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

    protected override bool WriteInner(IniBase ini, bool all) =>
        Flow.Write(ini, all);
    #endregion

    #region "Static Funcs"
    /// <summary>
    /// Messages are looked up under this class's name in the plugin's shared resource strings.
    /// </summary>
    static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(PrgCondition), no);
    #endregion
}

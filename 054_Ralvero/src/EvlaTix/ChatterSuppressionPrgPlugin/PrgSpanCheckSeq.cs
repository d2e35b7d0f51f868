/*
 * Validates the target spans of a PrgCondition against the current machining result and returns
 * error messages. Each span that has block text gets a PrgSpanErrs entry. That entry collects
 * flags from the block's variable letters, its G codes (taken from the block text and from trend
 * samples), the fixed-cycle rules and the RPM trend. Spans with no flags are appended to
 * Cond.ValidSpans, so the condition is changed as a side effect. The list of valid spans is then
 * narrowed by an axis check. Checks for zero feed, spindle speed and lathe X position run over the
 * valid spans and set their flag on every entry.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags;
using EvlaTix.ViewerPluginBase;
using GalleVio;

namespace EvlaTix.ChatterSuppressionPrgPlugin;

public class PrgSpanCheckSeq
{
    private static readonly List<char> PointChars = ['X', 'Y', 'Z'];
    private static readonly List<char> SpeedChars = ['F', 'S'];

    private MainSeq Seq { get; init; }
    private PrgCondition Cond { get; init; }
    private List<PrgSpan> Spans => Cond.TargetSpans;
    private List<PrgSpan> CodePrgSpans => Cond.CodePrgSpans;
    private List<PrgSpan> ValidSpans => Cond.ValidSpans;
    private MachineInfo Mc => Seq.CurrentResult.Mc;
    private PathPrgCodes TargetCodes => Seq.CurrentResult.PrgCodes[Seq.CurrentResult.TargetPathNo];
    private PathResult TargetResult => Seq.CurrentResult.TargetPathResult;

    /// <summary>
    /// Private, so Check is the only way to build an instance and set Seq and Cond.
    /// </summary>
    private PrgSpanCheckSeq() { }

    public static List<string> Check(MainSeq seq, PrgCondition cond)
      => new PrgSpanCheckSeq { Seq = seq, Cond = cond }.CheckPrgSpans();

    /// <summary>
    /// Two spans match when they have the same program name and block number; other fields are
    /// ignored.
    /// </summary>
    private static bool Equals(PrgSpan x, PrgSpan y)
      => x.BlockNo == y.BlockNo && x.PrgName == y.PrgName;

    private List<string> CheckPrgSpans()
    {
      // 0_1 and 0_2 are just the integers 1 and 2 written with a digit separator.
      if (Spans.Count < 1)
        return [ResStr(0_1)];
      if (!CodePrgSpans.Any(x => Spans.Any(y => Equals(x, y))))
        return [ResStr(0_2)];
      // Variable values are computed once per distinct program before the loop reads
      // VariableValues for each block.
      Spans.Select(x => x.PrgName).Distinct().ToList()
        .ForEach(x => TargetCodes.Items[x].CalcVariableValues(Mc.MajorType));

      var spanErrs = new List<PrgSpanErrs>();
      Spans.ForEach(sp =>
      {
        var prg1 = TargetCodes.Items[sp.PrgName];
        var blockPrg1 = prg1.ValueOrDefault(sp.BlockNo, "");
        // Blocks with no text get no error entry at all.
        if (blockPrg1.IsNullOrEmpty())
          return;
        // The entry is added before any check runs, so a block that fails early still reports its
        // flags.
        var err = new PrgSpanErrs();
        spanErrs.Add(err);
        var trims1 = TargetResult.GetListTrend(CutResultTrendType.CompensActIP001, sp);
        // The middle sample stands for the block's G codes; with fewer than three samples the
        // block is flagged NonData just below, and with no samples an empty G-code list is used.
        var trimsGCode1 = trims1.Count > 0 ? trims1[trims1.Count / 2] : new List<float>();
        var vars1 = prg1.VariableValues[sp.BlockNo];
        CheckBlockVar(vars1, err, Cond, Mc, trimsGCode1, blockPrg1);

        if (trims1.Count < 3)
        {
          // 3pointなしプログラム
          err.NonData = true;
          return;
        }

        // G00 is detected only from the text, while G01 may come from the samples too; a block
        // showing both G00 and G01 is not G01-only.
        bool isG00 = CalcPrgSeq.GxxStrMatch(blockPrg1, 0);
        bool isG01 = trimsGCode1.Contains(1) || CalcPrgSeq.GxxStrMatch(blockPrg1, 1);
        bool isG01Only = isG01 && !isG00;

        if (Cond.FixedCycleEnable)
        {
          if (!CheckFixedCycle(trimsGCode1, blockPrg1, err, vars1, prg1, isG00, isG01, sp.BlockNo))
            return;
        }
        else
        {
          if (!isG01Only)
          {
            // G01以外
            err.NonG01 = true;
            return;
          }
        }

        // Trims the first and last RPM samples. A maximum below zero, meaning every inner sample
        // is negative or the default of -1 is used, marks the span as invalid.
        if (TargetResult.GetTrend(CutResultTrendType.ActRPM, sp).CutFirstAndLast().MaxOrDefault(-1) < 0)
        {
          // RPM-1がある
          err.NonValidRpm = true;
          return;
        }

        // Flags set earlier by CheckBlockVar also keep the span out of ValidSpans.
        if (err.HasErr)
          return;
        // An unsupported fixed cycle is flagged, but the span is still added as valid.
        if (HasNoSupportFixedCycle(trimsGCode1, Mc, Cond))
          err.HasNoSupportFixedCycle = true;

        ValidSpans.Add(sp);
      });
      // Narrowing happens only when there is more than one candidate, and only if at least one
      // span passes; otherwise the list is left as it is.
      if (ValidSpans.Count > 1)
      {
        var largeSps = ValidSpans.Where(IsTargetAxisValid).ToList();
        if (largeSps.Any())
          ValidSpans.Initialize([.. largeSps]);
      }
      // When spanErrs is empty, this ForEach sets nothing.
      if (spanErrs.All(x => !x.HasErr) && ValidSpans.Count <= 0)
      {
        spanErrs.ForEach(x => x.NoValidSpan = true);
      }

      foreach (var x in spanErrs)
        Program.AddLog("MainSeq", "PrgSpanErrs " + x.LogStr());

      if (ValidSpans.Any(x =>
      {
        var modalFtype = Cond.GetModalFTrendType(Seq.CurrentMcInfo);
        return TargetResult.GetTrend(modalFtype, x).MostDetectValue() <= 0;
      }))
        spanErrs.ForEach(x => x.FIsZero = true);

      if (ValidSpans.Any(x =>
      {
        // The wait-mode state decides which spindle S modal trend is read.
        var wait = TargetResult.GetTrend(CutResultTrendType.WaitMode, x).MostDetectValue() != 0;
        var spindleSModalType = Cond.GetModalSTrendType(wait);
        return TargetResult.GetTrend(spindleSModalType, x).MostDetectValue() <= 0;
      }))
        spanErrs.ForEach(x => x.SIsZero = true);

      // On a lathe, X counts as zero when, for some waiting span, both the second and the
      // second-to-last X samples are near zero.
      if (Cond.IsLathe() && ValidSpans.Any(x =>
      {
        if (TargetResult.GetTrend(CutResultTrendType.WaitMode, x).MostDetectValue() == 0)
          return false;
        var trimsX = TargetResult.GetTrend(CutResultTrendType.RealPositionX, x).CutAndFirst();
        var fX = TargetResult.GetTrend(CutResultTrendType.RealPositionX, x).CutAndLast();
        return trimsX.Nearly0() && fX.Nearly0();
      }))
        spanErrs.ForEach(x => x.XIsZero = true);

      return spanErrs.CreateErrMsg();
    }
    /// <summary>
    /// The span is kept only if both the speed lookup and the axis lookup succeed.
    /// </summary>
    private bool IsTargetAxisValid(PrgSpan span)
    {
      var isSpeedTrendsOk = Skin.ExceptionResult(() => CalcPrgSeq.GetSpeedMcVar(span, Seq.CurrentResult));
      var minCoeff = McMinUnitSeq.CalcMinCoeff(Mc, false, true);
      var isAxisTrendOk = Skin.ExceptionResult(() => CalcPrgSeq.GetTargetAxis(span, Seq.CurrentResult, minCoeff));
      return isSpeedTrendsOk && isAxisTrendOk;
    }

    private void CheckBlockVar(
      List<McPrgBlockVariableInfo> vars, PrgSpanErrs prgSpanErrs, PrgCondition cond,
      MachineInfo mcInfo, List<float> trimGCodes, string blockPrg)
    {
      var pointVars1 = vars.Select(x => x.VariableChar).ToList();
      // Axis-letter checks are skipped for a G81 block that counts as a supported fixed cycle.
      if (!IsSupportedFixedCycle(cond, mcInfo, trimGCodes, blockPrg))
      {
        if (cond.IsLathe())
          prgSpanErrs.HasNonXzAxisInLathe =
            pointVars1.Where(x => PointChars.Contains(x)).Except(['X', 'Z']).Any();
        else
        {
          // For example, a block with X and Z values sets this flag, while a block with only Z
          // does not.
          prgSpanErrs.Has2AxisInMachining = pointVars1.Count(x => PointChars.Contains(x)) >= 2;
          prgSpanErrs.HasNonXyzAxisInMachining =
            pointVars1.Where(x => "XYZABCUVW".Contains(x)).Except(['X', 'Y', 'Z']).Any();
        }
      }
      // In point-program output, this flags an axis or F/S word whose value is a machine variable.
      if (Seq.OutFormat.Equals(OutFormatType.PointPrg))
        if (vars.Where(x => PointChars.Contains(x.VariableChar) || SpeedChars.Contains(x.VariableChar))
            .Any(x => x.ValueIsMcVar))
          prgSpanErrs.HasCommandVariable = true;
    }

    private bool IsSupportedFixedCycle(
      PrgCondition cond, MachineInfo mcInfo, List<float> trimGCodes, string blockPrg)
    {
      if (!cond.FixedCycleEnable)
        return false;
      if (!mcInfo.GetMtType().IsMachining())
        return false;
      return trimGCodes.Contains(81) || CalcPrgSeq.GxxStrMatch(blockPrg, 81);
    }

    // 固定サイクル非対応か？
    private bool HasNoSupportFixedCycle(List<float> gCodes, MachineInfo mcInfo, PrgCondition cond)
    {
      // For a lathe, G79 or any code from G81 to G89 is unsupported outright.
      if (mcInfo.GetMtType().IsLathe())
      {
        if (gCodes.Any(x => x.NearlyEquals(79) || x.IsBetween(81, 89)))
          return true;// 旋盤は81-89(79も）が非対応
      }
      var gCodeSps = gCodes.Where(x => x.IsBetween(70.7f, 79) || x.IsBetween(81, 89));
      // With Fanuc custom-macro output and fixed cycles enabled, G81 is dropped from the
      // unsupported set.
      if (Seq.OutFormat.Equals(OutFormatType.CustomMacro) && cond.FixedCycleEnable && mcInfo.NcIsFanuc)
        gCodeSps = gCodeSps.Where(x => !x.EqualsAny(81)); // fanucはマクロ用なので外してしまう
      return gCodeSps.Any();
    }

    private bool CheckFixedCycle(
      List<float> trimGCodes, string blockPrg, PrgSpanErrs err, List<McPrgBlockVariableInfo> blockVar,
      McPrgCode prgCode, bool isG00, bool isG01, int spBlockNo)
    {
      bool isG81 = trimGCodes.Contains(81) || CalcPrgSeq.GxxStrMatch(blockPrg, 81);
      bool isG01_81 = isG01 || isG81;
      // The non-short-circuit | still gives the plain OR result. It rejects a block with neither
      // G01 nor G81, or one that also has G00.
      if (!isG01_81 | isG00)
      {
        err.NonG01G81 = true;
        return false;
      }
      if (!isG81)
        return true;
      // A G81 block must carry both Z and R words.
      if (!blockVar.Any(x => x.VariableChar == 'Z') || !blockVar.Any(x => x.VariableChar == 'R'))
      {
        err.G81HasEmptyZR = true;
        return false;
      }

      // Takes the blocks after the span's block and skips blank lines and lines that start with
      // "(".
      var nextBlocks = prgCode.Indexes().SkipWhile(x => x < spBlockNo).Select(x => prgCode[x]).Skip(1);
      nextBlocks = nextBlocks.Where(x => !x.Trim().IsNullOrEmpty());
      nextBlocks = nextBlocks.Where(x => !x.Trim().IsMatch("^\\("));
      var nextBlockPrg = nextBlocks.FirstOrDefault();
      // If the next real block has none of G00, G01, G02, G03 or G80, the cycle is taken to
      // continue over several blocks. For example, a following block "X10." sets G81HasMultiBlock.
      if (nextBlockPrg != null
          && !new[] { 0, 1, 2, 3, 80 }.Any(g => CalcPrgSeq.GxxStrMatch(nextBlockPrg, g)))
      {
        err.G81HasMultiBlock = true;
        return false;
      }
      return true;
    }

    /// <summary>
    /// Message text is looked up by class name and number.
    /// </summary>
    private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(PrgSpanCheckSeq), no);
}

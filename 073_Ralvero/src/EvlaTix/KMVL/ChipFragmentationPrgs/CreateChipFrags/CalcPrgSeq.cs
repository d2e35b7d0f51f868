/*
 * Builds chip-fragmentation results from cut results. For each condition it makes one config per
 * valid span, using the span's trends (speed, feed, axis positions) and the target block's
 * X/Y/Z/F/S words. It then builds a fragmentation program from each config and rewrites that block
 * in a copy of the machine program, according to the output format: a custom macro call, a
 * subprogram call or an auto-tune macro call. CalcResult drives the flow: CreateChipFragPrgConfig
 * runs first, then CreateResult. TargetAxis parses the block's axis words once, and both the
 * config fields and the macro strings read from it. Edited lines collect in plain string lists and
 * are wrapped in McPrgCode only at the end.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using GalleVio.ChipFragmentationPrgs;
namespace EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags;
using Rtn = ValueTuple<string, string>;
using PointValueList = XyList<double>;
using EvlaTix.KMLib.Enums;

public static class CalcPrgSeq
{
    /// <summary>
    /// Returns one PrgResult per condition, keyed by that condition's index in condList, so keys
    /// never collide. Every condition is calculated against the program codes of
    /// cutResult.TargetPathNo. An empty condList gives an empty dictionary.
    /// </summary>
    public static Dictionary<int, PrgResult> CalcResult
        (ChipFragmentSeqBase seq
        , List<PrgCondition> condList
        , ICutResult cutResult)
    {
        var resultDic = new Dictionary<int, PrgResult>();
        foreach (var (cond, condIndex) in condList.AndIndex())
        {
            var configs = CreateChipFragPrgConfig(cond, cutResult, seq.CurrentMcInfo);
            var result = CreateResult
                    ( configs
                    , cond
                    , seq.OutFormat
                    , cutResult.PrgCodes[cutResult.TargetPathNo]);
            resultDic.Add(condIndex, result);
        }
        return resultDic;
    }

    /// <summary>
    /// Makes one config per valid span, in ValidSpans order. CreateResult later appends
    /// ChangeBlockNos and ModalInfos in this same order. minCoeff depends only on the machine, so
    /// it is computed once before the loop.
    /// </summary>
    static List<ChipFragPrgConfig> CreateChipFragPrgConfig(PrgCondition cond, ICutResult cutResult, MachineInfo curMcInfo)
    {
        var configs = new List<ChipFragPrgConfig>();

        var minCoeff = McMinUnitSeq.CalcMinCoeff(cutResult.Mc, false, true);

        foreach (var span in cond.ValidSpans)
        {
            var config = new ChipFragPrgConfig();
            config.IsOsp = cutResult.Mc.NcIsOsp;
            var targetResult = cutResult.TargetPathResult;

            config.CopyFromPrgCondition(cond);
            config.IsLathe = cond.IsLathe();
            config.PrgName = span.PrgName;
            config.BlockNo = span.BlockNo;

            config.PrgBeginDate = span.BeginDate;
            config.PrgEndDate = span.EndDate;

            config.XPtIsRadius = cutResult.XPtIsRadius;

            // The tuple comes back as (S, F), matching the deconstruction order here. Each string
            // is non-empty only when the block's word holds a machine variable.
            var (sMcVar, fMcVar) = GetSpeedMcVar(span, cutResult);

            var condSeq = new PrgConditionSeq(cond);

            var sTrendType = condSeq.GetModalSTrendType(curMcInfo);

            // S follows the trend chosen by the modal S trend type for the current machine, while
            // MaxS always reads the spindle-speed trend.
            config.S = targetResult.GetTrend(sTrendType, span).CutAndFirst();
            config.MaxS = CalcMaxS(targetResult, span);
            config.SMcVar = sMcVar;
            config.OMIs10 = cond.OmRpmIs10 && cutResult.Mc.MachineMakerIsOM;

            // On OSP-T machines, F is the feed-speed trend reduced by MostDetectValue rather than
            // the modal F trend.
            if (ChipFragmentSeqBase.IsOSP_T(cutResult.Mc).Not())
            {
                var fTrendType = condSeq.GetModalFTrendType(curMcInfo);

                config.F = targetResult.GetTrend(fTrendType, span).CutAndFirst();
            }
            else
            {
                config.F = CalcMostF(targetResult, span);
            }
            
            config.FMcVar = fMcVar;

            var targetAxis = GetTargetAxis(span, cutResult, minCoeff);
            config.TargetAxis = targetAxis;

            // Records a start and an end for each axis the block names. The start is the position
            // trend at the span; the end is the value parsed from the block. Any axis other than X
            // or Y maps to the Z position trend.
            foreach (var mcAxisType in config.TargetAxis.AxisList)
            {
                var axisTrendType = mcAxisType switch
                {
                    McAxisType.X => CutResultTrendType.XPos,
                    McAxisType.Y => CutResultTrendType.YPos,
                    _ => CutResultTrendType.ZPos,
                };

                var start = targetResult.GetTrend(axisTrendType, span).CutAndFirst();
                var end = config.TargetAxis.GetAxisInfo(mcAxisType).EndPt;

                config.Starts.Add(mcAxisType, start);
                config.Ends.Add(mcAxisType, end);
            }

            // The single-axis fields use TargetAxis.One, the first stored entry. The constructor
            // adds entries in X, Y, Z order, so this is the first of those letters present in the
            // block.
            config.Axis = targetAxis.One.AxisType;
            config.End = targetAxis.One.EndPt;
            config.GxxBlock = targetAxis.One.TargetRow.ReplaceCRLF();
            config.ValueMcVar = targetAxis.One.ValueMcVar;

            var (found, seqNo) = McPrgCode.GetSeqNo(config.GxxBlock);

            // -1 marks a block without a sequence number, and GetAddSeqNoPrgCode then leaves the
            // line without an N prefix.
            config.SeqNo = found ? seqNo : -1;

            var axisTrendTypeDefault = targetAxis.One.AxisType switch
            {
                McAxisType.X => CutResultTrendType.XPos,
                McAxisType.Y => CutResultTrendType.YPos,
                _ => CutResultTrendType.ZPos,
            };

            config.X = targetResult.GetTrend(CutResultTrendType.XPos, span).CutAndFirst();
            config.Start = targetResult.GetTrend(axisTrendTypeDefault, span).CutAndFirst();
            // Falls back to an empty list so that the C98/C99 Contains checks in the fixed-cycle
            // macro never see null.
            config.ModalGList =
                (targetResult.GetListTrend(CutResultTrendType.GModal_10_4, span).FirstOrDefault()
                    ?? new List<float>());

            var macroPrgCode = cutResult.PrgCodes[cutResult.TargetPathNo][span.PrgName];

            config.BlockVarInfos = macroPrgCode.VariableValues.ValueOrDefault(span.BlockNo);

            configs.Add(config);
        }

        return configs;
    }

    static float CalcMostF(PathResult targetResult, PrgSpan span)
    {
        return targetResult.GetTrend(CutResultTrendType.FeedSpeed, span).MostDetectValue();
    }

    static float CalcMaxS(PathResult targetResult, PrgSpan span)
    {
        return targetResult.GetTrend(CutResultTrendType.SpindleSpeed, span).MaxOrDefault();
    }

    /// <summary>
    /// For each program name, keeps the original code in BaseCodes and a mutable list of its lines
    /// in afterCodes. Each config then overwrites the line at its BlockNo, so BlockNo acts as a
    /// line index into that list.
    /// </summary>
    static PrgResult CreateResult
        ( List<ChipFragPrgConfig> prgConfigs
        , PrgCondition baseCond
        , OutFormatType outFormatType
        , PathPrgCodes codes)
    {
        var result = new PrgResult();

        result.CalcConfigs = prgConfigs;
        result.BaseCondition = baseCond;

        // Distinct makes spans in the same program share one afterCodes list, so all their edits
        // end up in a single rewritten program.
        var prgNames = prgConfigs.Select(x => x.PrgName).Distinct();

        var afterCodes = new Dictionary<string, List<string>>();

        foreach (var prgName in prgNames)
        {
            result.BaseCodes[prgName] = new McPrgCode(codes[prgName]);
            afterCodes[prgName] = codes[prgName].ToList();
        }

        result.OutFormatType = outFormatType;
        result.RotationType = baseCond.RotationType;
        result.FreqRate = baseCond.FreqRate;
        result.FeedUnit = baseCond.FeedUnit;

        result.TuneMacroNo = baseCond.TuneMacroNo;
        result.AutoTuneMacroVarNo1ForEndTune = baseCond.AutoTuneMacroVarNo1ForEndTune;
        result.AutoTuneMacroVarNo2ForEndWait = baseCond.AutoTuneMacroVarNo2ForEndWait;

        result.ChipFragPrgInfos = new List<ChipFragPrgInfo>();
        result.ModalInfos = new List<ModalInfo>();

        foreach (var prgConfig in prgConfigs)
        {
            var chipFragPrg = CreateChipFragmentationPrg(prgConfig);

            baseCond.ResultValidate();

            // Graph data is stored only for the first config of each chip-frag axis type, and only
            // when the config has no machine-variable value. The ContainsKey test also keeps the
            // later Add from failing on a duplicate key.
            var addTargetInfo
                = prgConfig.HasMcVarValue.Not()
                    && result.DispTargetInfos.ContainsKey(prgConfig.GetChipFragAxis()).Not();

            if (addTargetInfo
                 && outFormatType != OutFormatType.AutoTuneCustomMacro)
            {
                var grapValues = new GraphValues();

                grapValues.PointGraphAfter
                    = new PointValueList(chipFragPrg.Times, chipFragPrg.Positions);
                grapValues.PointGraphBefo = chipFragPrg.CalcBefoGraphData();

                grapValues.RotateGraphValue = new ();

                var rotation = chipFragPrg.CreatePositionPerAngleGraphData();

                // Keeps at most eight rotation series: once eight are stored, the loop breaks, and
                // any further series are dropped.
                foreach (var (positions, angles) in rotation)
                {
                    if (grapValues.RotateGraphValue.Count >= 8)
                    {
                        break;
                    }
                    grapValues.RotateGraphValue.Add(new (angles, positions));
                }

                result.DispTargetInfos.Add(prgConfig.GetChipFragAxis(), new DisplayTargetInfo { GraphValues = grapValues });
            }

            result.ChangeBlockNos.Add(new PrgBlockSet(prgConfig.PrgName, prgConfig.BlockNo));
            result.ModalInfos.Add(new ModalInfo { F = chipFragPrg.F, S = chipFragPrg.S });

            // Custom macro output replaces the block with a fixed-cycle macro call or a G01 macro
            // call, then prefixes the original sequence number. MacroNo and FixedCycleMacroNo are
            // rewritten on each pass, always with the same base-condition value.
            if (outFormatType == OutFormatType.CustomMacro)
            {
                if (prgConfig.TargetIsFixedCycle)
                {
                    afterCodes[prgConfig.PrgName][prgConfig.BlockNo] = GetMacroG73G81G83(prgConfig, baseCond);
                    result.FixedCycleMacroNo = "O" + baseCond.FixedCycleMacroNo;
                }
                else
                {
                    afterCodes[prgConfig.PrgName][prgConfig.BlockNo] = GetMacroG01(prgConfig, baseCond);
                    var condSeq = new PrgConditionSeq(baseCond);
                    result.MacroNo = "O" + condSeq.GetMacroNoG1();
                }

                afterCodes[prgConfig.PrgName][prgConfig.BlockNo]
                    = GetAddSeqNoPrgCode(afterCodes[prgConfig.PrgName][prgConfig.BlockNo], prgConfig.SeqNo);
            }
            else if (outFormatType is OutFormatType.SubProgram)
            {
                // Checks that SubProgramNo parses as an integer before ToInt is applied to it.
                BoolMixIn.IfFalseThenException(StringMixIn.IsInt(baseCond.SubProgramNo), ResStr(3));

                // Subprogram numbers run on from SubProgramNo by the count of subprograms already
                // made. For example, with SubProgramNo "5000" the first config gets 5000, the
                // second 5001 and the third 5002.
                var num = (StringMixIn.ToInt(baseCond.SubProgramNo) + result.ChipFragPrgInfos.Count).ToString();
                // The block becomes the call format, the subprogram number and the original block
                // as a comment, with the sequence number in front.
                afterCodes[prgConfig.PrgName][prgConfig.BlockNo] =
                    GetAddSeqNoPrgCode(baseCond.SubCallFormat + $"{num}" + $"(SELSAREN-MICS.BEFORE.{prgConfig.GxxBlock})", prgConfig.SeqNo);

                var info = new ChipFragPrgInfo
                {
                    PrgName = "O" + num,
                    PrgCode = new McPrgCode(chipFragPrg.ToNcProgram(num))
                };

                result.ChipFragPrgInfos.Add(info);

                // The display entry exists here whenever addTargetInfo is true, because this
                // format is not AutoTuneCustomMacro and so the graph branch above has already
                // added it.
                if (addTargetInfo)
                {
                    result.DispTargetInfos[prgConfig.GetChipFragAxis()].FragPrg = info;
                }
            }

            else if (outFormatType == OutFormatType.AutoTuneCustomMacro)
            {
                // Auto-tune output replaces the block without adding a sequence-number prefix,
                // unlike the other two formats.
                afterCodes[prgConfig.PrgName][prgConfig.BlockNo] = GetTuneMacroG01(prgConfig, baseCond);
                result.MacroNo = "O" + baseCond.TuneMacroNoStr;
            }

            // A running maximum of the feeds over all configs of this condition.
            result.MaxFeedSpeed = Math.Max(result.MaxFeedSpeed, chipFragPrg.Feeds.MaxOrDefault());
        }

        // Each edited line list is turned back into an McPrgCode only after every config has been
        // applied.
        foreach (var (prgName, blocks) in afterCodes)
        {
            result.AfterCodes[prgName] = new McPrgCode(blocks);
        }

        return result;
    }

    /// <summary>
    /// Prefixes "N" and the sequence number, padded to at least two digits. For example, seqNo 5
    /// with "G65P9000" gives "N05 G65P9000", and 123 gives "N123 G65P9000". Null or empty code, or
    /// a negative seqNo, returns the code unchanged.
    /// </summary>
    public static string GetAddSeqNoPrgCode(string code, int seqNo)
    {
        if (code.IsNullOrEmpty())
        {
            return code;
        }

        if (seqNo < 0)
        {
            return code;
        }

        return $"N{$"{seqNo:00}"} {code}";
    }

    static IChipFragmentationPrg CreateChipFragmentationPrg(ChipFragPrgConfig config)
    {
        IChipFragmentationPrg prg;

        // The XZ axis combination uses the per-revolution XZ program, and every other combination
        // uses ChipFragmentationPrg.
        if (config.GetChipFragAxis() == ChipFragAxisType.XZ)
        {
            prg = new ChipFragmentationPrgPerRevXz(config);
        }
        else
        {
            prg = new ChipFragmentationPrg(config);
        }

        return prg;
    }

    /// <summary>
    /// True when the G code appears without being followed by another digit. Codes below 10 match
    /// both the two-digit and one-digit forms: for gCode 1 the pattern accepts "G01 X5" and "G1X5"
    /// but not "G10". Codes of 10 and above match only their two-digit form.
    /// </summary>
    public static bool GxxStrMatch(string gCodeStr, float gCode)
    {
        if (gCode < 10)
        {
            return gCodeStr.IsMatch($"G{gCode:00}([^\\d]|$)|G{gCode:0}([^\\d]|$)");
        }

        return gCodeStr.IsMatch($"G{gCode:00}([^\\d]|$)");
    }

    /// <summary>
    /// Builds a G65 call to the G01 macro. Each axis of the block gives its letter plus EndStr,
    /// followed by the F, S, I, K and Q arguments and the original block as a comment.
    /// </summary>
    static string GetMacroG01(ChipFragPrgConfig config, PrgCondition baseCond)
    {
        var condSeq = new PrgConditionSeq(baseCond);
        var macroNoG1 = condSeq.GetMacroNoG1();

        var endPomStr = config.TargetAxis.AxisList
            .Select(x => x.Name() + config.TargetAxis.GetAxisInfo(x).EndStr).JoinStr("");

        var sStr = config.GetSStr();
        var fStr = config.GetFStr();

        return "G65P" + macroNoG1
            + endPomStr
            + $"F{fStr}"
            + $"S{sStr}"
            + $"I{config.IStr}"
            + $"K{config.KStr}"
            + $"Q{config.QStr}"
            + $"(SELSAREN-MICS BEFORE {config.GxxBlock})";
    }

    /// <summary>
    /// Fixed-cycle call: X, Y, Z and R are copied from the block's own value strings, and a letter
    /// is left out when the block lacks it.
    /// </summary>
    static string GetMacroG73G81G83(ChipFragPrgConfig config, PrgCondition baseCond)
    {
        var macroNoG1 = baseCond.FixedCycleMacroNo;

        if (baseCond.FixedCycleEnable.Not())
        {
            Program.ThrowException("Unexpect case FixedCycleEnable");
        }

        var pList = config.BlockVarInfos;

        var xPt = pList.FirstOrDefault(x => x.VariableChar == 'X');
        var yPt = pList.FirstOrDefault(x => x.VariableChar == 'Y');
        var zPt = pList.FirstOrDefault(x => x.VariableChar == 'Z');
        var rPt = pList.FirstOrDefault(x => x.VariableChar == 'R');

        var xPtStr = xPt != null ? $"X{xPt.ValueStr}" : "";
        var yPtStr = yPt != null ? $"Y{yPt.ValueStr}" : "";
        var zPtStr = zPt != null ? $"Z{zPt.ValueStr}" : "";
        var rPtStr = rPt != null ? $"R{rPt.ValueStr}" : "";

        // 98 is checked first, so a modal list holding both 98 and 99 yields C98, and a list
        // holding neither adds nothing.
        var modalGStr =
            config.ModalGList.Contains(98) ? "C98" : config.ModalGList.Contains(99) ? "C99" : "";

        var s = $"S{config.GetSStr()}";
        var f = $"F{config.GetFStr()}";
        var i = $"I{config.IStr}";
        var k = $"K{config.KStr}";
        var q = $"Q{config.QStr}";

        return "G65P" + macroNoG1
                + xPtStr + yPtStr + zPtStr + rPtStr
                + modalGStr + f + s + i + k + q
                + $"(SELSAREN-MICS BEFORE {config.GxxBlock})";
    }

    static string GetTuneMacroG01(ChipFragPrgConfig config, PrgCondition baseCond)
    {
        var macroNoG1 = baseCond.TuneMacroNo;

        var end = config.GetEndStr();
        var s = config.GetSStr();
        var f = config.GetFStr();

        var grxBlockNote = $"(SELSAREN-MICS SHINPUKU CHOSEI BEFORE {config.GxxBlock})";

        return $"G65P{macroNoG1}" + $"{config.Axis.Name()}" + $"{end}" + $"F{f}" + $"S{s}" + $"I{config.IStr}" + $"Q{config.QStr}" + $"{grxBlockNote}";
    }

    /// <summary>
    /// A missing F or S word is replaced by a default-constructed info, so the later property reads
    /// never dereference null.
    /// </summary>
    public static Rtn GetSpeedMcVar(PrgSpan span, ICutResult cutResult)
    {
        var prgValues = cutResult.PrgCodes[cutResult.TargetPathNo][span.PrgName].VariableValues;

        var varInfoList = prgValues.ValueOrDefault(span.BlockNo);

        if (varInfoList == null)
        {
            Program.ThrowException(ResStr(1));
        }

        var fVarInfo = varInfoList.FirstOrDefault(x => x.VariableChar.Equals('F')) ?? new McPrgBlockVariableInfo();
        var sVarInfo = varInfoList.FirstOrDefault(x => x.VariableChar.Equals('S')) ?? new McPrgBlockVariableInfo();

        var fStr = fVarInfo.ValueIsMcVar ? fVarInfo.ValueStr : "";
        var sStr = sVarInfo.ValueIsMcVar ? sVarInfo.ValueStr : "";

        return new Rtn(sStr, fStr);
    }

    public static TargetAxis GetTargetAxis(PrgSpan span, ICutResult cutResult, double minCoeff)
    {
        var result = new TargetAxis(span, cutResult, minCoeff);
        return result;
    }

    static string ResStr(int no) => Program.ResStr.Get(nameof(CalcPrgSeq), no);
}

/// <summary>
/// Axes named in the target block, with their parsed end points and any machine-variable strings.
/// </summary>
public class TargetAxis
{
    Dictionary<McAxisType, AxisInfo> AxisInfos { get; } = new ();

    /// <summary>
    /// With the parameterless constructor AxisInfos stays empty, and First throws
    /// InvalidOperationException.
    /// </summary>
    public AxisInfo One => AxisInfos.Values.First();

    public List<McAxisType> AxisList => AxisInfos.Keys.ToList();

    public TargetAxis() {}

    /// <summary>
    /// Looks up X, Y and Z in the block's variables in that order. An axis is added only when the
    /// found info's letter equals the axis letter, so the fallback info for an absent letter is
    /// dropped. EndPt comes from GetValue with minCoeff. ValueMcVar keeps the raw string only for a
    /// machine-variable value.
    /// </summary>
    public TargetAxis(PrgSpan span, ICutResult cutResult, double minCoeff)
    {
        var macroPrgCode = cutResult.PrgCodes[cutResult.TargetPathNo][span.PrgName];

        var varInfoList = macroPrgCode.VariableValues.ValueOrDefault(span.BlockNo);

        if (varInfoList == null)
        {
            Program.ThrowException(ResStr(4));
        }

        var targetRow = macroPrgCode.ValueOrDefault(span.BlockNo);

        var axisTypeToVarName = new Dictionary<McAxisType, char>()
        {
            { McAxisType.X, 'X'},
            { McAxisType.Y, 'Y'},
            { McAxisType.Z, 'Z'}
        };

        foreach (var ax in axisTypeToVarName)
        {
            var defaultInfo = new McPrgBlockVariableInfo();
            var varInfo = varInfoList.FirstOrDefault(x => x.VariableChar.EqualsAny(ax.Value)) ?? defaultInfo;

            var pt = varInfo.GetValue(minCoeff);
            var pomStr = varInfo.ValueIsMcVar ? varInfo.ValueStr : "";

            if (varInfo.VariableChar.Equals(ax.Value))
            {
                AxisInfos.Add(ax.Key, new AxisInfo { AxisType = ax.Key, EndPt = pt, TargetRow = targetRow, ValueMcVar = pomStr });
            }
        }

        // A block naming none of X, Y or Z is rejected here.
        var ok = AxisInfos.Any();

        if (ok.Not())
        {
            Program.ThrowException(ResStr(5));
        }
    }

    public bool IsExist(McAxisType axisType)
    {
        return AxisInfos.ContainsKey(axisType);
    }

    public AxisInfo GetAxisInfo(McAxisType axisType)
    {
        if (AxisInfos.TryGetValue(axisType, out var info).Not())
        {
            Program.ThrowException($"{axisType} is not found.");
        }

        return info;
    }

    /// <summary>
    /// The chip-frag axis type is derived from the combination of axes present.
    /// </summary>
    internal ChipFragAxisType GetChipFragAxis()
    {
        return ChipFragAxisTypeMixIn.FromMcAxisTypes(AxisList);
    }

    static string ResStr(int no) => Program.ResStr.Get(nameof(CalcPrgSeq), no);

    public class AxisInfo
    {
        public double EndPt { get; set; }

        /// <summary>
        /// Uses the machine-variable string when the block gave one; otherwise it uses the numeric
        /// end point formatted by GetDotString.
        /// </summary>
        public string EndStr
        {
            get
            {
                return ValueMcVar.IsNullOrEmpty().Not() ? ValueMcVar : EndPt.GetDotString();
            }
        }

        public McAxisType AxisType { get; set; } = McAxisType.Undefined;

        public string TargetRow { get; set; } = "";

        public string ValueMcVar { get; set; } = "";
    }
}

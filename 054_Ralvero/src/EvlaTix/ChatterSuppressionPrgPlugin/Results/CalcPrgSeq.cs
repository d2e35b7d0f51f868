/*
 * Turns chatter-suppression program conditions into rewritten NC program text and graph data.
 * CalcResult runs each condition through CreateCalcPrgConfig, which builds one config per valid
 * span from cut-result trends, then through CreateResult, which replaces each span's block with a
 * G65 custom-macro call or a sub-program call plus a generated sub-program. The block edits are
 * made in place on a cloned line list per program and then copied to AfterCodes. The helper
 * classes build a step-shaped speed-over-time graph and map between program axis types and machine
 * axis lists through resource-backed enum info.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL;
using EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags;
using EvlaTix.ViewerPluginBase;
using static Ralvero.Common.Data.BoolMixIn;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Results {
    public static class CalcPrgSeq {

        /// <summary>
        /// Result keys are positions in condList, so a condition's result is found by its index;
        /// every condition reads the same program codes, those of TargetPathNo.
        /// </summary>
        public static Dictionary<int, PrgResult> CalcResult(MainSeq seq, List<PrgCondition> condList, ICutResult cutResult) {
            var ret = new Dictionary<int, PrgResult>();

            foreach((var cond, var index) in condList.AndIndex()) {
                var config = CreateCalcPrgConfig(cond, cutResult, seq.CurrentMcInfo);
                var res = CreateResult(config, cond, seq.OutFormat, cutResult.PrgCodes[cutResult.TargetPathNo]);
                ret.Add(index, res);
            }

            return ret;
        }

        static List<CalcPrgConfig> CreateCalcPrgConfig(PrgCondition cond, ICutResult cutResult, MachineInfo seqCurrentMcInfo) {
            // A per-minute feed unit reads the feed-rate trend; any other unit reads the
            // feed-per-revolution trend.
            CutResultTrendType GetMeasFTrendType() {
                if(Equals(cond.FeedUnit, FeedUnitType.PerMin)) {
                    return CutResultTrendType.FeedRate80m80_Move;
                }
                else {
                    return CutResultTrendType.FeedPerRev82m80_Move;
                }
            }

            var ret = new List<CalcPrgConfig>();
            // Computed once per condition and reused by GetTargetAxis for every span.
            var coeff = McMinUnitSeq.CalcMinCoeff(cutResult.Mc, false, true);
            var targetPath = cutResult.TargetPathResult;

            foreach(var span in cond.ValidSpans) {
                var conf = new CalcPrgConfig();
                conf.CopyFromPrgCondition(cond);
                conf.PrgName = span.PrgName;
                conf.BlockNo = span.BlockNo;
                conf.XPtIsRadius = cutResult.XPtIsRadius;

                // IsRpm is true only when the most-detected spindle command value in the span is
                // exactly 0.
                conf.IsRpm = targetPath.GetTrend(CutResultTrendType.Spdl83m40_Sp_Cmd, span).MostDetectValue() == 0;
                conf.SpindleSpeed = targetPath.GetTrend(CutResultTrendType.Flt100s13_Point_S, span).MostDetectValue();
                conf.FeedRate = targetPath.GetTrend(GetMeasFTrendType(), span).MostDetectValue();

                (var smcVar, var fmcVar) = KMVL.ChipFragmentationPrgs.CreateChipFrags.CalcPrgSeq.GetSpeedMcVar(span, cutResult);
                conf.SMcVar = smcVar;
                conf.FMcVar = fmcVar;
                var targetAxis = KMVL.ChipFragmentationPrgs.CreateChipFrags.CalcPrgSeq.GetTargetAxis(span, cutResult, coeff);
                conf.TargetAxis = targetAxis;
                conf.Axis = targetAxis.One.AxisType;

                foreach(var axis in conf.TargetAxis.AxisList) {
                    // Any axis other than X or Y reads the Z path trend.
                    var trendType =
                        axis.Equals(McAxisType.X) ?
                            CutResultTrendType.Path_x :
                            axis.Equals(McAxisType.Y) ?
                                CutResultTrendType.Path_y :
                                CutResultTrendType.Path_z;
                    // The start comes from the measured path trend inside the span, while the end
                    // comes from the target axis info, so the two can differ in source.
                    var start = targetPath.GetTrend(trendType, span).CutAndFirst();
                    var end = targetAxis.GetAxisInfo(axis).EndPt;
                    conf.Starts.Add(axis, start);
                    conf.Ends.Add(axis, end);
                }

                //MC切り込み走査で、1軸のみ送りの対象となった場合は、もう１軸の終点は始点と同じとする
                if(conf.IsLathe() && conf.Starts.ContainsKey(McAxisType.X) is false) {
                    var val = targetPath.GetTrend(CutResultTrendType.Path_x, span).MostDetectValue();
                    conf.Starts.Add(McAxisType.X, val);
                    conf.Ends.Add(McAxisType.X, val);
                }
                else if(conf.IsLathe() && conf.Starts.ContainsKey(McAxisType.Z) is false) {
                    var val = targetPath.GetTrend(CutResultTrendType.Path_z, span).MostDetectValue();
                    conf.Starts.Add(McAxisType.Z, val);
                    conf.Ends.Add(McAxisType.Z, val);
                }

                conf.GxxBlock = targetAxis.One.TargetRow.ReplaceCRLF();
                (var success, var seqNo) = McPrgCode.GetSeqNo(conf.GxxBlock);
                // -1 marks a block with no sequence number and is passed on unchanged to
                // GetAddSeqNoPrgCode in CreateResult.
                conf.SeqNo = success ? seqNo : -1;

                var code = cutResult.PrgCodes[cutResult.TargetPathNo][span.PrgName];
                // Looked up by block number with ValueOrDefault; GetMacroG81 later reads the X, Y,
                // Z and R letters from this list.
                conf.BlockVarInfos = code.VariableValues.ValueOrDefault(span.BlockNo);
                // Falls back to an empty list so the Contains checks in GetMacroG81 can run when
                // the span has no modal G data.
                conf.ModalGList = targetPath.GetListTrend(CutResultTrendType.Status2_G, span).FirstOrDefault() ?? new();

                ret.Add(conf);
            }

            return ret;
        }

        static PrgResult CreateResult(List<CalcPrgConfig> prgConfigs, PrgCondition baseCond, OutFormatType outFormatType, PathPrgCodes codes) {
            var ret = new PrgResult();
            ret.OutFormatType = outFormatType;
            ret.IsLatch = baseCond.IsLathe();
            ret.IsOm = baseCond.OmRpmIs10;
            // Distinct, so a program holding several spans is copied only once.
            var targetProgramNames = prgConfigs.Select(x => x.PrgName).Distinct();

            // BaseCodes keeps the untouched lines, while clone holds editable copies whose lines
            // are overwritten per config and become AfterCodes at the end.
            var clone = new Dictionary<string, List<string>>();
            foreach(var prgName in targetProgramNames) {
                ret.BaseCodes[prgName] = new(codes[prgName]);
                clone[prgName] = codes[prgName].ToList();
            }

            ret.PtPrgInfos = new();
            ret.DisplayResults = new();

            foreach(var config in prgConfigs) {
                var prgFunc = CreatePrgFunc(config);
                // A graph is added only for configs without a McVar value, and only for the first
                // such config per target axis; later configs on the same axis still rewrite code
                // but add no display entry.
                var addDisplay = Not(config.HasMcVarValue) && Not(ret.DisplayResults.ContainsKey(config.GetTargetAxis()));
                if(addDisplay) {
                    var graphValues = new GraphValues() {
                        GraphAfter = prgFunc.CalcAfterGraphData(),
                        GraphBefo = prgFunc.CalcBefoGraphData()
                    };
                    ret.DisplayResults.Add(config.GetTargetAxis(), new DisplayResult() {
                        GraphValues = graphValues,
                        SpeedIsRpm = config.IsRpm,
                    });
                }

                // BlockNo is used directly as the index into the program's line list in the writes
                // below.
                ret.ChangeBlockNos.Add(new PrgBlockSet(config.PrgName, config.BlockNo));

                if(outFormatType == OutFormatType.CustomMacro) {
                    // Fixed-cycle targets use the fixed-cycle macro number, other targets use the
                    // regular macro number; each write overwrites the stored macro name, so the
                    // last config of each kind wins.
                    if(config.TargetIsFixedCycle) {
                        clone[config.PrgName][config.BlockNo] = GetMacroG81(config, baseCond);
                        ret.FixedCycleMacroNo = "O" + baseCond.FixedCycleMacroNo;
                    }
                    else {
                        clone[config.PrgName][config.BlockNo] = GetMacroG01(config, baseCond);
                        ret.MacroNo = "O" + baseCond.MacroNo;
                    }
                }
                else {
                    // Sub-program output needs an integer SubProgramNo; otherwise an exception is
                    // raised with resource message 1.
                    BoolMixIn.IfFalseThenException(StringMixIn.IsInt(baseCond.SubProgramNo), ResStr(1));
                    // The number is the base plus the count of sub-programs already generated,
                    // written with four digits, e.g. base "9000" on the third generated block
                    // gives "9002", and base "12" on the first gives "0012".
                    string subProgNo = (StringMixIn.ToInt(baseCond.SubProgramNo) + ret.PtPrgInfos.Count).ToString("0000");
                    // The original block text is kept inside the trailing parenthesised comment of
                    // the call line.
                    clone[config.PrgName][config.BlockNo] = baseCond.SubCallFormat + subProgNo + "(KOM-MICS.BEFORE." + config.GxxBlock + ")";

                    var ptPrgInfo = new PtPrgInfo {
                        PrgName = "O" + subProgNo,
                        PrgCode = new(prgFunc.ToNcProgram(subProgNo)),
                    };
                    ret.PtPrgInfos.Add(ptPrgInfo);
                    // Only the display entry created by this same config gets the sub-program, so
                    // axes displayed earlier keep their first one.
                    if(addDisplay) {
                        ret.DisplayResults[config.GetTargetAxis()].FragPrg = ptPrgInfo;
                    }
                }

                // Runs for both output formats, re-adding the block's sequence number to whatever
                // line was just written.
                clone[config.PrgName][config.BlockNo] = KMVL.ChipFragmentationPrgs.CreateChipFrags.CalcPrgSeq.GetAddSeqNoPrgCode(clone[config.PrgName][config.BlockNo], config.SeqNo);
            }

            foreach((var prgName, var prgCodes) in clone) {
                ret.AfterCodes[prgName] = new(prgCodes);
            }

            return ret;
        }

        /// <summary>
        /// Builds a G65 call for a fixed-cycle block, reusing the block's own X, Y, Z and R values;
        /// letters absent from the block are omitted.
        /// </summary>
        static string GetMacroG81(CalcPrgConfig config, PrgCondition baseCond) {
            var macroNo = baseCond.FixedCycleMacroNo;
            if(Not(baseCond.FixedCycleEnable)) {
                // Reaching here with FixedCycleEnable off is treated as an error.
                EvlaTix.ViewerPluginBase.Program.ThrowException("Unexpect case FixedCycleEnable");
            }

            var blockPoints = config.BlockVarInfos;
            var mccX = blockPoints.FirstOrDefault(x => x.VariableChar == 'X');
            var mccY = blockPoints.FirstOrDefault(x => x.VariableChar == 'Y');
            var mccZ = blockPoints.FirstOrDefault(x => x.VariableChar == 'Z');
            var mccR = blockPoints.FirstOrDefault(x => x.VariableChar == 'R');
            var x = mccX == null ? "" : "X" + mccX.ValueStr;
            var y = mccY == null ? "" : "Y" + mccY.ValueStr;
            var z = mccZ == null ? "" : "Z" + mccZ.ValueStr;
            var r = mccR == null ? "" : "R" + mccR.ValueStr;
            // Modal G98 gives Q98. and G99 gives Q99.; if both are present, 98 wins, and if
            // neither is present, no plane word is written.
            var plane = config.ModalGList.Contains(98) ? "Q98." : config.ModalGList.Contains(99) ? "Q99." : "";
            var fStr = "F" + config.GetFStr();
            var sStr = "S" + config.GetSStr();
            var period = "A" + NcValueHelper.GetDotString(config.Period);
            var fluct = "B" + NcValueHelper.GetDotString(config.FluctuationRate);
            var pts = "C" + NcValueHelper.GetDotString(config.Points);
            // The words follow a fixed order: P, X, Y, Z, R, plane, F, S, A (period), B
            // (fluctuation rate), C (points), then the original block as a comment.
            return "G65P" + macroNo + x + y + z + r + plane + fStr + sStr + period + fluct + pts + "(KOM-MICS BEFORE " + config.GxxBlock + ")";
        }

        /// <summary>
        /// Lathe configs get the lathe calculator; every other config gets the machining one.
        /// </summary>
        static ICalcPrgFunc CreatePrgFunc(CalcPrgConfig config) {
            if(config.IsLathe()) {
                return new CalcPrgFuncForLatch(config);
            }
            else {
                return new CalcPrgFuncForMachining(config);
            }
        }

        /// <summary>
        /// Endpoints are written in AxisList order as axis name plus EndStr; unlike the fixed-cycle
        /// form, there is no R or plane word.
        /// </summary>
        static string GetMacroG01(CalcPrgConfig config, PrgCondition baseCond) {
            string macroNo = baseCond.MacroNo;
            var endPoints = config.TargetAxis.AxisList.Select(x => x.Name() + config.TargetAxis.GetAxisInfo(x).EndStr).JoinStr("");
            string fixPitchStr = config.GetSStr();
            string feedRate = config.GetFStr();
            return "G65P" + macroNo +
                endPoints +
                "F" + feedRate +
                "S" + fixPitchStr +
                "A" + NcValueHelper.GetDotString(config.Period) +
                "B" + NcValueHelper.GetDotString(config.FluctuationRate) +
                "C" + NcValueHelper.GetDotString(config.Points) + "(KOM-MICS BEFORE " + config.GxxBlock + ")";
        }
        /// <summary>
        /// Resource strings are looked up under the "CalcPrgSeq" key by number.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get("CalcPrgSeq", no);

        /// <summary>
        /// The axis list must match exactly one PrgAxisType in the same order.
        /// </summary>
        internal static PrgAxisType GetAxisType(TargetAxis axis) {
            return PrgAxisTypeMixIn.FromMcAxisTypes(axis.AxisList);
        }
    }

    static class ICalcPrgFuncMixin {

        /// <summary>
        /// Each step holds its speed until the next step's time, giving a staircase. For example,
        /// times 0, 2, 5 with speeds a, b, c yield (0,a) (2,a) (2,b) (4,b) (4,c) (5,c), since the
        /// second-to-last step's end is extrapolated.
        /// </summary>
        public static XyList<double> CalcAfterGraphData(this ICalcPrgFunc prgFunc) {
            var ret = new XyList<double>();

            var stepDataList = prgFunc.IStepDataList;
            for(int i = 0; i < stepDataList.Count; i++) {
                // ValueOrDefault yields null past the end, which marks the last step.
                var next = stepDataList.ValueOrDefault(i + 1);
                var data = stepDataList[i];
                if(next == null) {
                    // Adds a vertical edge at the previous segment's end time before the final
                    // point.
                    if(ret.Any()) {
                        ret.Add(ret.Last().X, data.Speed);
                    }
                    ret.Add(data.Time, data.Speed);
                }
                else {
                    // 開始 or 中間（速度不変）
                    ret.Add(data.Time, data.Speed);
                    // For the second-to-last step with a predecessor, the segment length repeats
                    // the previous interval (data.Time minus prev.Time) instead of ending at
                    // next.Time.
                    if(i + 1 == stepDataList.LastIndex() && stepDataList.ContainsIndex(i - 1)) {
                        // 最後（最後の切削時間を計算 / 最終座標でループする場合のみ）
                        var prev = stepDataList[i - 1];
                        var t = data.Time - prev.Time;
                        ret.Add(t + data.Time, data.Speed);
                    }
                    else {
                        // 開始 or 中間（速度可変アリ）
                        ret.Add(next.Time, data.Speed);
                    }
                }
            }

            return ret;
        }
    }

    static class PrgAxisTypeMixIn {

        public static List<PrgAxisType> GetAll() {
            return Info.GetAll();
        }

        public static string Name(this PrgAxisType type) {
            return Info[type].GetName();
        }

        public static string GraphAxisLabel(this PrgAxisType type) {
            return Info[type].GetValue<string>("GraphAxisLabel");
        }

        public static List<McAxisType> ToMcAxisTypes(this PrgAxisType type) {
            return Info[type].GetValue<McAxisType[]>("McAxisType").ToList();
        }

        /// <summary>
        /// SequenceEqual requires the same axes in the same order, so X,Z and Z,X match different
        /// entries; zero or several matches go to Program.ThrowException.
        /// </summary>
        public static PrgAxisType FromMcAxisTypes(List<McAxisType> types) {
            var candidates = GetAll()
                .Where(x => x.ToMcAxisTypes().SequenceEqual(types))
                .ToList();
            if(candidates.Count() != 1) {
                Program.ThrowException("types is not found.");
            }

            return candidates.First();
        }

        /// <summary>
        /// Names, graph labels and machine-axis arrays all come from the "PrgAxisType" resource
        /// entries, loaded once when the class initialises.
        /// </summary>
        static EnumInfo<PrgAxisType> Info { get; } = new EnumInfo<PrgAxisType>(
            ViewerPlugin.ResStr, "PrgAxisType");
    }
}

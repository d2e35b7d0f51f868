/*
 * Holds one machine's loaded cut result and turns the user's program conditions into
 * chip-fragmentation program text written to files. SetCutResult loads the result and builds the
 * graph items. CheckCondition validates each condition against the program blocks and recorded
 * trends, and fills that condition's ValidSpans. CalcResult then fills PrgResult, which
 * ConfirmCondition, CheckOutputResult, GetOutputData and OutputResult all read. Subclasses supply
 * the output folder, the machine list, the next wizard step and the extra program or macro lines.
 * The auto-tune helpers build a ChipFragmentCondition from the current state and open other forms
 * through Program.Viewer.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags;
// using EvlaTix.KMVL.ChipFragmentationPrgs.Forms; (the auto-tune history form is out of the build yet: see the csproj)
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ChipFragmentationPrgs;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace EvlaTix.KMVL.ChipFragmentationPrgs
{
    /// <summary>
    /// Abstract base for one chip-fragmentation workflow. CurrentResult, CurrentMcInfo, OutFormat
    /// and PrgResult are shared mutable state, so most members need SetCutResult, and for output
    /// CalcResult, to have run first.
    /// </summary>
    public abstract class ChipFragmentSeqBase
    {
        protected ChipFragmentSeqBase() { }
        public abstract string OutputDirectory { get; }
        public abstract AutoTuneHistoryConfig AutoTuneHistoryConfig { get; }
        public ICutResult CurrentResult { get; set; }
        public bool IsAlreadyOutputProgram { get; set; } = false;
        /// <summary>
        /// Address letters that CheckBlockVar treats as position axes; SpeedChars holds the feed
        /// and spindle letters that are checked together with them in point-program format.
        /// </summary>
        private static readonly List<char> PointChars = new List<char>{'X', 'Y', 'Z'};
        private static readonly List<char> SpeedChars = new List<char>{'F', 'S'};
        /// <summary>
        /// Each read builds a new PrgCondition, so callers can change the returned instance without
        /// affecting later reads.
        /// </summary>
        public virtual PrgCondition DefaultCondition => new();
        public Type CurrentFirstStepCtrl { get; protected set; } = null;
        public bool IsMultiPrgSelectForceDisable { get; set; } = false;
        public bool IsNotChangeDefault { get; set; } = false;
        public bool IsAutoTuneEnable { get; set; } = true;
        public bool IsAddPrgConditionEnable { get; set; } = true;
        /// <summary>
        /// True only when the controller flag NcIsOsp is set and the focus type parses to a lathe
        /// type. CheckPrgSpan uses this to skip its F and S zero checks.
        /// </summary>
        internal static bool IsOSP_T(MachineInfo mc)
        {
            if (mc.NcIsOsp.Not()) return false;
            if (mc.FocusType.StrToMtType().IsLathe().Not()) return false;
            return true;
        }
        /// <summary>
        /// Adds the feed-rate warning and three resource lines, then prefixes each with "* " and
        /// ends it with CRLF. The closing line is added after the loop, so it gets a blank line
        /// before it and no bullet. Everything is joined with no separator.
        /// </summary>
        public string CreateNoteMsg()
        {
            var lst = new List<string>();
            lst.Add(CreateFeedRateWarning());
            lst.Add(ResStr(25));
            lst.Add(ResStr(26));
            lst.Add(ResStr(27));
            foreach (var i in lst.Indexes())
            {
                lst[i] = "* " + lst[i] + "\r\n";
            }
            lst.Add("\r\n" + ResStr(28));
            return lst.JoinStr("");
        }
        /// <summary>
        /// Needs PrgResult from CalcResult. The maximum-feed sentence is appended only when the
        /// ForEach check over the FIsMcVar flags of the CalcConfigs is false. The maximum is taken
        /// over every result's MaxFeedSpeed, with 0 passed as the MaxOrDefault fallback.
        /// </summary>
        private string CreateFeedRateWarning()
        {
            string ret = ResStr(29);
            if (PrgResult.ForEach((k, v) => v.CalcConfigs.Any(x => x.FIsMcVar)).Not())
            {
                var max = PrgResult.MaxOrDefault(x => x.Value.MaxFeedSpeed, 0);
                ret += string.Format(ResStr(30), max);
            }
            return ret;
        }
        /// <summary>
        /// Requires a lathe focus type, a controller flagged NcIsMitsubishi, and one of the two
        /// listed product types; any other product type gives false.
        /// </summary>
        public static bool IsMitsubishi(MachineInfo mc)
        {
            if (mc.FocusType.StrToMtType().IsLathe().Not()) return false;
            return mc.NcIsMitsubishi && mc.MitsubishiProductType.EqualsAny(MitsubishiCncLib.ProductType.MCXZ0, MitsubishiCncLib.ProductType.MCXZ0B);
        }
        /// <summary>
        /// Both of these checks read CurrentResult.Mc, so they need SetCutResult to have run.
        /// </summary>
        public bool TargetMcIsOM() => CurrentResult.Mc.MachineMakerIsOM;
        public bool TargetMcIsMachining() => CurrentResult.Mc.GetMtType().IsMachining();
        private List<CutResultGraphDisplayItem> _GraphItems { get; } = new();
        /// <summary>
        /// ToList returns a new list on each read, so callers cannot add or remove items in the
        /// internal list, though the item objects themselves are shared.
        /// </summary>
        public List<CutResultGraphDisplayItem> GraphItems => _GraphItems.ToList();
        public ChipFragmentCondition OpenConfig { get; set; }
        /// <summary>
        /// Gives an empty string when nothing is loaded. Otherwise it prefers the main program's
        /// process string and falls back to the main program number string when that is null or
        /// empty.
        /// </summary>
        public string TargetProcessStr
        {
            get
            {
                if (CurrentResult == null) return "";
                var str = CurrentResult.MainPgInfo.ProcessStr;
                return !str.IsNullOrEmpty() ? str : CurrentResult.MainPrgNoStr;
            }
        }
        public OutFormatType OutFormat { get; set; }
        /// <summary>
        /// ConfirmCondition looks results up by each condition's position in its list, so the keys
        /// are expected to be those positions.
        /// </summary>
        public Dictionary<int, CreateChipFrags.PrgResult> PrgResult { get; protected set; }
        /// <summary>
        /// Creates the folder first, so the existence check and the writes have a target. If any
        /// target file already exists and the user does not press OK, the method returns false and
        /// writes nothing. Each entry of GetOutputData becomes one file named after its key, and
        /// each line is passed through ReplaceCRLF with an empty replacement before writing.
        /// </summary>
        public bool OutputResult(string outputDirectory)
        {
            Directory.CreateDirectory(outputDirectory);
            var outputData = GetOutputData();
            // Short-circuit evaluation means the overwrite dialog appears only when at least one
            // of the target files already exists.
            if (outputData.Keys.ToList().Select(x => ToOutFilePath(x, outputDirectory)).ToList().Any(File.Exists) && MsgBox.Show(ResStr(5), ResStr(6), MsgBoxButtons.OkCancel).IsNotOk())
            {
                return false;
            }
            Skin.Progress(ResStr(7), () =>
            {
                foreach (var (key, lines) in outputData)
                {
                    var fileName = key;
                    var outLines = lines.Select(x =>
                        x.ReplaceCRLF("")
                    ).ToList();
                    // File.WriteAllLines replaces any existing file, which is why the confirmation
                    // above comes before the progress step.
                    File.WriteAllLines(ToOutFilePath(fileName, outputDirectory), outLines, SJis.Encoding);
                }
            }
            );
            // Set only after every file has been written inside the progress call, so a failed
            // write leaves the flag unchanged.
            IsAlreadyOutputProgram = true;
            return true;
        }
        /// <summary>
        /// Replaces PrgResult as a whole; anything read from the earlier dictionary is not updated.
        /// </summary>
        public void CalcResult(List<PrgCondition> condList) => PrgResult = CalcPrgSeq.CalcResult(this, condList, CurrentResult);
        /// <summary>
        /// Builds one PrgConditionErrs per condition, so the dialog can show every condition's
        /// problems at once. CheckPrgSpan also adds accepted spans to each condition's ValidSpans
        /// as a side effect. Any error shows the dialog and returns false.
        /// </summary>
        public bool CheckCondition(List<PrgCondition> prgConditions)
        {
            var errList = new List<PrgConditionErrs>();
            foreach (var cond in prgConditions)
            {
                var errs = new PrgConditionErrs();
                var ps = new PrgConditionSeq(cond);
                errs.ErrList.AddRange(ps.CheckErrs(OutFormat, CurrentResult));
                errs.ErrList.AddRange(CheckPrgSpan(cond));
                errList.Add(errs);
            }
            if (errList.Any(x => x.HasErr))
            {
                FormMixIn.ShowDialogAndDispose(new ErrInfoFrm { Errs = errList });
                return false;
            }
            // In point-program format each condition becomes its own subprogram. If two
            // conditions' SubProgramNo values map to the same number through PrgNameToNo, the
            // count is 2 but the distinct count is 1, and the check is rejected.
            if (OutFormat.Equals(OutFormatType.PointPrg))
            {
                var prgNos = prgConditions.Select(x => McPrgFuncs.PrgNameToNo(x.SubProgramNo)).ToList();
                if (prgNos.Count != prgNos.Distinct().Count())
                {
                    MsgBox.Show(ResStr(9), ResStr(10));
                    return false;
                }
            }
            return true;
        }
        /// <summary>
        /// Needs PrgResult from CalcResult, and reads it by each condition's index. Returns true
        /// without a dialog when nothing needs confirming. Otherwise it returns true only if the
        /// user closes the dialog with OK.
        /// </summary>
        public bool ConfirmCondition(List<PrgCondition> prgConditions)
        {
            var errList = new List<PrgConditionErrs>();
            prgConditions.ForEach((index, cond) =>
            {
                var errs = new PrgConditionErrs();
                var ps = new PrgConditionSeq(cond);
                errs.ConfInfo = ps.GetConfirmInfo(OutFormat, PrgResult[index]);
                errList.Add(errs);
            });
            if (errList.Any(x => x.ConfInfo.HasConfirm))
            {
                return FormMixIn.ShowDialogAndDispose(new ErrInfoFrm { Errs = errList }) == DialogResult.OK;
            }
            return true;
        }
        public List<string> CreateWarningList() => CheckOutputResult().CreateWarningList();
        /// <summary>
        /// Collects warnings that do not block output. Number length is checked for every result,
        /// and duplicate checks across results run only when there are at least two.
        /// </summary>
        internal ResultWarning CheckOutputResult()
        {
            var warning = new ResultWarning();
            foreach (var item in PrgResult.Values)
            {
                // The limit is 5 characters. For example, a SubProgramNo of "12345" has length 5
                // and sets the flag, while "1234" does not. The fixed-cycle macro number counts
                // only when FixedCycleEnable is set.
                int maxP = 5;
                int maxM = 5;
                warning.HasDigitsOverSubPrgNo |= item.BaseCondition.SubProgramNo.Length >= maxP;
                warning.HasDigitsOverMacroNo |= item.BaseCondition.MacroNo.Length >= maxM || (item.BaseCondition.FixedCycleEnable && (item.BaseCondition.FixedCycleMacroNo.Length >= maxM));
            }
            if (PrgResult.Count > 1)
            {
                // Distinct uses the element type's equality, so any ChangeBlockNos entry shared by
                // two results sets HasSameBlock.
                var bs = PrgResult.SelectMany(x => x.Value.ChangeBlockNos).ToList();
                if (bs.Count != bs.Distinct().Count())
                {
                    warning.HasSameBlock = true;
                }
                if (OutFormat.Equals(OutFormatType.PointPrg))
                {
                    // In point-program format, a subprogram name produced by more than one result
                    // also sets HasSameBlock; no separate flag is used for this case.
                    var subPrgNos = PrgResult.SelectMany(x => x.Value.ChipFragPrgInfos.Select(info => info.PrgName)).ToList();
                    if (subPrgNos.Count != subPrgNos.Distinct().Count())
                    {
                        warning.HasSameBlock = true;
                    }
                }
            }
            return warning;
        }
        public virtual void CheckSelectedMcIsOk(MachineInfo mc) { }
        public List<MachineInfo> GetMcInfos() => Program.Viewer.DbManager.GetMcList(false, true, false, false);
        /// <summary>
        /// Without a machine, the method shows a message and returns an empty list. Otherwise it
        /// searches starts of that one machine between the configured dates, newest StartDate
        /// first, passing int.MaxValue and 0 as the last two search arguments.
        /// </summary>
        public List<ProcessStart> SearchProcessStart(ProcessSearchConfig config)
        {
            if (config.McInfo == null)
            {
                MsgBox.Show(ResStr(2));
                return new();
            }
            return
                Skin.Progress(ResStr(3), () => Program.Viewer.Service
                   .SearchDwhProcessStart(new ProcessStartSearchCondition
                   {
                       Acending = false,
                       SortColumn = "StartDate",
                       FromDate = config.StartDate,
                       ToDate = config.EndDate,
                       McIdFilterEnabled = true,
                       SelectedMcIdList = new() { config.McInfo.McId }
                   }, int.MaxValue, 0
                 )).ResultList;
        }
        /// <summary>
        /// Reads the cut result file for the given process start date into a new CutResult. A
        /// failed ReadAll goes to Program.ThrowException. The using declaration disposes the reader
        /// when the method ends.
        /// </summary>
        public void SetCutResult(DateTime processBeginDate, MachineInfo mcInfo)
        {
            using var cr = new CutResultFileReader(processBeginDate);
            var result = new CutResult(mcInfo);
            if (cr.ReadAll(result, mcInfo.McId, false).Not()) Program.ThrowException();
            SetCutResult(mcInfo, result);
        }
        /// <summary>
        /// Sets the machine and result before CreateGraphItems, because that method reads
        /// CurrentResult.TargetPathResult.
        /// </summary>
        public void SetCutResult(MachineInfo mcInfo, CutResult result)
        {
            CurrentMcInfo = mcInfo;
            CurrentResult = result;
            CreateGraphItems();
        }
        /// <summary>
        /// An empty NcLibGuid selects the first controller family, and the next property matches
        /// one fixed GUID. With any other GUID both are false, and McIcCustomMacroOptEnabled and
        /// GetMacroTemplateType then call Program.ThrowException.
        /// </summary>
        public bool McIsFanuc => CurrentMcInfo.NcLibGuid.IsNullOrEmpty();
        public bool McIsMitsubishi => CurrentMcInfo.NcLibGuid == "E73399D2-1F85-4FB9-B30F-E7FFD9C60E4E";
        public bool McIcCustomMacroEnabled => McIsFanuc || McIsMitsubishi;
        public bool McIcCustomMacroOptEnabled
        {
            get
            {
                if (McIsFanuc) return CurrentMcInfo.FanucCustomMacroEnabled;
                if (McIsMitsubishi) return true;
                Program.ThrowException("Mc is not Fanuc or Mitsubishi");
                return false;
            }
        }
        public MacroTemplateType GetMacroTemplateType()
        {
            if (McIsFanuc) return MacroTemplateType.Fanuc3Axis;
            if (McIsMitsubishi) return MacroTemplateType.Mitsubishi3Axis;
            Program.ThrowException("Mc is not Fanuc or Mitsubishi");
            return MacroTemplateType.Fanuc3Axis;
        }
        /// <summary>
        /// Sets axis-letter flags on prgSpanErrs for one block. Blocks that IsSupportedFixedCycle
        /// accepts skip the axis-letter tests, while the format-specific checks below always run.
        /// </summary>
        private void CheckBlockVar(List<McPrgBlockVariableInfo> vars, PrgSpanErrs prgSpanErrs, PrgCondition cond,
        List<float> trimGCodes, string blockPrg)
        {
            var vchars = vars.Select(x => x.VariableChar).ToList();
            if (IsSupportedFixedCycle(cond, trimGCodes, blockPrg).Not())
            {
                if (cond.IsLathe())
                {
                    // Only X, Y and Z pass the filter, so removing X and Z leaves Y. For example,
                    // a lathe block with X and Y sets the flag.
                    prgSpanErrs.HasNonXzAxisInLathe = vchars
                    .Where(x => PointChars.Contains(x)).Except(new[] { 'X', 'Z' }).Any();
                }
                else
                {
                    // Counts occurrences rather than distinct letters. A block with X and Z sets
                    // Has2AxisInMachining, and so does one that lists X twice. Any of A, B, C, U,
                    // V or W sets HasNonXyzAxisInMachining.
                    prgSpanErrs.Has2AxisInMachining = vchars.Count(x => PointChars.Contains(x)) >= 2;
                    prgSpanErrs.HasNonXyzAxisInMachining = vchars
                    .Where(x => "XYZABCUVW".Contains(x)).Except(new[] { 'X', 'Y', 'Z' }).Any();
                }
            }
            if (OutFormat.Equals(OutFormatType.PointPrg))
            {
                // In point-program format, any position or speed letter whose value is a machine
                // variable sets HasCommandVariable.
                if (vars
                   .Where(x => PointChars.Contains(x.VariableChar) || SpeedChars.Contains(x.VariableChar)).Any(x => x.ValueIsMcVar))
                {
                    prgSpanErrs.HasCommandVariable = true;
                }
            }
            // Only for the auto-tune custom-macro format on a lathe at M_Per_Min: any X address in
            // the block sets the flag.
            if (OutFormat == OutFormatType.AutoTuneCustomMacro && cond.IsLathe())
            {
                if (cond.RotationType.Equals(RotationType.M_Per_Min))
                {
                    prgSpanErrs.HasXAxisInLatheAndMPerMin = vchars
                         .Where(x => PointChars.Contains(x)).Any(x => x == 'X');
                }
            }
        }
        /// <summary>
        /// Returns the error messages for one condition and appends accepted spans to
        /// cond.ValidSpans. With no target spans, or when no CodePrgSpans entry matches a target
        /// span by both block number and program name, it returns a single message. Each span whose
        /// block text is not empty gets one PrgSpanErrs, and its checks run in order: any continue
        /// drops the span before it reaches ValidSpans.
        /// </summary>
        private List<string> CheckPrgSpan(PrgCondition cond)
        {
            var errLst = new List<string>();
            var spans = cond.TargetSpans;
            if (spans.Count <= 0)
            {
                errLst.Add(ResStr(4));
                return errLst;
            }
            var mcInfo = CurrentResult.Mc;
            PathPrgCodes prgCodes = CurrentResult.PrgCodes[CurrentResult.TargetPathNo];
            var tr = CurrentResult.TargetPathResult;
            var targetSpans = false;
            foreach (var item in cond.CodePrgSpans)
            {
                var pgName = item.PrgName;
                var block = item.BlockNo;
                if (spans.Any(x => x.BlockNo.Equals(block) && x.PrgName.Equals(pgName)))
                {
                    targetSpans = true;
                }
            }
            if (targetSpans.Not())
            {
                return new() { ResStr(11) };
            }
            // Variable values must be computed before pc.VariableValues is read below. Distinct
            // computes each program only once, however many spans share it.
            foreach (var spPrg in spans.Select(x => x.PrgName).Distinct())
            {
                prgCodes.Items[spPrg].CalcVariableValues(mcInfo.MajorType);
            }
            var spanErrs = new List<PrgSpanErrs>();
            foreach (var sp in spans)
            {
                var errs = new PrgSpanErrs();
                var pc = prgCodes.Items[sp.PrgName];
                // A span whose block has no text is skipped without an error entry, so it never
                // shows up in the messages.
                var blockPrg = pc.ValueOrDefault(sp.BlockNo, "");
                if (!blockPrg.IsNullOrEmpty())
                {
                    spanErrs.Add(errs);

                    // CheckSpanForOspT only sets a flag on errs; the remaining checks still run,
                    // and that flag counts later through HasErr.
                    if (ChipFragmentCondition.McIsOSP_T(mcInfo))
                    {
                        CheckSpanForOspT(pc, sp, errs);
                    }

                    var modalFTrends = tr.GetListTrend(CutResultTrendType.ModalF, sp);
                    // Takes the middle sample of the modal G-code trend for the span as its
                    // representative set, e.g. 7 samples gives index 3; an empty trend list gives
                    // no G codes, and the count check below sets NonData.
                    var modalGCodes = modalFTrends.Count > 0 ? modalFTrends[modalFTrends.Count / 2] : new List<float>();
                    var blockVars = pc.VariableValues[sp.BlockNo];
                    CheckBlockVar(blockVars, errs, cond, modalGCodes, blockPrg);
                    // MaxOrDefault falls back to -1, which the rpm < 0 check later reports as
                    // NonValidRpm. It is computed before the sample-count check, though it is only
                    // used after it.
                    var rpm = tr.GetTrend(CutResultTrendType.Rpm, sp).CutFirstAndLast().MaxOrDefault(-1);
                    // Fewer than three modal samples means NonData. CheckBlockVar has already run
                    // by this point, so its flags may be set as well.
                    if (modalFTrends.Count < 3)
                    {
                        errs.NonData = true;
                        continue;
                    }
                    // G01 may come from either the middle modal sample or the block text, but G00
                    // is detected from the block text only.
                    var isG01 = modalGCodes.Contains(1) || CalcPrgSeq.GxxStrMatch(blockPrg, 1);
                    var isG00 = CalcPrgSeq.GxxStrMatch(blockPrg, 0);
                    // With fixed cycles enabled, CheckFixedCycle decides and sets its own flag.
                    // Otherwise the block must be G01 and must not contain G00.
                    if (cond.FixedCycleEnable)
                    {
                        if (CheckFixedCycle(modalGCodes, blockPrg, errs, blockVars, pc, isG00, isG01, sp.BlockNo).Not())
                        {
                            continue;
                        }
                    }
                    else
                    {
                        if (isG01.Not() || isG00)
                        {
                            errs.NonG01 = true;
                            continue;
                        }
                    }
                    if (rpm < 0)
                    {
                        errs.NonValidRpm = true;
                        continue;
                    }
                    // HasErr also covers the CheckBlockVar and CheckSpanForOspT flags. For
                    // example, rpm 1000 with FreqRate 1.5 gives 1000*1.5/60 = 25 and sets
                    // VibrationFreqErr, while 1.4 gives about 23.3 and passes. The three flags set
                    // here do not stop the span from being added.
                    if (!errs.HasErr)
                    {
                        var freqRate = cond.FreqRate.ToDblValue();
                        if (rpm * freqRate / 60 >= 25)
                        {
                            errs.VibrationFreqErr = true;
                        }
                        if (modalGCodes.ContainsAny(new List<float> { 41, 42 }))
                        {
                            errs.HasToolCorrection = true;
                        }
                        if (HasNotSupportFixedCycle(modalGCodes, mcInfo, cond))
                        {
                            errs.HasNotSupportFixedCycle = true;
                        }
                        cond.ValidSpans.Add(sp);
                    }
                }
            }
            // Narrows the list only when there are several valid spans. If none passes
            // IsTargetAxisValid, the full list is kept.
            if (cond.ValidSpans.Count > 1)
            {
                var validSpans = cond.ValidSpans.Where(IsTargetAxisValid).ToList();
                if (validSpans.Any())
                {
                    cond.ValidSpans = validSpans;
                }
            }
            // When no span has an error and none was accepted, every entry is marked NoValidSpan.
            // An empty spanErrs list gets nothing marked.
            if (spanErrs.All(x => x.HasErr.Not()) && cond.ValidSpans.Count <= 0)
            {
                spanErrs.ForEach(x => x.NoValidSpan = true);
            }
            foreach (var item in spanErrs)
            {
                Program.AddLog(nameof(ChipFragmentSeqBase), "PrgSpanErrs " + item.LogStr(), false);
            }
            // A zero or negative first value of the modal F trend for any valid span sets FIsZero
            // on every entry, not just on that span's. The F check tests the trend result's
            // machine with IsOSP_T, while the S check below tests CurrentMcInfo.
            foreach (var sp in cond.ValidSpans)
            {
                var ps = new PrgConditionSeq(cond);
                var tp = ps.GetModalFTrendType(CurrentMcInfo);
                var maxF = tr.GetTrend(tp, sp).CutAndFirst();
                if (IsOSP_T(tr.Mc).Not() && maxF <= 0)
                {
                    spanErrs.ForEach(x => x.FIsZero = true);
                }
            }
            foreach (var sp in cond.ValidSpans)
            {
                var ps = new PrgConditionSeq(cond);
                var tp = ps.GetModalSTrendType(CurrentMcInfo);
                var s = tr.GetTrend(tp, sp).CutAndFirst();
                if (IsOSP_T(CurrentMcInfo).Not() && s <= 0)
                {
                    spanErrs.ForEach(x => x.SIsZero = true);
                }
            }
            // For lathe M_Per_Min conditions, a valid span whose modal X is nearly zero at both
            // its first and its last sample sets XIsZero on every entry.
            if (cond.IsLathe())
            {
                if (cond.RotationType.Equals(RotationType.M_Per_Min))
                {
                    foreach (var sp in cond.ValidSpans)
                    {
                        var sxF = tr.GetTrend(CutResultTrendType.ModalX, sp).CutAndFirst();
                        var exF = tr.GetTrend(CutResultTrendType.ModalX, sp).CutAndLast();
                        if (sxF.Nearly0() && exF.Nearly0())
                        {
                            spanErrs.ForEach(x => x.XIsZero = true);
                        }
                    }
                }
            }
            return PrgSpanErrListMixin.CreateErrMsg(spanErrs);
        }
        private void CheckSpanForOspT(McPrgCode prgCode, PrgSpan sp, PrgSpanErrs err)
        {
            var blockPrg = prgCode.ValueOrDefault(sp.BlockNo, "");
            if (blockPrg.IsNullOrEmpty())
            {
                err.OspT_NonSeqNoG1 = true;
                return;
            }
            if (CalcPrgSeq.GxxStrMatch(blockPrg, 1).Not())
            {
                err.OspT_NonSeqNoG1 = true;
                return;
            }
            // 前有：seq行があること
            var beforeHasDispos = false;
            for (var i = sp.BlockNo - 1; i >= 0; i--)
            {
                var bp = prgCode.ValueOrDefault(i, "");
                if (!bp.IsNullOrWhiteSpace())
                {
                    beforeHasDispos = McPrgCode.GetSeqNo(bp).Item1;
                    break;
                }
            }
            if (beforeHasDispos.Not())
            {
                err.OspT_NonSeqNoG1 = true;
                return;
            }
            // 後有：seq行があること
            var afterHasDisPos = false;
            for (var i = sp.BlockNo + 1; i < prgCode.Count; i++)
            {
                var bp = prgCode.ValueOrDefault(i, "");
                if (!bp.IsNullOrWhiteSpace())
                {
                    afterHasDisPos = McPrgCode.GetSeqNo(bp).Item1;
                    break;
                }
            }
            if (afterHasDisPos.Not())
            {
                err.OspT_NonSeqNoG1 = true;
                return;
            }
        }
        /// <summary>
        /// True only when Skin.ExceptionResult reports success for both the speed machine-variable
        /// lookup and the target-axis lookup. minCoeff is computed with fixed flags for the target
        /// path's machine.
        /// </summary>
        private bool IsTargetAxisValid(PrgSpan span)
        {
            var noException1 = Skin.ExceptionResult(() => CalcPrgSeq.GetSpeedMcVar(span, CurrentResult));
            CurrentResult.TargetPathResult.GetTrend(CutResultTrendType.ModalX, span).CutAndFirst();
            var minCoeff = McMinUnitSeq.CalcMinCoeff(CurrentResult.TargetPathResult.Mc, false, true);
            var noException2 = Skin.ExceptionResult(() => CalcPrgSeq.GetTargetAxis(span, CurrentResult, minCoeff));
            return noException1 && noException2;
        }
        /// <summary>
        /// Returning false makes CheckPrgSpan skip the remaining checks for the span. A G01 block
        /// with no fixed-cycle code passes at once. G73, G81 or G83 blocks also need Z and R
        /// addresses.
        /// </summary>
        private static bool CheckFixedCycle(List<float> trimGCodes, string blockPrg, PrgSpanErrs err, List<McPrgBlockVariableInfo> blockVar, McPrgCode prgCode, bool isG00, bool isG01, int spBlockNo)
        {
            var isG73 = trimGCodes.Contains(73) || CalcPrgSeq.GxxStrMatch(blockPrg, 73);
            var isG81 = trimGCodes.Contains(81) || CalcPrgSeq.GxxStrMatch(blockPrg, 81);
            var isG83 = trimGCodes.Contains(83) || CalcPrgSeq.GxxStrMatch(blockPrg, 83);
            var canFixedCycleProcess = new[] { isG01, isG73, isG81, isG83 }.Any(x => x);
            var isFixedCycle = new[] { isG73, isG81, isG83 }.Any(x => x);
            if (canFixedCycleProcess.Not() || isG00)
            {
                err.NonG01G73G81G83 = true;
                return false;
            }
            if (isFixedCycle)
            {
                if (blockVar.Any(x => x.VariableChar == 'Z').Not() || blockVar.Any(x => x.VariableChar == 'R').Not())
                {
                    err.G73G81G83HasEmptyZR = true;
                    return false;
                }

                // Skips indexes below the block and then the block itself, leaving only the lines
                // after it. Blank lines and lines starting with "(" are dropped next.
                var nextBlockPrgs = prgCode.Indexes()
                .SkipWhile(x => x < spBlockNo)
                .Select(x => prgCode[x])
                .Skip(1)
                .ToList();
                nextBlockPrgs = nextBlockPrgs.Where(x => (x.Trim().IsNullOrEmpty()).Not()).ToList();
                nextBlockPrgs = nextBlockPrgs.Where(x => x.Trim().IsMatch(@"^\(").Not()).ToList();
                var nextBlockPrg = nextBlockPrgs.FirstOrDefault();
                // The first remaining line must match G0, G1, G2, G3 or G80. For example, after a
                // G81 block followed by a blank line and a comment, the third line is the one
                // tested. When no line follows, the block passes.
                if (nextBlockPrg != null && new float[] { 0, 1, 2, 3, 80 }.Any(g => CalcPrgSeq.GxxStrMatch(nextBlockPrg, g)).Not())
                {
                    err.G73G81G83HasMultiBlock = true;
                    return false;
                }
            }
            return true;
        }
        /// <summary>
        /// True only when fixed cycles are enabled and G73, G81 or G83 appears in the modal sample
        /// or in the block text. CheckBlockVar uses it to exempt such blocks from the axis-letter
        /// tests.
        /// </summary>
        private bool IsSupportedFixedCycle(PrgCondition cond, List<float> trimGCodes, string blockPrg)
        {
            if (cond.FixedCycleEnable.Not()) return false;
            var isG73 = trimGCodes.Contains(73) || CalcPrgSeq.GxxStrMatch(blockPrg, 73);
            var isG81 = trimGCodes.Contains(81) || CalcPrgSeq.GxxStrMatch(blockPrg, 81);
            var isG83 = trimGCodes.Contains(83) || CalcPrgSeq.GxxStrMatch(blockPrg, 83);
            var isFixedCycle = new[] { isG73, isG81, isG83 }.Any(x => x);
            return isFixedCycle;
        }
        /// <summary>
        /// Adds one item per trend of the target path, defaulting to blue, auto scale and the last
        /// order. The first configured item with the same trend type overrides these through
        /// CopyConfigProp; items without a trend type keep the defaults. If nothing ends up
        /// visible, the first item is shown so the graph is never blank.
        /// </summary>
        private void CreateGraphItems()
        {
            _GraphItems.Clear();
            var trendInfo = CurrentResult.TargetPathResult.TrendInfos(CurrentResult);
            var sets = Program.Viewer.ConfigGraphItem();
            foreach (var item in trendInfo)
            {
                var dispItem = new CutResultGraphDisplayItem
                {
                    TrendInfo = item,
                    IsAutoScale = true,
                    Color = Color.Blue,
                    OrderNumber = int.MaxValue
                };
                _GraphItems.Add(dispItem);
                if (dispItem.TrendInfo.TrendType != null)
                {
                    var cfg = sets.FirstOrDefault(x => x.TrendInfo.TrendType.Equals(dispItem.TrendInfo.TrendType));
                    if (cfg != null)
                    {
                        dispItem.CopyConfigProp(cfg);
                    }
                }
            }
            if (_GraphItems.Any() && _GraphItems.Any(x => x.Visible).Not())
            {
                _GraphItems.First().Visible = true;
            }
        }
        /// <summary>
        /// On lathes, any code nearly 79 or in the 81 to 89 range is unsupported. On machining
        /// centres the 70.7 to 79 range counts too, except that in CustomMacro format with fixed
        /// cycles enabled, 73, 81 and 83 are allowed. For example, 81 passes there, while 84
        /// returns true.
        /// </summary>
        private bool HasNotSupportFixedCycle(List<float> gCodes, MachineInfo mcInfo, PrgCondition cond)
        {
            if (mcInfo.GetMtType().IsLathe())
            {
                if (gCodes.Any(x => x.NearlyEquals(79) || x.IsBetween(81, 89)))
                {
                    return true;
                }
            }
            else
            {
                var not73And81And83 = gCodes.Where(x => x.IsBetween(70.7f, 79) || x.IsBetween(81, 89));
                if (OutFormat.Equals(OutFormatType.CustomMacro) && cond.FixedCycleEnable)
                {
                    not73And81And83 = not73And81And83.Where(x => x.EqualsAny(73, 81, 83).Not());
                }
                if (not73And81And83.Any())
                {
                    return true;
                }
            }
            return false;
        }
        /// <summary>
        /// Looks up resource strings by number in the "ChipFragmentSeq" section.
        /// </summary>
        private static string ResStr(int no) => Program.ResStr.Get("ChipFragmentSeq", no);
        /// <summary>
        /// Needs PrgResult. Every program touched by a result gets two entries: one named through
        /// ResStr(8), which keeps the base lines, and one under the plain name, which receives the
        /// changed lines. All base copies are made before any change is applied, so a later result
        /// copying a shared program cannot wipe out an earlier result's edits.
        /// </summary>
        public Dictionary<string, List<string>> GetOutputData()
        {
            var ret = new Dictionary<string, List<string>>();
            foreach (var (_, item) in PrgResult)
            {
                foreach (var s in item.ChangeBlockNos.Select(x => x.PrgName).Distinct())
                {
                    ret[string.Format(ResStr(8), s)] = item.BaseCodes[s].ToList();
                    ret[s] = item.BaseCodes[s].ToList();
                }
            }
            foreach (var (_, item) in PrgResult)
            {
                foreach (var s in item.ChangeBlockNos)
                {
                    var blockName = s.PrgName;
                    var blockNo = s.PrgBlock;
                    // Overwrites the line at PrgBlock in the plain-name copy, so PrgBlock must be
                    // a valid index into that list.
                    ret[blockName][blockNo] = item.AfterCodes[blockName][blockNo];
                }
                // Runs once per result, after that result's changes, so the subclass sees the
                // edited lines and may add or replace entries.
                SetOutputPrgOrMacros(item, ret);
            }
            return ret;
        }
        public abstract System.Collections.Generic.List<MachineInfo> GetValidMcInfos();
        public abstract StepCtrlBase GetNextPageAfterSelectMc(ProcessSearchConfig searchConfig);
        protected abstract void SetOutputPrgOrMacros(PrgResult result, Dictionary<string, List<string>> outputData);
        /// <summary>
        /// Joins folder, name and ".txt" with a backslash; for example, "out" and "1000" give
        /// "out\1000.txt".
        /// </summary>
        private string ToOutFilePath(string baseName, string outDir) => outDir + "\\" + baseName + ".txt";
        #region AutoTune & ChipFragmentPrg
        /// <summary>
        /// Starts as a new MachineInfo rather than null; SetCutResult replaces it.
        /// </summary>
        public MachineInfo CurrentMcInfo { get; set; } = new();
        public bool IsDeveloperDebug => Program.Viewer.Config.DeveloperDebug;
        /// <summary>
        /// Requires an empty NcLibGuid and a controller type that is either in the listed set or
        /// has Is3x set.
        /// </summary>
        public bool CheckValidMcForAutoTune(MachineInfo mc)
        {
            var useChipFragPrg = mc.NcLibGuid.IsNullOrEmpty();
            var is21Later = mc.CncTypeForFanuc.EqualsAny(CncType.S0, CncType.S15, CncType.S16, CncType.S18, CncType.S21) || mc.CncTypeForFanuc.Is3x;
            return useChipFragPrg && is21Later;
        }
        public bool IsCurrentMcEnabledForAutoTune => CurrentMcInfo != null && CheckValidMcForAutoTune(CurrentMcInfo);
        /// <summary>
        /// Returns silently for machines that fail CheckValidMcForAutoTune, and calls
        /// Program.ThrowException when custom macros are disabled. It needs CurrentResult, whose
        /// begin and end dates set the search range. The condition itself is copied from config
        /// through CopyFrom.
        /// </summary>
        public void JumpToChipFragParamAutoTune(PrgCondition config)
        {
            if (CheckValidMcForAutoTune(CurrentMcInfo).Not())
            {
                return;
            }
            if (CurrentMcInfo.FanucCustomMacroEnabled.Not())
            {
                Program.ThrowException(ResStr(15));
            }

            var cond = new ChipFragmentCondition
            {
                McInfo = new(CurrentMcInfo),
                ProcessBeginDate = CurrentResult.BeginDate,
                SearchStart = CurrentResult.BeginDate,
                SearchEnd = CurrentResult.EndDate,
                IsJumpFromChipFrag = true,
                PrgCondition = new(),
            };
            cond.PrgCondition.CopyFrom(config);
            ShowChipFragParamAutoTune(cond);
        }
        /// <summary>
        /// Calls Program.ThrowException when the auto-tune menu is disabled; otherwise it opens the
        /// form inside a progress display.
        /// </summary>
        protected void ShowChipFragParamAutoTune(ChipFragmentCondition cond)
        {
            if (Program.Viewer.ChipFragAutoTuneMenuEnabled.Not())
            {
                Program.ThrowException(ResStr(12));
            }
            Skin.Progress(ResStr(13), () =>
            {
                Program.Viewer.ShowChipFragAutoTuneForm(cond);
            }
            );
        }
        public void ShowAutoTuneHistoryForm(bool setCurrentProcess = true)
        {
            FormMixIn.ShowDialogAndDispose(new Forms.AutoTuneHistoryForm(this, setCurrentProcess));
        }
        /// <summary>
        /// A null process searches with the default DateTime. Results are returned newest StartDate
        /// first.
        /// </summary>
        public List<ChipFragAutoTuneProgressInfo> SearchAutoTuneHistories(MachineInfo mc, ProcessStart process)
        {
            var dt = Program.Viewer.Service.SearchChipFragAutoTuneProgressInfos(new SearchChipFragAutoTuneProgressInfoArgs
            {
                McId = mc.McId,
                ProcessBeginDate = process?.StartDate ?? default,
            });
            return dt.OrderByDescending(x => x.StartDate).ToList();
        }
        /// <summary>
        /// Acts only on FinOrStop progress and returns silently for any other state. The search
        /// range uses the whole days of the process dates, and the target span is built from the
        /// recorded program, block and times.
        /// </summary>
        public void JumpToChipFragPrg(MachineInfo mc, ChipFragAutoTuneProgressInfo progress)
        {
            if (progress.State != GalleVio.ChipFragmentationPrgs.ChipFragAutoTuneState.FinOrStop)
            {
                return;
            }
            var cond = new ChipFragmentCondition()
            {
                McInfo = new(mc),
                SearchStart = progress.ProcessBeginDate.Date,
                SearchEnd = progress.ProcessEndDate.Date,
                ProcessBeginDate = progress.ProcessBeginDate,
                IsJumpFromAutoTune = true,
                PrgCondition = new()
                {
                    FeedUnit = progress.FeedUnit,
                    RotationType = progress.RotationType,
                    AmpMultiplier = progress.CurrentAmpMultiplier,
                    FreqRate = progress.FreqRate,
                    PointsPerCycle = progress.PointsPerCycle,

                    TargetSpans = new()
                        {
                            new()
                            {
                                BeginDate = progress.PrgStartDate,
                                EndDate = progress.PrgEndDate,
                                PrgName = progress.MainPrgNo,
                                BlockNo = progress.BlockNo
                            }
                        }
                }
            };
            ShowChipFragPrg(cond);
        }
        /// <summary>
        /// Calls Program.ThrowException when the chip-fragment menu is disabled; otherwise it opens
        /// the form inside a progress display.
        /// </summary>
        protected void ShowChipFragPrg(ChipFragmentCondition cond)
        {
            if (Program.Viewer.ChipFragmentPrgMenuEnabled.Not())
            {
                Program.ThrowException(ResStr(16));
            }
            Skin.Progress(ResStr(14), () =>
            {
                Program.Viewer.ShowChipFragmentForm(cond);
            }
            );
        }
        #endregion
        /// <summary>
        /// True only in CustomMacro format with a machining-type machine; it reads CurrentResult,
        /// so a result must be loaded first.
        /// </summary>
        public bool CanFixedCycleProcess() => OutFormat == OutFormatType.CustomMacro && TargetMcIsMachining();
    }
}

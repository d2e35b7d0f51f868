/*
 * Wraps one NC program condition and checks it against the chosen output format. CheckErrs returns
 * the error messages for that format. GetConfirmInfo gathers the items the user should confirm
 * before output. The trend getters map the feed unit, the rotation type and the machine to a
 * measured or modal trend. SetDefaultUnit resets both units from the current result's machine
 * type, and PrgConditionErrs carries errors and confirm info together.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using GalleVio;
using GalleVio.ChipFragmentationPrgs;
using GalleVio.SqlServerModel;
using static EvlaTix.KMVL.ChipFragmentationPrgs.ChipFragmentSeqBase;
using static EvlaTix.KMLib.Mc.McPrgFuncs;
using static EvlaTix.KMLib.MtTypeMixin;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags;

namespace EvlaTix.KMVL.ChipFragmentationPrgs
{
    public class PrgConditionSeq
    {
        public PrgCondition Cond { get; }

        public PrgConditionSeq(PrgCondition cond)
        {
            Cond = cond;
        }

        public List<string> CheckErrs(OutFormatType type, ICutResult currentResult)
        {

            // Milling feed combined with Mot rotation is rejected for both custom macro formats;
            // the defaults from SetDefaultUnit never produce this pairing.
            bool CheckFeedUnitAndRotation()
            {
                return Cond.FeedUnit == FeedUnitType.MillingFeed &&
                       Cond.RotationType == RotationType.Mot;
            }

            var errList = new List<string>();
            // The target path's program list is read before the format is examined, so it is
            // indexed even for formats that have no checks.
            var codes = currentResult.PrgCodes[currentResult.TargetPathNo];

            // Formats other than the three handled here, PointPrg among them, yield an empty list.
            if (type == OutFormatType.Normal)
            {
                // Normal output needs all three subprogram fields, and the subprogram number must
                // not already name a program in the target path.
                if (Cond.SubProgramNo.IsNullOrEmpty() || Cond.SubEndFormat.IsNullOrEmpty() || Cond.SubCallFormat.IsNullOrEmpty())
                {
                    errList.Add(ResStr(1));
                }

                errList.AddRange(ContainsPrgNoCheck(Cond.SubProgramNo, ResStr(2), codes));
            }
            else if (type == OutFormatType.CustomMacro)
            {
                if (Cond.MacroNo.IsNullOrEmpty())
                {
                    errList.Add(ResStr(3));
                }

                if (Cond.FixedCycleEnable && Cond.FixedCycleMacroNo.IsNullOrEmpty())
                {
                    errList.Add(ResStr(11));
                }

                var dist = new List<string> { Cond.MacroNo };
                if (Cond.FixedCycleEnable) { dist.Add(Cond.FixedCycleMacroNo); }

                // A clash is found when fixed cycles are on and both numbers are equal; two null
                // numbers also compare equal, so the empty-field errors then come with the
                // duplicate error too.
                if (dist.Distinct().Count() < dist.Count)
                {
                    errList.Add(ResStr(4));
                }

                // PrgNo存在チェック
                errList.AddRange(ContainsPrgNoCheck(Cond.MacroNo, ResStr(12), codes));
                if (Cond.FixedCycleEnable)
                {
                    errList.AddRange(ContainsPrgNoCheck(Cond.FixedCycleMacroNo, ResStr(13), codes));
                }

                if (CheckFeedUnitAndRotation())
                {
                    errList.Add(ResStr(14));
                }
            }
            else if (type == OutFormatType.AutoTuneCustomMacro)
            {
                // The tune macro number is converted with ToString and then goes through the same
                // existence check.
                errList.AddRange(ContainsPrgNoCheck(Cond.TuneMacroNo.ToString(), ResStr(15),
                    codes));

                if (Cond.AutoTuneMacroVarNo1ForEndTune == Cond.AutoTuneMacroVarNo2ForEndWait)
                {
                    errList.Add(ResStr(16));
                }

                if (CheckFeedUnitAndRotation())
                {
                    errList.Add(ResStr(17));
                }
            }
            return errList;
        }

        public PrgConditionErrs.ConfirmInfo GetConfirmInfo(OutFormatType type, PrgResult prgResult)
        {
            var result = new PrgConditionErrs.ConfirmInfo();

            // サブプログラム番号が5桁超えしてしまうチェック
            if (type.Equals(OutFormatType.PointPrg))
            {
                // 先頭のサブプログラム番号から次のサブプログラム番号を計算
                if (prgResult.ChipFragPrgInfos.Count > 1)
                {
                    var firstPrgNo = Cond.SubProgramNo;
                    // Subprograms are numbered consecutively from SubProgramNo, so the last is the
                    // first plus the count minus one; for example, 9998 with three programs gives
                    // 10000, whose five digits set HasOverLimitPrgNumber.
                    var lastPrgNo = (Cond.SubProgramNo.ToInt() + prgResult.ChipFragPrgInfos.Count - 1).ToString();

                    result.ExtendPrgNumbers.Add((firstPrgNo, lastPrgNo));

                    // Only one pair is ever added here, so this tests that pair alone; with one
                    // program or none, nothing is added and both stay at their defaults.
                    result.HasOverLimitPrgNumber = result.ExtendPrgNumbers.Any(x => x.EndPrgNo.Length >= 5);
                }

                return result;
            }
            else if (type == OutFormatType.AutoTuneCustomMacro)
            {
                // Only the first modal info's S value and the frequency rate feed the time
                // estimates.
                var info = new ChipFragAutoTuneProgressInfo
                {
                    ModalS = prgResult.ModalInfos.FirstOrDefault().S,
                    FreqRate = prgResult.FreqRate,
                };

                var measTimeMs = info.GetMeasuringTimeMs();
                var limitTimeMs = ChipFragAutoTuneProgressInfo.MaxMeasTimeMs;

                var rotationTimeMs = info.CalcMainAxisRotateTimeMs();

                result.MeasTimeMs = measTimeMs;
                // Measuring time is compared with one minute (60000 ms) and with MaxMeasTimeMs;
                // spindle rotation time is compared only with MaxMeasTimeMs.
                result.IsMeasTimeOverOneMinutes = measTimeMs > IntMixIn.Minute(1).TotalMilliseconds;
                result.IsMeasTimeOverMaxServoViewer = measTimeMs > limitTimeMs;

                result.MainAxisRotateTimeMs = rotationTimeMs;
                result.IsRotateTimeOverMaxServoViewer = rotationTimeMs > limitTimeMs;

                return result;
            }

            return result;
        }

        public string GetMacroNoG1()
        {
            return Cond.MacroNo;
        }

        public CutResultTrendType GetMeasFTrendType()
        {
            // Any feed unit other than MillingFeed, such as LatheFeed, maps to the MOT trend; only
            // MillingFeed maps to MPM.
            if (!Cond.FeedUnit.Equals(FeedUnitType.MillingFeed))
            {
                return CutResultTrendType.Measured_F_MOT;
            }

            return CutResultTrendType.Measured_F_MPM;
        }

        public CutResultTrendType GetModalFTrendType(MachineInfo targetResultMc)
        {
            // The two negations cancel, so Mitsubishi machines use the measured feed trend instead
            // of a modal one.
            if (!IsMitsubishi(targetResultMc).Not())
            {
                return GetMeasFTrendType();
            }

            if (!Cond.FeedUnit.Equals(FeedUnitType.MillingFeed))
            {
                return CutResultTrendType.Modal_F_MOT;
            }

            return CutResultTrendType.Modal_F_MPM;
        }

        public CutResultTrendType GetModalSTrendType(MachineInfo targetResultMc)
        {
            // Mitsubishi and OSP-T machines fall back to the measured spindle trend; other
            // machines get the modal trend chosen from the rotation type.
            if (!IsMitsubishi(targetResultMc).Not() || !IsOSP_T(targetResultMc).Not())
            {
                return GetMeasSTrendType();
            }

            if (!Cond.RotationType.Equals(RotationType.Mot))
            {
                return CutResultTrendType.Modal_S_RPM;
            }

            return CutResultTrendType.Modal_S_MPM;
        }

        public CutResultTrendType GetMeasSTrendType()
        {
            // Any rotation type other than Mot, such as Rpm, maps to RPM; Mot maps to MPM.
            if (!Cond.RotationType.Equals(RotationType.Mot))
            {
                return CutResultTrendType.Measured_S_RPM;
            }

            return CutResultTrendType.Measured_S_MPM;
        }

        public void SetDefaultUnit(ChipFragmentSeqBase seq)
        {
            // Lathes get LatheFeed with Mot rotation and every other machine type gets MillingFeed
            // with Rpm, overwriting whatever the condition held.
            var isLathe = seq.CurrentResult.Mc.GetMtType().IsLathe();

            Cond.FeedUnit = isLathe ?
                FeedUnitType.LatheFeed :
                FeedUnitType.MillingFeed;

            Cond.RotationType = isLathe ?
                RotationType.Mot :
                RotationType.Rpm;
        }

        private List<string> ContainsPrgNoCheck(string prgNo, string errName, PathPrgCodes codes)
        {
            var result = new List<string>();
            var prgIndex = PrgNameToNo(prgNo);

            // A negative index from PrgNameToNo marks the text as unusable; only the
            // invalid-number message is returned and the existence check is skipped.
            if (prgIndex.Equals(-1) || prgIndex < 0)
            {
                result.Add(string.Format(string.Format(ResStr(18), errName)));
                return result;
            }


            // The index is turned back into a program name, and an error is added when the target
            // path already contains a program of that name.
            var prgStr = PrgNoToStr(prgIndex);

            if (codes.ContainsPgName(prgStr))
            {
                result.Add(string.Format(ResStr(10), errName));
            }

            return result;
        }

        static string ResStr(int no) { return Program.ResStr.Get("PrgCondition", no); }
    }

    public class PrgConditionErrs
    {
        /// <summary>
        /// HasErr depends only on ErrList; confirm items in ConfInfo never count as errors.
        /// </summary>
        public bool HasErr => ErrList.Any();

        public List<string> ErrList { get; set; } = new List<string>();

        public ConfirmInfo ConfInfo { get; set; } = new ConfirmInfo();

        public class ConfirmInfo
        {
            public List<(string FirstPrgNo, string EndPrgNo)> ExtendPrgNumbers { get; set; } =
                new List<(string FirstPrgNo, string EndPrgNo)>();

            public bool HasOverLimitPrgNumber { get; set; }

            /// <summary>
            /// Any extended number pair, or any of the four flags, requires confirmation; the
            /// MeasTimeMs and MainAxisRotateTimeMs values are not consulted.
            /// </summary>
            public bool HasConfirm
            {
                get
                {
                    if (ExtendPrgNumbers.Any()) return true;
                    if (HasOverLimitPrgNumber) return true;
                    if (IsMeasTimeOverOneMinutes) return true;
                    if (IsMeasTimeOverMaxServoViewer) return true;
                    if (IsRotateTimeOverMaxServoViewer) return true;
                    return false;
                }
            }

            public bool IsMeasTimeOverOneMinutes { get; set; }

            public bool IsMeasTimeOverMaxServoViewer { get; set; }

            public bool IsRotateTimeOverMaxServoViewer { get; set; }

            public double MeasTimeMs { get; set; }

            public double MainAxisRotateTimeMs { get; set; }
        }
    }
}

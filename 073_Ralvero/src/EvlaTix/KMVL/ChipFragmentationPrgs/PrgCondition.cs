/*
 * Holds one set of program-generation settings: program and macro numbers, call and end formats,
 * feed and rotation modes, and numeric tuning parameters, all persisted to an INI file through the
 * Flow property. ReadInner and WriteInner each build a fresh Flow over this instance, so reading
 * and writing use the same keys and defaults. CheckErrs validates the numbers for a chosen output
 * format against the program codes of the current path. GetConfirmInfo derives warnings from a
 * generated result. The trend-type getters map the feed and rotation modes to result trend types,
 * and Validate brings numeric fields into their ranges.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags;
using GalleVio;
using GalleVio.ChipFragmentationPrgs;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMVL.ChipFragmentationPrgs
{
    public class PrgCondition : ConfigBase
    {
        // 固定
        public string SubProgramNo { get; set; } = "";
        public string SubCallFormat { get; set; } = "";
        public string SubEndFormat { get; set; } = "";

        public string MacroNo { get; set; } = "";

        // G01 / G98 切換
        public FeedUnitType FeedUnit { get; set; }
        // G05 / G07 切換
        public RotationType RotationType { get; set; }

        /// <summary>
        /// Only TargetSpans and CodePrgSpans are read and written by Flow as child lists;
        /// ValidSpans is not persisted.
        /// </summary>
        public List<PrgSpan> TargetSpans { get; set; } = new List<PrgSpan>();
        public List<PrgSpan> ValidSpans { get; set; } = new List<PrgSpan>();
        public List<PrgSpan> CodePrgSpans { get; set; } = new List<PrgSpan>();

        public double AmpMultiplier { get; set; }
        public Range<double> AmpMultiplierRange => new Range<double>(0.1, 2.4, 0.01);

        public FreqRateType FreqRate { get; set; }

        public int PointsPerCycle { get; set; }
        public Range<int> PointsPerCycleRange => new Range<int>(1, 20, 1);
        public bool OmRpmIs10 { get; set; } = false;
        public bool FixedCycleEnable { get; set; } = false;
        public string FixedCycleMacroNo { get; set; } = "";

        public int TuneMacroNo { get; set; }
        public Range<int> TuneMacroNoRange => new Range<int>(1, 9999, 1);
        /// <summary>
        /// Pads to at least four digits, so 100 becomes "0100" while 12345 stays "12345".
        /// </summary>
        public string TuneMacroNoStr => TuneMacroNo.ToString("D4");

        public static Range<int> ProgramNoRange => new Range<int>(0, 999999, 1);

        public int AutoTuneMacroVarNo1ForEndTune { get; set; }
        public int AutoTuneMacroVarNo2ForEndWait { get; set; }
        /// <summary>
        /// Both auto-tune variable numbers share this range, and CheckErrs reports an error when
        /// they are equal.
        /// </summary>
        public Range<int> AutoTuneMacroVarNoRange => new Range<int>(500, 999, 1);

        public double AirSwingWidth { get; set; }
        public Range<double> AirSwingWidthRange => new Range<double>(0.001, 10000, 0.001);

        public int MeasTriggerNNo { get; set; }
        public Range<int> MeasTriggerNNoRange => new Range<int>(1, 9999, 1);

        /// <summary>
        /// SetDefaultUnit picks G99 only for lathe machine types, so this is true only after that
        /// default or an explicit G99 setting.
        /// </summary>
        public bool IsLathe() => FeedUnit.Equals(FeedUnitType.G99);

        public IniFlow<PrgCondition> Flow
        {
            get
            {
                // A new Flow is built on every access and bound to this instance; each entry pairs
                // a property with the default used when the INI has no value.
                var flow = new IniFlow<PrgCondition>(this);
                flow.Add(x => x.SubProgramNo, "");
                flow.Add(x => x.SubCallFormat, "");
                flow.Add(x => x.SubEndFormat, "");

                flow.Add(x => x.MacroNo, "");

                // These defaults match the non-lathe branch of SetDefaultUnit.
                flow.Add(x => x.FeedUnit, FeedUnitType.G01);
                flow.Add(x => x.RotationType, RotationType.G05);
                // The default is read from the static AmpMultiplierDefault each time Flow is
                // built, so changing that field changes the default for every later read.
                flow.Add(x => x.AmpMultiplier, AmpMultiplierDefault);
                flow.Add(x => x.FreqRate, FreqRateType.Ten_kHz);
                flow.Add(x => x.PointsPerCycle, 7);
                flow.Add(x => x.OmRpmIs10, false);
                flow.Add(x => x.FixedCycleEnable, false);
                flow.Add(x => x.FixedCycleMacroNo, "");
                // The lists passed here are the ones held at the moment Flow is read, so replacing
                // a list afterwards leaves this Flow on the old object.
                flow.AddChildConfigList(TargetSpans, "TargetSpans");
                flow.AddChildConfigList(CodePrgSpans, "CodePrgSpans");

                flow.Add(x => x.TuneMacroNo, 100);
                flow.Add(x => x.AutoTuneMacroVarNo1ForEndTune, 901);
                flow.Add(x => x.AutoTuneMacroVarNo2ForEndWait, 902);
                flow.Add(x => x.AirSwingWidth, 0.1);
                flow.Add(x => x.MeasTriggerNNo, 30);
                return flow;
            }
        }

        /// <summary>
        /// 出力フォーマットで利用するすべてのプログラム番号とマクロ番号の書式チェックを行います。
        /// また対象物のデータに対して使用している番号を取得し、データ重複チェックを行います。(そのプログラム番号が既に存在するかどうか)
        /// </summary>
        public List<string> CheckErrs(OutFormatType type, ICutResult currentResult)
        {
            var errs = new List<string>();
            var codes = currentResult.PrgCodes[currentResult.TargetPathNo];

            if (type == OutFormatType.PointPrg)
            {

                // A single message covers any one of the three values being empty.
                if (SubProgramNo.IsNullOrEmpty() || SubEndFormat.IsNullOrEmpty() ||
                    SubCallFormat.IsNullOrEmpty())
                    errs.Add(ResStr(1));

                errs.AddRange(ContainsPrgNoCheck(SubProgramNo, ResStr(2), codes));
            }
            else if (type == OutFormatType.CustomMacro)
            {
                if (MacroNo.IsNullOrEmpty()) errs.Add(ResStr(3));

                if (FixedCycleEnable && FixedCycleMacroNo.IsNullOrEmpty()) errs.Add(ResStr(11));

                // The duplicate check compares plain strings: MacroNo "1000" and FixedCycleMacroNo
                // "1000" give a Distinct count of 1, below the list count of 2, so ResStr(4) is
                // added.
                var no = new List<string> { MacroNo };
                if (FixedCycleEnable) no.Add(FixedCycleMacroNo);

                var ct = no.Distinct().Count();
                if (ct < no.Count()) errs.Add(ResStr(4));

                errs.AddRange(ContainsPrgNoCheck(MacroNo, ResStr(12), codes));
                if (FixedCycleEnable)
                    errs.AddRange(ContainsPrgNoCheck(FixedCycleMacroNo, ResStr(13), codes));

                // Warns when G01 feed is combined with G07 rotation; the auto-tune branch reports
                // the same combination with its own message.
                if (IsFixedRotateModeCondition()) errs.Add(ResStr(14));
            }
            else if (type == OutFormatType.AutoTuneCustomMacro)
            {
                // The plain decimal text of TuneMacroNo is passed, for example "100".
                errs.AddRange(ContainsPrgNoCheck(TuneMacroNo.ToString(), ResStr(15), codes));

                if (AutoTuneMacroVarNo1ForEndTune == AutoTuneMacroVarNo2ForEndWait) errs.Add(ResStr(16));

                if (IsFixedRotateModeCondition()) errs.Add(ResStr(17));
            }

            return errs;
        }

        public PrgConditionErrs.ConfirmInfo GetConfirmInfo(OutFormatType type, PrgResult prgResult)
        {
            var r = new PrgConditionErrs.ConfirmInfo();

            if (type.Equals(OutFormatType.PointPrg))
            {
                if (prgResult.ChipFragPrgInfos.Count > 1)
                {
                    var startNo = SubProgramNo;
                    // The sub-programs are numbered consecutively from SubProgramNo: with "9998"
                    // and 3 infos the range ends at 10000, whose five digits set
                    // HasOverLimitPrgNumber. A single info adds no range.
                    var endNo = (SubProgramNo.ToInt() + prgResult.ChipFragPrgInfos.Count - 1).ToString();
                    r.ExtendPrgNumbers.Add((startNo, endNo));

                    r.HasOverLimitPrgNumber = r.ExtendPrgNumbers.Any(x => x.Item2.Length >= 5);
                }

                return r;
            }
            else if (type.Equals(OutFormatType.AutoTuneCustomMacro))
            {
                var p = new ChipFragAutoTuneProgressInfo();
                // Uses the spindle speed of the first modal entry to estimate the measuring time.
                p.ModalS = prgResult.ModalInfos.FirstOrDefault().S;
                p.FreqRate = prgResult.FreqRate;

                var measTime = p.GetMeasuringTimeMs();
                var limTime = ChipFragAutoTuneProgressInfo.MaxMeasTimeMs;
                var rotTime = p.CalcMainAxisRotateTimeMs();

                r.MeasTimeMs = measTime;
                // One minute is 60000 ms, so a 75000 ms measurement sets this flag.
                r.IsMeasTimeOverOneMinutes = measTime > 1.Minute().TotalMilliseconds;
                r.IsMeasTimeOverMaxServoViewer = measTime > limTime;

                r.MainAxisRotateTimeMs = rotTime;
                // Measuring time and spindle rotation time are checked against the same
                // MaxMeasTimeMs limit.
                r.IsRotateTimeOverMaxServoViewer = rotTime > limTime;
                return r;
            }
            // Any other format, including CustomMacro, gets an empty ConfirmInfo.
            return r;
        }

        /// <summary>
        /// Copies only program numbers, formats, PointsPerCycle, OmRpmIs10 and fixed-cycle
        /// settings; units, AmpMultiplier, spans and auto-tune values keep their own values.
        /// </summary>
        public void CopyDefaultData(PrgCondition cond)
        {
            SubProgramNo = cond.SubProgramNo;
            SubCallFormat = cond.SubCallFormat;
            SubEndFormat = cond.SubEndFormat;
            MacroNo = cond.MacroNo;
            PointsPerCycle = cond.PointsPerCycle;
            OmRpmIs10 = cond.OmRpmIs10;
            FixedCycleEnable = cond.FixedCycleEnable;
            FixedCycleMacroNo = cond.FixedCycleMacroNo;
        }

        /// <summary>
        /// マクロGコード用番号の取得
        /// </summary>
        public string GetMacroNoG1()
        {
            return MacroNo;
        }

        public CutResultTrendType GetMeasFTrendType()
            => FeedUnit.Equals(FeedUnitType.G01) ? CutResultTrendType.MF1 : CutResultTrendType.OMMU1;

        /// <summary>
        /// A Mitsubishi machine reuses the measured-F type; otherwise G01 maps to F1 and any other
        /// feed unit to OMMU2.
        /// </summary>
        public CutResultTrendType GetModalFTrendType(MachineInfo targetResultMc)
            => ChipFragmentSeqBase.IsMitsubishi(targetResultMc) ? GetMeasFTrendType() :
                FeedUnit.Equals(FeedUnitType.G01) ? CutResultTrendType.F1 : CutResultTrendType.OMMU2;

        /// <summary>
        /// Mitsubishi and OSP_T machines reuse the measured-S type; otherwise G07 maps to OMMU4 and
        /// any other rotation type to S1.
        /// </summary>
        public CutResultTrendType GetModalSTrendType(MachineInfo targetResultMc)
            => ChipFragmentSeqBase.IsMitsubishi(targetResultMc) || ChipFragmentSeqBase.IsOSP_T(targetResultMc) ? GetMeasSTrendType() :
                RotationType.Equals(RotationType.G07) ? CutResultTrendType.OMMU4 : CutResultTrendType.S1;

        public CutResultTrendType GetMeasSTrendType()
            => RotationType.Equals(RotationType.G07) ? CutResultTrendType.OMSU1 : CutResultTrendType.MS1;

        public void SetDefaultUnit(ChipFragmentSeqBase seq)
        {
            // The machine type comes from the sequence's current result.
            var isLathe = seq.CurrentResult.Mc.GetMtType().IsLathe();
            FeedUnit = isLathe ? FeedUnitType.G99 : FeedUnitType.G01;
            RotationType = isLathe ? RotationType.G07 : RotationType.G05;
        }

        public override void Validate()
        {
            // AmpMultiplier and PointsPerCycle are bounded with ToBetween using the range Min and
            // Max, while the other fields go through each range's ValidateValue.
            AmpMultiplier = AmpMultiplier.ToBetween(AmpMultiplierRange.Min, AmpMultiplierRange.Max);
            PointsPerCycle = PointsPerCycle.ToBetween(PointsPerCycleRange.Min, PointsPerCycleRange.Max);
            TuneMacroNo = TuneMacroNoRange.ValidateValue(TuneMacroNo);
            AutoTuneMacroVarNo1ForEndTune = AutoTuneMacroVarNoRange.ValidateValue(AutoTuneMacroVarNo1ForEndTune);
            AutoTuneMacroVarNo2ForEndWait = AutoTuneMacroVarNoRange.ValidateValue(AutoTuneMacroVarNo2ForEndWait);
            AirSwingWidth = AirSwingWidthRange.ValidateValue(AirSwingWidth);
            MeasTriggerNNo = MeasTriggerNNoRange.ValidateValue(MeasTriggerNNo);
        }

        /// <summary>Brings the values into their ranges before a program is made of them</summary>
        public void ResultValidate() => Validate();

        protected override bool ReadInner(IniBase ini)
            => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all)
            => Flow.Write(ini, all);

        /// <summary>
        /// The name is converted to a number; -1 or any negative value is a format error. Otherwise
        /// it is turned back into a name with PrgNoToStr, so the lookup in codes uses that form
        /// rather than the user's text.
        /// </summary>
        private List<string> ContainsPrgNoCheck(string prgNo, string errName, PathPrgCodes codes)
        {
            var errs = new List<string>();
            var no = McPrgFuncs.PrgNameToNo(prgNo);
            if (no.Equals(-1) || no < 0) errs.Add(string.Format(string.Format(ResStr(18), errName)));
            else
            {
                var nameStr = McPrgFuncs.PrgNoToStr(no);
                if (codes.ContainsPgName(nameStr)) errs.Add(string.Format(ResStr(10), errName));
            }

            return errs;
        }

        public static double AmpMultiplierDefault = 0.8;

        // 回転モード固定の場合のJCV-ALL誤動作警告
        private bool IsFixedRotateModeCondition() => FeedUnit == FeedUnitType.G01 && RotationType == RotationType.G07;

        private static string ResStr(int no)
        {
            // Messages are looked up by this class's name and a message number.
            return Program.ResStr.Get(nameof(PrgCondition), no);
        }
    }
}

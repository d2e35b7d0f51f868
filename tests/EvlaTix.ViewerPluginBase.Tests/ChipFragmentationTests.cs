using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.KMVL.ChipFragmentationPrgs.Seqs;
using GalleVio.ChipFragmentationPrgs;
using Moq;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>The chip fragmentation programs of EvlaTix.KMVL: a recorded cut and a condition in, the changed programs and the macro out</summary>
    [Collection("Viewer")]
    public class ChipFragmentationTests : IDisposable
    {
        /// <summary>The application sequence as the chip fragmentation plug-in derives it (its first page is not needed here)</summary>
        class Seq : ChipFragmentAppSeq
        {
            public Seq() : base(new ChipFragmentConfig()) { }
            public override StepCtrlBase GetNextPageAfterSelectMc(ProcessSearchConfig searchConfig) => null;
        }

        internal static readonly DateTime T0 = new DateTime(2026, 1, 5, 8, 0, 0);

        public ChipFragmentationTests()
        {
            var viewer = new Mock<IViewer>();
            viewer.Setup(x => x.ConfigGraphItem()).Returns(new List<CutResultGraphDisplayItem>());
            viewer.Setup(x => x.Service).Returns(new Mock<Ralvero.Valvario.KMC.Plugin.IWebService>().Object);
            KMVL.Program.Viewer = viewer.Object;
        }

        public void Dispose() => KMVL.Program.Viewer = null;

        /// <summary>A 10 s cut of a FANUC machining centre (samples every 100 ms) whose block 2 of O0001 feeds X to 50 at F200 S600</summary>
        internal static CutResult RecordedCut(MachineInfo mc)
        {
            var cut = new CutResult(mc) { BeginDate = T0, EndDate = T0.AddSeconds(10), TrendInterval = 100 };
            var path = new PathResult { Cut = cut };
            cut.PathResults.Add(path);
            cut.PrgCodes.Add(new PathPrgCodes
            {
                ["O0001"] = new McPrgCode(new List<string> { "O0001", "G90 G54 G00 X0. Y0.", "G01 X50. F200 S600", "M30" }),
            });
            var n = 101;
            void Trend(CutResultTrendType type, Func<int, double> value) => path.ListTrends[new CutResultTrendInfo(type)] = Enumerable.Range(0, n).Select(value).ToList();
            Trend(CutResultTrendType.Modal_F_MPM, i => 200);
            Trend(CutResultTrendType.Modal_S_RPM, i => 600);
            Trend(CutResultTrendType.Rpm, i => 600);
            Trend(CutResultTrendType.SpindleSpeed, i => 600);
            Trend(CutResultTrendType.XPos, i => i / 2.0);
            path.ListValueTrends[CutResultTrendType.ModalF] = Enumerable.Range(0, n).Select(i => new List<float> { 1, 90 }).ToList();
            path.ListValueTrends[CutResultTrendType.GModal_10_4] = Enumerable.Range(0, n).Select(i => new List<float> { 1, 90 }).ToList();
            return cut;
        }

        [Fact]
        public void A_custom_macro_condition_replaces_the_spans_block_by_the_macro_call_and_writes_the_macro()
        {
            var span = new PrgSpan { PrgName = "O0001", BlockNo = 2, BeginDate = T0.AddSeconds(1), EndDate = T0.AddSeconds(5) };
            var condition = new ChipFragmentCondition
            {
                McInfo = new MachineInfo { McId = "mc-1", FocusType = nameof(MtType.Machining) },
                PrgCondition = new PrgCondition
                {
                    MacroNo = "9000",
                    FeedUnit = FeedUnitType.PerMin,
                    RotationType = RotationType.Rpm,
                    AmpMultiplier = 0.8,
                    FreqRate = FreqRateType.V1_5,
                    PointsPerCycle = 7,
                    TargetSpans = { span },
                    CodePrgSpans = { span },
                },
            };
            var seq = new Seq { OpenConfig = condition, OutFormat = OutFormatType.CustomMacro };
            seq.SetCutResult(condition.McInfo, RecordedCut(condition.McInfo));
            var conds = new List<PrgCondition> { condition.PrgCondition };

            Assert.True(seq.CheckCondition(conds));
            Assert.Equal(new[] { span }, condition.PrgCondition.ValidSpans);
            seq.CalcResult(conds);
            var output = seq.GetOutputData();

            var changed = output["O0001"];
            Assert.Equal("G65P9000X50.F200.S600.I1.5K0.8Q7.(SELSAREN-MICS BEFORE G01 X50. F200 S600)", changed[2]);
            Assert.Equal(new[] { "O0001", "G90 G54 G00 X0. Y0.", "M30" }, new[] { changed[0], changed[1], changed[3] });
            // The untouched program is kept beside it, and the macro the call names is written from its template
            Assert.Equal(new[] { "O0001", "G90 G54 G00 X0. Y0.", "G01 X50. F200 S600", "M30" }, output["O0001_ORG"]);
            Assert.Equal("O9000(SEIKAISE CHIP FRAG MACRO)", output["O9000"][1]);
        }

        [Fact]
        public void A_sub_program_condition_calls_a_generated_program_that_oscillates_to_the_blocks_end_point()
        {
            var mc = new MachineInfo { McId = "mc-1", FocusType = nameof(MtType.Machining) };
            var span = new PrgSpan { PrgName = "O0001", BlockNo = 2, BeginDate = T0.AddSeconds(1), EndDate = T0.AddSeconds(5) };
            var cond = new PrgCondition
            {
                SubProgramNo = "9000", SubCallFormat = "M98P", SubEndFormat = "M99",
                AmpMultiplier = 0.8, FreqRate = FreqRateType.V1_5, PointsPerCycle = 7,
                TargetSpans = { span }, CodePrgSpans = { span },
            };
            var seq = new Seq { OutFormat = OutFormatType.PointPrg };
            seq.SetCutResult(mc, RecordedCut(mc));
            var conds = new List<PrgCondition> { cond };

            Assert.True(seq.CheckCondition(conds));
            seq.CalcResult(conds);
            var output = seq.GetOutputData();

            Assert.Equal("M98P9000(SELSAREN-MICS.BEFORE.G01 X50. F200 S600)", output["O0001"][2]);
            var sub = output["O9000"];
            Assert.Equal(new[] { "%", "O9000" }, sub.Take(2));
            Assert.Equal(new[] { "M99", "%" }, sub.Skip(sub.Count - 2));
            // The moves go forward and back along X (the oscillation) and end at the block's end point
            var xs = sub.Where(x => x.StartsWith("G01X")).Select(x => double.Parse(x.Substring(4, x.IndexOf('F') - 4), System.Globalization.CultureInfo.InvariantCulture)).ToList();
            Assert.True(xs.Count > 7);
            Assert.Contains(xs.Skip(1).Zip(xs, (b, a) => b - a), d => d < 0);
            Assert.Equal(50, xs.Last(), 3);
        }
    }
}

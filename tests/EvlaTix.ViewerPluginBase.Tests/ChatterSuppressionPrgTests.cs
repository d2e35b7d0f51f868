using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using EvlaTix.ChatterSuppressionPrgPlugin;
using EvlaTix.ChatterSuppressionPrgPlugin.Ctrls;
using EvlaTix.ChatterSuppressionPrgPlugin.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMVL;
using EvlaTix.KMVL.Ctrls;
using OutFormatType = EvlaTix.KMVL.ChipFragmentationPrgs.OutFormatType;
using GalleVio;
using GalleVio.ChipFragmentationPrgs;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The chatter suppression program (part 054) against the stand-in server's cut of mc-001 2026/09/21 09:00 (O5000:
    /// block 2 "G01 X60. F600 S1000" from 1 s to 7 s, block 3 "G01 X40. Z-30. F0.2 S800" from 7 s to 9 s). Its MainForm
    /// holds the WPF step labels in an ElementHost, which Mono cannot load: the wizard's steps are followed through
    /// MainSeq as its pages call it (SetConditionsPage.GoForward, ResultCtrl's output).
    /// </summary>
    [Collection("Viewer")]
    public class ChatterSuppressionPrgTests : PluginJobTest
    {
        static readonly DateTime Cut = new DateTime(2026, 9, 21, 9, 0, 0);
        readonly string DocDir;

        public ChatterSuppressionPrgTests()
        {
            DocDir = Directory.CreateDirectory(Path.Combine(DataDir, "doc")).FullName;
            Viewer.Setup(x => x.DocPath).Returns(DocDir);
            Viewer.Setup(x => x.ConfigGraphItem()).Returns(new List<CutResultGraphDisplayItem>());
            Viewer.Setup(x => x.ServerInfo).Returns(new ServerInfo { AccessableMcExists = true });
            Viewer.Setup(x => x.DisableAppMenuIds).Returns(new List<string>().AsReadOnly());
            Viewer.Setup(x => x.GetMachineInfos(false, false, false, false, false)).Returns(() => new MachineInfos(new[] { Mc() }));
        }

        static MachineInfo Mc() => new MachineInfo { McId = "mc-001", FocusType = nameof(MtType.Machining) };

        /// <summary>The hook's sequence (ViewerPlugin.ShowChatterSuppressionForm) with the cut's block picked</summary>
        static MainSeq Opened(int blockNo)
        {
            var seq = new MainSeq();
            seq.InitFromOpenConfig(new ChatterSuppressionOpenConfig { McId = "mc-001", ProcessBeginDate = Cut });
            var span = seq.CurrentResult.TargetPathResult.PrgSpans.Single(x => x.BlockNo == blockNo);
            seq.OpenConfig.TargetSpans.Add(span);
            return seq;
        }

        /// <summary>The condition step's conditions as ConditionCtrl sets them (the picked and the code's spans)</summary>
        static PrgCondition Condition(MainSeq seq, FeedUnitType unit) => new PrgCondition
        {
            SubProgramNo = "9000", FeedUnit = unit, FluctuationRate = 10, FluctuationCycle = 1, PointsPerCycleType = PointsPerCycleType.Pt8,
            TargetSpans = seq.OpenConfig.TargetSpans.ToList(), CodePrgSpans = seq.OpenConfig.TargetSpans.ToList(),
        };

        /// <summary>SetConditionsPage.GoForward, then the result step's «Output NC» (MainSeq.OutputResult)</summary>
        List<string> Write(MainSeq seq, PrgCondition cond)
        {
            var conds = new List<PrgCondition> { cond };
            Assert.True(seq.CheckCondition(conds));
            seq.CalcResult(conds);
            Assert.True(seq.ConfirmCondition(conds));
            Assert.True(seq.OutputResult(seq.OutputDirectory));
            return File.ReadAllLines(Path.Combine(DocDir, "O9000.txt")).ToList();
        }

        [Fact]
        public void The_viewer_loads_the_plugin_whose_menu_item_starts_at_the_machine_step_which_finds_the_process()
        {
            var dir = Directory.CreateDirectory(Path.Combine(DataDir, "plugins")).FullName;
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EvlaTix.ChatterSuppressionPrgPlugin.dll"), Path.Combine(dir, "EvlaTix.ChatterSuppressionPrgPlugin.dll"));
            var mng = new Ralvero.Common.Data.PluginMng();
            mng.Init(dir, "Viewer");
            var item = Assert.Single(Assert.IsAssignableFrom<ViewerPluginBase>(Assert.Single(mng.Plugins)).GetMenuItems());
            mng.Term();
            Assert.Equal((ViewerPlugin.MenuId, "Chatter suppression program"), (item.MenuId, item.Text));

            // The menu's ShowForm: MainForm(new MainSeq()), whose first page searches the machine's processes
            var seq = new MainSeq();
            using (var page = seq.GetFirstPage())
                Assert.IsType<McProcessSelectPage>(page);
            var start = Assert.Single(seq.SearchProcessStart(new ProcessSearchConfig { McInfo = Mc(), StartDate = new DateTime(2026, 9, 1), EndDate = new DateTime(2026, 9, 30) }));
            Assert.Equal(Cut, start.StartDate);
        }

        /// <summary>The cut result screen's menu hands the cut's machine, begin and picked blocks (CutResultForm.tsmChatterSuppressionPrg_Click)</summary>
        [Fact]
        public void The_hook_reads_the_cut_from_the_server_and_starts_at_the_condition_step()
        {
            var seq = Opened(2);
            using (var page = seq.GetFirstPage())
                Assert.IsType<SetConditionsPage>(page);
            Assert.Equal(("Chatter", OutFormatType.PointPrg), (seq.TargetProcessStr, seq.OutFormat));

            var ex = Assert.ThrowsAny<Exception>(() => new MainSeq().InitFromOpenConfig(new ChatterSuppressionOpenConfig()));
            Assert.Contains("not enabled", ex.Message);
        }

        /// <summary>
        /// Machining (mm/min): 600 mm/min is 10 mm/s, a step of period/points = 1/8 s moves 1.25 mm; S follows
        /// 1000 + 100/90 × (acos(−sin(2π t)) in degrees − 90): 1000, 1050, 1100, 1050, 1000, 950, 900, 950, …; the last
        /// block ends at X60. with S1000, and block 2 of O5000 calls the sub program
        /// </summary>
        [Fact]
        public void A_machining_block_gives_a_sub_program_whose_spindle_speed_follows_the_wave()
        {
            var prg = Write(Opened(2), Condition(Opened(2), FeedUnitType.PerMin));
            var blocks = prg.Where(x => x.StartsWith("G01")).ToList();
            Assert.Equal(new[] { "G01X1.25S1000F600.0", "G01X2.5S1050F600.0", "G01X3.75S1100F600.0", "G01X5.S1050F600.0", "G01X6.25S1000F600.0", "G01X7.5S950F600.0", "G01X8.75S900F600.0", "G01X10.S950F600.0" }, blocks.Take(8));
            Assert.Equal(("G01X60.S1000F600.0", 48), (blocks.Last(), blocks.Count));
            Assert.Equal(new[] { "%", "O9000" }, prg.Take(2));
            Assert.Equal(new[] { "M99", "%" }, prg.Skip(prg.Count - 2));
            Assert.StartsWith("M98P9000(KOM-MICS.BEFORE.G01 X60. F600 S1000)", File.ReadAllLines(Path.Combine(DocDir, "O5000.txt"))[2]);
            Assert.Equal("G01 X60. F600 S1000", File.ReadAllLines(Path.Combine(DocDir, "O5000_ORG.txt"))[2]);
        }

        /// <summary>Turning (mm/rev): the tool moves along X and Z together, S waves around 800 and the last block ends at X40. Z-30. with S800</summary>
        [Fact]
        public void A_turning_block_gives_a_sub_program_moving_x_and_z_with_the_wave()
        {
            var seq = Opened(3);
            var blocks = Write(seq, Condition(seq, FeedUnitType.PerRev)).Where(x => x.StartsWith("G01")).ToList();
            Assert.Equal("G01X40.Z-30.S800F0.2", blocks.Last());
            var speeds = blocks.Select(x => int.Parse(x.Split('S')[1].Split('F')[0])).ToList();
            Assert.Equal(new[] { 800, 840, 880, 840, 800, 760, 720, 760 }, speeds.Take(8));
            Assert.True(seq.PrgResults[0].IsLatch);
        }

        [Fact]
        public void Conditions_without_a_picked_block_give_their_message()
        {
            var seq = Opened(2);
            var cond = Condition(seq, FeedUnitType.PerMin);
            cond.TargetSpans.Clear();
            string message = null;
            Play(() => Assert.False(seq.CheckCondition(new List<PrgCondition> { cond })), (Is<ErrInfoFrm>(), f => { message = Named<System.Windows.Forms.RichTextBox>(f, "txtMsg").Text; f.Close(); }));
            Assert.Contains("Pick the target blocks", message);
        }

        /// <summary>Block 2 of the cut's program also turns the A axis: the check says that machining moves an axis other than X, Y and Z</summary>
        [Fact]
        public void A_machining_block_that_also_moves_the_a_axis_gives_its_message()
        {
            var prgFile = Path.Combine(DataDir, "files", "CutResults", "mc-001", "20260921", "20260921_090000", "Prg", "0_O5000.txt");
            File.WriteAllText(prgFile, File.ReadAllText(prgFile).Replace("G01 X60. F600 S1000", "G01 X60. A30. F600 S1000"));
            Viewer.Setup(x => x.Cache).Returns(new FileCache(Path.Combine(DataDir, "cache"), Service));
            var seq = Opened(2);
            string message = null;
            Play(() => Assert.False(seq.CheckCondition(new List<PrgCondition> { Condition(seq, FeedUnitType.PerMin) })), (Is<ErrInfoFrm>(), f => { message = Named<System.Windows.Forms.RichTextBox>(f, "txtMsg").Text; f.Close(); }));
            Assert.Contains("Machining moves axes other than X, Y and Z at a time.", message);
        }

        /// <summary>The cut's M30 ran for 50 ms between two samples (100 ms apart): picked, it has no data, and the check says so</summary>
        [Fact]
        public void A_block_run_between_two_samples_gives_the_no_data_message()
        {
            var ini = Path.Combine(DataDir, "files", "CutResults", "mc-001", "20260921", "20260921_090000", "General.ini");
            File.WriteAllText(ini, File.ReadAllText(ini).Replace("BeginDate=2026/09/21 09:00:09\nEndDate=2026/09/21 09:00:10\nBlockNo=4",
                "BeginDate=2026/09/21 09:00:09.930\nEndDate=2026/09/21 09:00:09.980\nBlockNo=4"));
            // (the viewer's own cache, not the copy of the sample cut other tests left in the shared one)
            Viewer.Setup(x => x.Cache).Returns(new FileCache(Path.Combine(DataDir, "cache"), Service));
            var seq = Opened(4);
            string message = null;
            Play(() => Assert.False(seq.CheckCondition(new List<PrgCondition> { Condition(seq, FeedUnitType.PerMin) })), (Is<ErrInfoFrm>(), f => { message = Named<System.Windows.Forms.RichTextBox>(f, "txtMsg").Text; f.Close(); }));
            Assert.Contains("There is no data to machine.", message);
        }
    }
}

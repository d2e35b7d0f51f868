using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.ChipFragParamAutoTunePlugin;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using GalleVio;
using GalleVio.ChipFragmentationPrgs;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The chip fragmentation auto-tune (033): the wizard's tune step as ChipFragAutoTuneSeq runs it against the
    /// stand-in server (start, progress, abort, retry, result), and the plug-in's hook opening the wizard
    /// </summary>
    [Collection("Viewer")]
    public class ChipFragAutoTuneTests : PluginJobTest
    {
        static readonly DateTime T0 = ChipFragmentationTests.T0;

        // mc-001 wrote its operation state a minute ago, so the tune starts without its offline warning
        public ChipFragAutoTuneTests() : base(dir =>
        {
            var path = Path.Combine(dir, "machines.csv");
            var now = DateTime.UtcNow.AddMinutes(-1).ToString("yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture);
            File.WriteAllLines(path, File.ReadAllLines(path).Select(x => x.StartsWith("mc-001,") ? x.Replace("2025/03/10 12:00:00", now) : x));
        })
        {
            Viewer.Setup(x => x.ConfigGraphItem()).Returns(new List<CutResultGraphDisplayItem>());
            Viewer.Setup(x => x.Config).Returns(new Moq.Mock<EvlaTix.KMLib.Plugin.IViewerConfig>().Object);
        }

        ChipFragAutoTuneSeq Seq;

        public override void Dispose()
        {
            Seq?.Term();
            base.Dispose();
        }

        /// <summary>The tune's sequence after its condition step: O0001 block 2 feeds X to 50, tuned by macro 12</summary>
        ChipFragAutoTuneSeq CalculatedSeq()
        {
            var mc = new MachineInfo { McId = "mc-001", FocusType = nameof(MtType.Machining), FanucCustomMacroEnabled = true };
            var span = new PrgSpan { PrgName = "O0001", BlockNo = 2, BeginDate = T0.AddSeconds(1), EndDate = T0.AddSeconds(5) };
            var cond = new PrgCondition
            {
                FeedUnit = FeedUnitType.PerMin, RotationType = RotationType.Rpm, FreqRate = FreqRateType.V1_5, PointsPerCycle = 7,
                TuneMacroNo = 12, AutoTuneMacroVarNo1ForEndTune = 600, AutoTuneMacroVarNo2ForEndWait = 601, AirSwingWidth = 0.05,
                TargetSpans = { span }, CodePrgSpans = { span },
            };
            Seq = new ChipFragAutoTuneSeq { OutFormat = OutFormatType.AutoTuneCustomMacro };
            Seq.SetCutResult(mc, ChipFragmentationTests.RecordedCut(mc));
            var conds = new List<PrgCondition> { cond };
            Assert.True(Seq.CheckCondition(conds));
            Seq.CalcResult(conds);
            Seq.InitTuneProgress();
            return Seq;
        }

        /// <summary>Changes the run's row in the server's data, as the machine's progress does</summary>
        void ServerMoves(string id, string state, string more = "")
        {
            var path = Path.Combine(DataDir, "chip_frag_auto_tunes.csv");
            File.WriteAllLines(path, File.ReadAllLines(path).Select(x => x.Contains("," + id + ",")
                ? string.Join(",", x.Split(',').Select((c, i) => i == 4 ? state : c).Take(15)) + more : x));
        }

        /// <summary>Waits for the sequence's 2 s poll to bring the state</summary>
        static ChipFragAutoTuneProgressInfo Polled(ChipFragAutoTuneSeq seq, ChipFragAutoTuneState state)
        {
            var until = DateTime.Now.AddSeconds(5);
            while (seq.CloneTuneProgress().State != state && DateTime.Now < until) Thread.Sleep(50);
            return seq.CloneTuneProgress();
        }

        [Fact]
        public void A_started_tune_is_stored_on_the_server_its_progress_polled_and_an_abort_stops_it_there()
        {
            var seq = CalculatedSeq();
            Assert.Equal(ChipFragAutoTuneState.Ready, seq.CloneTuneProgress().State);

            seq.StartTune();
            var started = seq.CloneTuneProgress();
            Assert.Equal(ChipFragAutoTuneState.StartWaiting, started.State);
            var stored = Service.GetChipFragAutoTuneProgressInfo(started.Id);
            Assert.Equal(("mc-001", T0, 0.05), (stored.McId, stored.ProcessBeginDate, stored.TargetAirSwingWidth));

            ServerMoves(started.Id, "Measuring", ",0.03,0.05,");
            Assert.Equal(0.03, Polled(seq, ChipFragAutoTuneState.Measuring).CurrentAirSwingWidth);

            seq.AbortTune();
            Assert.Equal(ChipFragAutoTuneState.Abort, seq.CloneTuneProgress().State);
            Assert.Equal(ChipFragAutoTuneState.Abort, Service.GetChipFragAutoTuneProgressInfo(started.Id).State);
        }

        [Fact]
        public void A_failed_tune_is_retried_on_the_server_from_waiting_with_its_error_cleared()
        {
            var seq = CalculatedSeq();
            seq.StartTune();
            var id = seq.CloneTuneProgress().Id;
            ServerMoves(id, "Error", ",0,0.05,servo viewer not started");
            Assert.Equal("servo viewer not started", Polled(seq, ChipFragAutoTuneState.Error).ErrorContents);

            seq.RetryTune();
            var retried = Service.GetChipFragAutoTuneProgressInfo(id);
            Assert.Equal(ChipFragAutoTuneState.StartWaiting, retried.State);
            Assert.Equal("", retried.ErrorContents);
            Assert.Equal(ChipFragAutoTuneState.StartWaiting, seq.CloneTuneProgress().State);
        }

        [Fact]
        public void The_tune_program_calls_the_tune_macro_which_starts_from_the_initial_amplitude_until_the_server_ends_it()
        {
            var output = CalculatedSeq().GetOutputData();

            Assert.StartsWith("G65P12X50.F200", output["O0001"][2]);
            var macro = output["O0012"];
            Assert.Equal("O0012", macro[1]);
            Assert.Contains("#600=0", macro);
            Assert.Contains("IF[#6EQ#0]THEN#6=0.80", macro);
            Assert.True(macro.IndexOf("WHILE[#600EQ0]DO2") < macro.IndexOf("#601=1"));
        }

        [Fact]
        public void A_machine_in_edit_mode_is_refused_before_the_server_is_asked()
        {
            var seq = CalculatedSeq();
            var path = Path.Combine(DataDir, "mc_states.csv");
            File.WriteAllLines(path, File.ReadAllLines(path).Select(x => x.StartsWith("mc-001,") ? x.Replace(",Cut,", ",Edit,") : x));

            var ex = Record.Exception(() => seq.StartTune());

            Assert.Contains("edit mode", ex?.Message);
            Assert.Equal(ChipFragAutoTuneState.Ready, seq.CloneTuneProgress().State);
        }

        [Fact]
        public void The_viewers_hook_opens_the_wizard_on_its_machine_step()
        {
            Form opened = null;
            Viewer.Setup(x => x.AddChildForm(Moq.It.IsAny<Form>())).Callback<Form>(f => opened = f);
            Viewer.Setup(x => x.DisableAppMenuIds).Returns(new List<string>().AsReadOnly());
            var plugin = new ViewerPlugin();
            Assert.True(plugin.ChipFragAutoTuneMenuEnabled);

            plugin.ShowChipFragAutoTuneFormWithConfig(null);
            using (var form = Assert.IsType<EvlaTix.ChipFragParamAutoTunePlugin.Forms.ChipFragAutoTuneForm>(opened))
            {
                form.Show();
                Application.DoEvents();
                Assert.IsType<EvlaTix.KMVL.ChipFragmentationPrgs.Ctrls.McSelectCtrlForChip>(Named<Control>(form, "navigationFrame").Controls.Cast<Control>().Last());
                form.Close();
            }
        }
    }
}

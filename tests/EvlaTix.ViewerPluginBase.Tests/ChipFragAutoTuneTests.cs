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

        /// <summary>
        /// The wizard opened from its menu item on its machine step, mc-001 picked and its processes of October 2026 searched
        /// (the sample's cut of 2026/10/20 08:00)
        /// </summary>
        (EvlaTix.ChipFragParamAutoTunePlugin.Forms.ChipFragAutoTuneForm form, Control mcStep) OpenedFromMenuOnMcOnesProcesses()
        {
            EvlaTix.ChipFragParamAutoTunePlugin.Forms.ChipFragAutoTuneForm form = null;
            Viewer.Setup(x => x.AddChildForm(Moq.It.IsAny<Form>())).Callback<Form>(f => { form = (EvlaTix.ChipFragParamAutoTunePlugin.Forms.ChipFragAutoTuneForm)f; f.Size = new System.Drawing.Size(1000, 760); f.Show(); });
            Viewer.Setup(x => x.DisableAppMenuIds).Returns(new List<string>().AsReadOnly());
            Viewer.Setup(x => x.ServerInfo).Returns(new ServerInfo { AccessableMcExists = true });
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            Viewer.Setup(x => x.DbManager.GetMcList(false, true, false, false)).Returns(() => Service.GetMcInfos(false, true, false, false).ToMachineInfos());
            new ViewerPlugin().GetMenuItems().Single().Action();
            Application.DoEvents();
            var mcStep = Find<EvlaTix.KMVL.ChipFragmentationPrgs.Ctrls.McSelectCtrlForChip>(form).Single();
            Play(() => Click(mcStep, "btnSelectMc"), (Is<EvlaTix.KMLib.Forms.McSelectForm>(), f =>
            {
                ((EvlaTix.KMLib.Forms.McSelectForm)f).View.SetSelectedValues(Service.GetMcInfos(false, true, false, false).ToMachineInfos().Where(x => x.McId == "mc-001"));
                Find<Button>(f).First(x => x.Text == "OK").PerformClick();
            }));
            Named<DateTimePicker>(mcStep, "dtpStart").Value = new DateTime(2026, 10, 1);
            Named<DateTimePicker>(mcStep, "dtpEnd").Value = new DateTime(2026, 10, 31);
            mcStep.ValidateChildren();
            Click(mcStep, "btnSearchProcessList");
            Application.DoEvents();
            return (form, mcStep);
        }

        [Fact]
        public void The_machine_steps_process_list_is_painted_with_its_processes()
        {
            var (form, mcStep) = OpenedFromMenuOnMcOnesProcesses();
            using (form)
            {
                var grid = Named<DataGridView>(mcStep, "dgvProcessList");
                grid.Refresh();
                // the row's cells as the screen shows them: the part name's has dark text pixels on its light background
                var cell = grid.GetCellDisplayRectangle(grid.Columns["clmPartsName"].Index, 0, false);
                using (var shown = new System.Drawing.Bitmap(cell.Width, cell.Height))
                {
                    using (var g = System.Drawing.Graphics.FromImage(shown)) g.CopyFromScreen(grid.PointToScreen(cell.Location), System.Drawing.Point.Empty, cell.Size);
                    Assert.Equal("Rail", grid.Rows[0].Cells["clmPartsName"].Value);
                    Assert.Contains(Enumerable.Range(2, cell.Height - 4), y => Enumerable.Range(2, cell.Width - 4).Any(x => shown.GetPixel(x, y).GetBrightness() < 0.4f));
                }
                form.Close();
            }
        }

        [Fact]
        public void From_the_menu_a_process_and_a_condition_picked_give_the_result_and_a_tune_started_on_the_server()
        {
            var (form, mcStep) = OpenedFromMenuOnMcOnesProcesses();
            var messages = new List<string>();
            using (form)
            using (var answer = new System.Windows.Forms.Timer { Interval = 200 })
            {
                // the message boxes on the way are answered with their first button (OK)
                answer.Tick += (s, e) => { foreach (var box in Application.OpenForms.OfType<Ralvero.Common.UI.IMsgBoxForm>().ToList()) { messages.Add(MessageOf((Form)box)); box.ClickFirstButton(); } };
                answer.Start();
                var frame = Named<Ralvero.Common.UI.NavigationFrame>(form, "navigationFrame");
                Control Page() => frame.CurrentPage;
                void Next()
                {
                    var page = Page();
                    Click(form, "btnNext");
                    var until = DateTime.Now.AddSeconds(20);
                    while (Page() == page && DateTime.Now < until) { Application.DoEvents(); Thread.Sleep(20); }
                    Assert.True(Page() != page, string.Join(" / ", messages));
                }
                Named<DataGridView>(mcStep, "dgvProcessList").Rows[0].Selected = true;
                Next();
                var condStep = Assert.IsType<EvlaTix.ChipFragParamAutoTunePlugin.Ctrls.SetConditionCtrl>(Page());
                // the user picks block 2 (G01 X50. F200) on the cut's program and sets the tune's condition in its grid
                Named<EvlaTix.KMVL.Ctrls.PrgSpanSelectCtrl>(condStep, "spanSelect").SelectTargetSpan(form.Seq.CurrentResult.TargetPathResult.PrgSpans[1]);
                var cond = condStep.Condition;
                (cond.FeedUnit, cond.RotationType, cond.FreqRate, cond.PointsPerCycle, cond.TuneMacroNo, cond.AutoTuneMacroVarNo1ForEndTune, cond.AutoTuneMacroVarNo2ForEndWait, cond.AirSwingWidth)
                    = (FeedUnitType.PerMin, RotationType.Rpm, FreqRateType.V1_5, 7, 12, 600, 601, 0.05);
                Next();
                Assert.IsType<EvlaTix.ChipFragParamAutoTunePlugin.Ctrls.ResultCtrl>(Page());
                Next();
                Next();
                var tuneStep = Assert.IsType<EvlaTix.ChipFragParamAutoTunePlugin.Ctrls.AutoTuneExecuteCtrl>(Page());
                Click(tuneStep, "btnStart");
                Application.DoEvents();
                var started = form.Seq.CloneTuneProgress();
                Assert.Equal(ChipFragAutoTuneState.StartWaiting, started.State);
                Assert.Equal(("mc-001", 0.05), (Service.GetChipFragAutoTuneProgressInfo(started.Id).McId, Service.GetChipFragAutoTuneProgressInfo(started.Id).TargetAirSwingWidth));
                Seq = form.Seq;
                Seq.AbortTune();
                form.Close();
            }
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

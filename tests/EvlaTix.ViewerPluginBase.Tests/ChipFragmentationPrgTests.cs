using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.ChipFragmentationPrgPlugin;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.KMVL.ChipFragmentationPrgs.Ctrls;
using EvlaTix.KMVL.ChipFragmentationPrgs.Seqs;
using GalleVio;
using GalleVio.ChipFragmentationPrgs;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The chip fragmentation program (part 034) against the stand-in server's cut of mc-001 2026/10/20 08:00 (O4000,
    /// block 2 "G01 X50. F200 S600" from 1 s to 9 s). Its ChipFragmentationForm holds the WPF step labels in an
    /// ElementHost, which Mono cannot load: the wizard's pages are shown in a navigation frame that hands them the
    /// sequence as the form's Navigating handler does.
    /// </summary>
    [Collection("Viewer")]
    public class ChipFragmentationPrgTests : PluginJobTest
    {
        static readonly DateTime Cut = new DateTime(2026, 10, 20, 8, 0, 0);
        readonly string DocDir;
        readonly List<string> Disabled = new List<string>();
        Form Host;

        public ChipFragmentationPrgTests()
        {
            DocDir = Directory.CreateDirectory(Path.Combine(DataDir, "doc")).FullName;
            Viewer.Setup(x => x.DocPath).Returns(DocDir);
            Viewer.Setup(x => x.ConfigGraphItem()).Returns(new List<CutResultGraphDisplayItem>());
            Viewer.Setup(x => x.Config).Returns(new Moq.Mock<EvlaTix.KMLib.Plugin.IViewerConfig>().Object);
            Viewer.Setup(x => x.ServerInfo).Returns(new ServerInfo { AccessableMcExists = true });
            Viewer.Setup(x => x.DisableAppMenuIds).Returns(() => Disabled.AsReadOnly());
        }

        public override void Dispose()
        {
            Host?.Dispose();
            base.Dispose();
        }

        static MachineInfo Mc(bool customMacro = true) => new MachineInfo { McId = "mc-001", FocusType = nameof(MtType.Machining), FanucCustomMacroEnabled = customMacro };

        /// <summary>Shows the sequence's first page as ChipFragmentationForm_Load does, in a frame of its own</summary>
        NavigationFrame Open(ChipFragmentSeq seq)
        {
            Host = new Form { Width = 1000, Height = 700 };
            var frame = new NavigationFrame { Dock = DockStyle.Fill };
            frame.Navigating += (s, e) => (e.Page as StepCtrlBase)?.OnNavigating(seq);
            Host.Controls.Add(frame);
            Host.Show();
            frame.Navigate(seq.GetFirstPage());
            Application.DoEvents();
            return frame;
        }

        static T Page<T>(NavigationFrame frame) where T : StepCtrlBase => Assert.IsType<T>(frame.CurrentPage);

        [Fact]
        public void The_viewer_loads_the_plugin_and_lists_its_menu_item_which_starts_the_wizard_at_the_machine_step()
        {
            var dir = Directory.CreateDirectory(Path.Combine(DataDir, "plugins")).FullName;
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EvlaTix.ChipFragmentationPrgPlugin.dll"), Path.Combine(dir, "EvlaTix.ChipFragmentationPrgPlugin.dll"));
            var mng = new Ralvero.Common.Data.PluginMng();
            mng.Init(dir, "Viewer");
            var item = Assert.Single(Assert.IsAssignableFrom<ViewerPluginBase>(Assert.Single(mng.Plugins)).GetMenuItems());
            mng.Term();
            Assert.Equal((ViewerPlugin.MenuId, "Chip fragmentation program"), (item.MenuId, item.Text));

            // The menu's ShowForm: ChipFragmentSeq.ShowForm(Config) with no condition
            Page<McSelectCtrlForChip>(Open(new ChipFragmentSeq(ViewerPlugin.Config)));
        }

        [Fact]
        public void The_menu_is_enabled_for_the_viewer_until_it_is_among_the_disabled_menus()
        {
            var plugin = new ViewerPlugin();
            Assert.True(plugin.ChipFragmentMenuEnabled);
            Disabled.Add(ViewerPlugin.MenuId);
            Assert.False(plugin.ChipFragmentMenuEnabled);
        }

        /// <summary>The cut result screen's menu hands the cut's machine and begin (CutResultForm.tsmChipFragPrg_Click)</summary>
        [Fact]
        public void The_hook_reads_the_cut_from_the_server_and_starts_at_the_format_step_or_without_custom_macros_at_the_condition_step()
        {
            ChipFragmentSeq Seq(MachineInfo mc) => new ChipFragmentSeq(ViewerPlugin.Config) { OpenConfig = new ChipFragmentCondition { McInfo = mc, ProcessBeginDate = Cut } };

            var seq = Seq(Mc());
            Page<SelectOutFormatCtrl>(Open(seq));
            Assert.Equal(("Slot", Cut.AddSeconds(10)), (seq.TargetProcessStr, seq.CurrentResult.EndDate));
            Host.Dispose();

            var other = Mc();
            other.NcLibGuid = "another controller";
            seq = Seq(other);
            Page<SetConditionCtrl>(Open(seq));
            Assert.Equal(OutFormatType.FIN_FILE, seq.OutFormat);
        }

        [Fact]
        public void A_process_picked_on_the_machine_step_gives_a_custom_macro_program_written_with_its_macro()
        {
            var seq = new ChipFragmentSeq(new ChipFragmentConfig()) { OpenConfig = new ChipFragmentCondition { McInfo = Mc(), SearchStart = new DateTime(2026, 10, 1), SearchEnd = new DateTime(2026, 10, 31) } };
            var frame = Open(seq);
            var mcStep = Page<McSelectCtrlForChip>(frame);
            Named<Button>(mcStep, "btnSearchProcessList").PerformClick();
            var grid = Named<DataGridView>(mcStep, "dgvProcessList");
            Assert.Equal("Rail", Assert.Single(grid.Rows.Cast<DataGridViewRow>()).Cells["clmPartsName"].Value);
            grid.Rows[0].Selected = true;
            mcStep.GoForward();

            var format = Page<SelectOutFormatCtrl>(frame);
            Named<RadioButton>(format, "rbCustomMacro").Checked = true;
            format.GoForward();

            var condStep = Page<SetConditionCtrl>(frame);
            var span = seq.CurrentResult.TargetPathResult.PrgSpans[1];
            Named<EvlaTix.KMVL.Ctrls.PrgSpanSelectCtrl>(condStep, "spanSelect").SelectTargetSpan(span);
            var cond = condStep.Condition;
            (cond.MacroNo, cond.FeedUnit, cond.RotationType, cond.AmpMultiplier, cond.FreqRate, cond.PointsPerCycle) = ("9000", FeedUnitType.PerMin, RotationType.Rpm, 0.8, FreqRateType.V1_5, 7);
            // The condition step's Next (SetConditionCtrl.GoForward) and the result step's output (ResultOutPutForm's
            // OutPutFunc); the result step itself is not shown: its thread's feed caution (ResultCtrl.ShowMaxFeedWarning)
            // holds the test host under Mono
            var conds = new List<PrgCondition> { cond };
            Assert.True(seq.CheckCondition(conds));
            seq.CalcResult(conds);
            Assert.True(seq.ConfirmCondition(conds));
            Assert.True(seq.OutputResult(seq.OutputDirectory));

            var prg = File.ReadAllLines(Path.Combine(DocDir, "O4000.txt"));
            Assert.Equal(new[] { "O4000", "G90 G54 G00 X0. Y0.", "G65P9000X50.F200.S600.I1.5K0.8Q7.(SELSAREN-MICS BEFORE G01 X50. F200 S600)", "M30" }, prg);
            Assert.Equal("G01 X50. F200 S600", File.ReadAllLines(Path.Combine(DocDir, "O4000_ORG.txt"))[2]);
            Assert.Equal("O9000(SEIKAISE CHIP FRAG MACRO)", File.ReadAllLines(Path.Combine(DocDir, "O9000.txt"))[1]);
        }

        /// <summary>Block 2 of the cut's program also turns the A axis: the condition step's check says the block moves an axis other than X, Y or Z</summary>
        [Fact]
        public void A_machining_block_that_also_moves_the_a_axis_gives_its_message()
        {
            var prgFile = Path.Combine(DataDir, "files", "CutResults", "mc-001", "20261020", "20261020_080000", "Prg", "0_O4000.txt");
            File.WriteAllText(prgFile, File.ReadAllText(prgFile).Replace("G01 X50. F200 S600", "G01 X50. A30. F200 S600"));
            Viewer.Setup(x => x.Cache).Returns(new FileCache(Path.Combine(DataDir, "cache"), Service));
            var seq = new ChipFragmentSeq(new ChipFragmentConfig()) { OpenConfig = new ChipFragmentCondition { McInfo = Mc(), ProcessBeginDate = Cut } };
            var frame = Open(seq);
            var format = Page<SelectOutFormatCtrl>(frame);
            Named<RadioButton>(format, "rbCustomMacro").Checked = true;
            format.GoForward();
            var condStep = Page<SetConditionCtrl>(frame);
            Named<EvlaTix.KMVL.Ctrls.PrgSpanSelectCtrl>(condStep, "spanSelect").SelectTargetSpan(seq.CurrentResult.TargetPathResult.PrgSpans[1]);
            var cond = condStep.Condition;
            (cond.MacroNo, cond.FeedUnit, cond.RotationType, cond.AmpMultiplier, cond.FreqRate, cond.PointsPerCycle) = ("9000", FeedUnitType.PerMin, RotationType.Rpm, 0.8, FreqRateType.V1_5, 7);
            string message = null;
            Play(() => Assert.False(seq.CheckCondition(new List<PrgCondition> { cond })), (Is<ErrInfoFrm>(), f => { message = Named<RichTextBox>(f, "txtMsg").Text; f.Close(); }));
            Assert.Contains("The block moves an axis other than X, Y or Z.", message);
        }

        [Fact]
        public void Next_on_the_machine_step_without_a_picked_process_gives_its_message()
        {
            var seq = new ChipFragmentSeq(new ChipFragmentConfig()) { OpenConfig = new ChipFragmentCondition { McInfo = Mc(), SearchStart = new DateTime(2026, 10, 1), SearchEnd = new DateTime(2026, 10, 31) } };
            var frame = Open(seq);
            string message = null;
            Play(() => Page<McSelectCtrlForChip>(frame).GoForward(), (IsMessage, f => { message = MessageOf(f); f.Close(); }));
            Assert.False(string.IsNullOrEmpty(message));
            Page<McSelectCtrlForChip>(frame);
        }
    }
}

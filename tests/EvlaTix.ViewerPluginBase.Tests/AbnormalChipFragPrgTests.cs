using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.AbnormalChipFragPrgPlugin;
using EvlaTix.AbnormalChipFragPrgPlugin.Edit;
using EvlaTix.AbnormalChipFragPrgPlugin.Menu;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using GalleVio.ChipFragmentationPrgs;
using GalleVio.SqlServerModel;
using Moq;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The abnormal chip-fragmentation programs (037) against the stand-in server: mc-001 (a FANUC 31i in the stand-in's machines) has the setting
    /// "Slot chips watch" of abnormal_chip_frag_prgs.csv and the cut of 2026/10/20 08:00 (O4000, block 2 "G01 X50. F200
    /// S600"); its logger config is given the AI alarm variable #620 and the high-speed measuring variable #610. The
    /// wizard's EditCtrl holds the WPF step labels in an ElementHost, which Mono cannot load: its pages are shown in a
    /// navigation frame, and the steps between them run as the pages run them.
    /// </summary>
    [Collection("Viewer")]
    public class AbnormalChipFragPrgTests : PluginJobTest
    {
        static readonly DateTime Cut = new DateTime(2026, 10, 20, 8, 0, 0);
        readonly MachineInfos Mcs;
        readonly string DocDir;
        Form Host;

        public AbnormalChipFragPrgTests() : base(dir =>
        {
            var path = Path.Combine(dir, "logger_configs", "mc-001.ini");
            var config = new KML.Config();
            config.FromConfigBytes(File.ReadAllBytes(path));
            (config.Mc.AiAlarmMacroWriteEnabled, config.Mc.AiAlarmMacroNo) = (true, 620);
            (config.HighSampling.HighSpeedMeasMacroWriteEnabled, config.HighSampling.HighSpeedMeasMacroNo) = (true, 610);
            File.WriteAllBytes(path, config.ToConfigBytes());
        })
        {
            Mcs = new MachineInfos { Service = Service };
            Mcs.Refresh(false);
            Viewer.Setup(x => x.GetMachineInfos(false)).Returns(Mcs);
            Viewer.Setup(x => x.GetMachineInfo(It.IsAny<string>())).Returns<string>(id => Mcs.First(x => x.McId == id));
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.IMainForm.ActivateMdiChild<MainForm>()).Returns(false);
            DocDir = Directory.CreateDirectory(Path.Combine(DataDir, "doc")).FullName;
            Viewer.Setup(x => x.DocPath).Returns(DocDir);
            Viewer.Setup(x => x.ConfigGraphItem()).Returns(new List<CutResultGraphDisplayItem>());
            Viewer.Setup(x => x.Config).Returns(new Mock<EvlaTix.KMLib.Plugin.IViewerConfig>().Object);
        }

        public override void Dispose()
        {
            Host?.Dispose();
            ViewerPlugin.Config.McIds = new List<string>();
            base.Dispose();
        }

        MachineInfo Mc => Mcs.First(x => x.McId == "mc-001");

        static List<string[]> Rows(MainForm f) => f.Rows.Select(r => r.Cells.Cast<DataGridViewCell>().Select(x => x.Value?.ToString() ?? "").ToArray()).ToList();

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(5);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(20); }
        }

        /// <summary>The menu item's form, shown, with mc-001 picked in its machine chooser and its list read</summary>
        MainForm OpenMainForm()
        {
            MainForm form = null;
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { form = (MainForm)f; f.Show(); });
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal((ViewerPlugin.MenuId, "Abnormal chip fragmentation program"), (item.MenuId, item.Text));
            item.Action();
            Host = form;
            // mc-001 picked in the machine condition's chooser
            Play(() => Find<Button>(form).Single(b => b.Text == "...").PerformClick(), (Is<KMLib.Forms.KmListSelectForm<MachineInfo>>(), f =>
            {
                var picker = (KMLib.Forms.KmListSelectForm<MachineInfo>)f;
                picker.SetSelectedValues(picker.Values.Where(x => x.McId == "mc-001"));
                Find<Button>(f).First(x => x.Text == "OK").PerformClick();
            }));
            WaitFor(() => form.Rows.Any());
            return form;
        }

        [Fact]
        public void The_menu_item_lists_the_chosen_machines_settings_and_shows_the_selected_ones_detail()
        {
            var form = OpenMainForm();
            Assert.Equal(new[] { "MC-1 Vertical center", "Slot chips watch", "26/12/01 10:00", "P-20", "Slot", "O4000", "○" }, Assert.Single(Rows(form)));
            Assert.False(form.btnEdit.Enabled);
            form.Rows.Single().Selected = true;
            Assert.True(form.btnEdit.Enabled);
            Assert.Contains("Abnormal detection", form.DetailText);
            Assert.Contains("Upper threshold: 100", form.DetailText);
        }

        [Fact]
        public void Switching_a_setting_off_stores_it_and_its_sampling_off_on_the_server()
        {
            var form = OpenMainForm();
            form.Rows.Single().Selected = true;
            Play(() => form.btnEnabled.PerformClick(), (Is<EnabledSwitchForm>(), f =>
            {
                var box = (EnabledSwitchForm)f;
                Assert.True(box.bolEnabled.Value);
                box.bolEnabled.Value = false;
                box.btnSave.PerformClick();
            }));
            WaitFor(() => Rows(form).Single()[6] == "");
            var stored = Service.SearchAbnormalChipFragPrgInfoDbs(new GalleVio.ServiceArgses.SearchAbnormalChipFragArgs("mc-001")).Single();
            Assert.False(stored.IsEnabled);
            Assert.False(stored.GetHighSpeedConfig().Detail.IsEnabled);
            Assert.Equal("", Rows(form).Single()[6]);
        }

        /// <summary>
        /// A setting watching O4000 block 2 through its macro O9000, switched on twice: each time it is checked against
        /// hs-001 (enabled on mc-001), and its sampling is stored with its macro's rows only
        /// </summary>
        [Fact]
        public void Switching_a_setting_on_stores_its_sampling_as_it_was()
        {
            var info = Service.SearchAbnormalChipFragPrgInfoDbs(new GalleVio.ServiceArgses.SearchAbnormalChipFragArgs("mc-001")).Single();
            var config = info.GetAbnormalChipFragConfig();
            config.OutMacroPrgName = "O9000";
            config.PrgCondition.TargetSpans.Add(new PrgSpan { PrgName = "O4000", BlockNo = 2 });
            info.SetAbnormalChipFragConfig(config);
            var sampling = info.GetHighSpeedConfig();
            sampling.Detail.ProgramDetails = new List<ProgramDetail> { new ProgramDetail { PrgName = "O9000", VerifiedPrgRowNoSet = { ["O9000"] = new List<int> { 1, 2, 3 } } } };
            info.SetHighSpeedConfig(sampling);
            Service.UpdateAbnormalChipFragPrgInfoDbs(new GalleVio.ServiceArgses.UpdateAbnormalChipFragArgs { Infos = { info } });

            var form = OpenMainForm();
            for (var i = 0; i < 2; i++)
            {
                form.Rows.Single().Selected = true;
                Play(() => form.btnEnabled.PerformClick(), (Is<EnabledSwitchForm>(), f => ((EnabledSwitchForm)f).btnSave.PerformClick()));
            }
            var stored = Service.SearchAbnormalChipFragPrgInfoDbs(new GalleVio.ServiceArgses.SearchAbnormalChipFragArgs("mc-001")).Single();
            Assert.True(stored.IsEnabled);
            Assert.Equal(new[] { "O9000" }, stored.GetHighSpeedConfig().Detail.ProgramDetails.Single().VerifiedPrgRowNoSet.Keys);
        }

        [Fact]
        public void Deleting_a_setting_asks_and_removes_it_from_the_server_and_the_list()
        {
            var form = OpenMainForm();
            form.Rows.Single().Selected = true;
            string message = null;
            Play(() => form.btnDelete.PerformClick(), (IsMessage, f => { message = MessageOf(f); ((IMsgBoxForm)f).ClickFirstButton(); }));
            Assert.Contains("Slot chips watch", message);
            WaitFor(() => !form.Rows.Any());
            Assert.Empty(Service.SearchAbnormalChipFragPrgInfoDbs(new GalleVio.ServiceArgses.SearchAbnormalChipFragArgs("mc-001")));
        }

        /// <summary>
        /// A new setting: the cut read as the process step's Next reads it; the program step's condition on block 2, the
        /// result step's output (its macro watching the logger's variables); the detection step's name and Save.
        /// </summary>
        [Fact]
        public void A_new_setting_writes_the_watching_macro_and_is_stored_with_its_program_and_detection()
        {
            var seq = new EditSeq { MenuSeq = new MenuSeq() };
            seq.Create();
            Assert.True(seq.SetCutResult(Cut, Mc));
            Assert.Equal(610, seq.LoggerConfig.HighSampling.HighSpeedMeasMacroNo);

            var chip = seq.ChipFragmentSeq;
            var prgPage = ShowPage(new ChipFlagPrgPage(seq), seq);
            Named<EvlaTix.KMVL.Ctrls.PrgSpanSelectCtrl>(prgPage, "spanSelect").SelectTargetSpan(chip.CurrentResult.TargetPathResult.PrgSpans[1]);
            var cond = prgPage.GetConditions().Single();
            (cond.MacroNo, cond.FeedUnit, cond.RotationType, cond.AmpMultiplier, cond.FreqRate, cond.PointsPerCycle) = ("9000", FeedUnitType.Miller, RotationType.Fixed, 0.8, FreqRateType.X2, 7);
            var conds = new List<PrgCondition> { cond };
            Assert.True(chip.CheckCondition(conds));
            chip.CalcResult(conds);
            Assert.True(chip.OutputResult(chip.OutputDirectory));
            var macro = File.ReadAllLines(Path.Combine(DocDir, "O9000.txt"));
            Assert.Equal("O9000(SEIKAISE CHIP FRAG MACRO)", macro[1]);
            Assert.Contains("#610=1", macro);
            Assert.Contains("IF[#620NE0]THEN#3000=1(ABNORMAL CHIP FRAG)", macro);

            // ChipFlagPrgPage and ChipFlagPrgResultPage copy the condition and the macro into the setting
            seq.EditItem.ChipFragSeqConfig.PrgCondition.CopyFrom(cond);
            (seq.EditItem.OutMacroPrgName, seq.EditItem.OutMacroLineCount) = ("O9000", macro.Length);
            seq.EditItem.DetectCondition.PeakGroupNum = seq.GetRecomendPeakGroupNum();

            Host.Dispose();
            var page = ShowPage(new AbnormalDetectPage(seq));
            Named<TextBox>(page, "txtSettingName").Text = "Block 2 watch";
            Named<Button>(page, "btnEnd").PerformClick();
            Assert.False(seq.IsEditing);

            var stored = Service.SearchAbnormalChipFragPrgInfoDbs(new GalleVio.ServiceArgses.SearchAbnormalChipFragArgs("mc-001")).Single(x => x.SettingName == "Block 2 watch");
            Assert.Equal(("mc-001", "MC-1 Vertical center", true), (stored.McId, stored.EquipmentName, stored.IsEnabled));
            var config = stored.GetAbnormalChipFragConfig();
            Assert.Equal(("O9000", 3, 2), (config.OutMacroPrgName, config.DetectCondition.PeakGroupNum, config.PrgCondition.TargetSpans.Single().BlockNo));
            var sampling = stored.GetHighSpeedConfig().Detail;
            Assert.Equal(("O9000", stored.Id, HighSamplingMeasDevice.SignalTap3), (sampling.ProgramDetails.Single().PrgName, sampling.Id, sampling.MeasDevice));
            Assert.Equal(Enumerable.Range(1, macro.Length), sampling.ProgramDetails.Single().PrgRowNoList);
        }

        [Fact]
        public void Saving_the_detection_step_without_a_name_gives_its_message_and_keeps_the_edit()
        {
            var seq = new EditSeq { MenuSeq = new MenuSeq() };
            seq.Create();
            var page = ShowPage(new AbnormalDetectPage(seq));
            string message = null;
            Play(() => Named<Button>(page, "btnEnd").PerformClick(), (IsMessage, f => { message = MessageOf(f); f.Close(); }));
            Assert.Contains("Enter the setting name.", message);
            Assert.True(seq.IsEditing);
        }

        /// <summary>Shows a wizard page in a frame of its own, which hands it the sequence as EditCtrl's frame does</summary>
        T ShowPage<T>(T page, EditSeq seq = null) where T : Control
        {
            Host = new Form { Width = 1400, Height = 800 };
            var frame = new NavigationFrame { Dock = DockStyle.Fill };
            frame.Navigating += (s, e) => (e.Page as StepCtrlBase)?.OnNavigating(seq?.ChipFragmentSeq);
            Host.Controls.Add(frame);
            Host.Show();
            frame.Navigate(page);
            Application.DoEvents();
            return page;
        }
    }
}

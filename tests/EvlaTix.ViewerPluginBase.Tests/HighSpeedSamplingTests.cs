using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using System.Windows.Forms;
using EvlaTix.HighSpeedSamplingPlugin;
using EvlaTix.HighSpeedSamplingPlugin.Edit;
using EvlaTix.HighSpeedSamplingPlugin.Edit.SamplingSettingPage;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.ViewerPluginBase.FuncArgses;
using Moq;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The high-speed sampling settings (022): the list its menu item opens, and the viewer's hook that opens it
    /// for a machine, from the rows of high_speed_sampling_settings.csv (mc-001: "Feed axis 2 kHz" of 12/05,
    /// "Spindle load 1 kHz" of 12/02); the settings wizard (its form holds a WPF step bar, which Mono cannot load)
    /// followed through EditSeq and its pages on the recorded cut of mc-001 at 2026/11/20 09:00 (block 1, block 2 of
    /// O2000; cut force 20, 21 … 31 every 5 s)
    /// </summary>
    [Collection("Viewer")]
    public class HighSpeedSamplingTests : PluginJobTest
    {
        static readonly DateTime Cut = new DateTime(2026, 11, 20, 9, 0, 0);

        public HighSpeedSamplingTests() : base(dir =>
            // the run of the recorded cut, for the process step's list
            File.AppendAllText(Path.Combine(dir, "process_starts.csv"), "mc-001,2026-11-20T09:00:00,W-1006,P-20,Cover,Finish,O2000,A5052,Sato\n"))
        {
            var mcs = new MachineInfos { Service = Service };
            mcs.Refresh(false);
            Viewer.Setup(x => x.GetMachineInfos(false)).Returns(mcs);
            Viewer.Setup(x => x.GetMachineInfo(It.IsAny<string>())).Returns<string>(id => mcs.First(x => x.McId == id));
            Viewer.Setup(x => x.ConfigGraphItem()).Returns(new List<CutResultGraphDisplayItem>());
            PluginHost.Service = Service;
            PluginHost.Cache = new FileCache(Path.Combine(DataDir, "cache"));
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.IMainForm.ActivateMdiChild<MainForm>()).Returns(false);
        }

        public override void Dispose()
        {
            ViewerPlugin.Config.McIds = new List<string>();
            PluginHost.Service = null;
            PluginHost.Cache = null;
            base.Dispose();
        }

        static List<string[]> Rows(Form f) => Named<DataGridView>(f, "dgv").Rows.Cast<DataGridViewRow>()
            .Select(r => r.Cells.Cast<DataGridViewCell>().Select(x => x.Value?.ToString() ?? "").ToArray()).ToList();

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(5);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(20); }
        }

        [Fact]
        public void The_menu_item_lists_the_settings_of_the_chosen_machines_newest_first()
        {
            ViewerPlugin.Config.McIds = new List<string> { "mc-001" };
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("High-Speed Sampling Settings", item.Text);
            List<string[]> rows = null;
            Play(() => item.Action(), (Is<MainForm>(), f =>
            {
                WaitFor(() => Rows(f).Count > 1);
                rows = Rows(f);
                f.Close();
            }));

            Assert.Equal(new[] { "Feed axis 2 kHz", "Spindle load 1 kHz" }, rows.Select(x => x[1]));
            Assert.Equal(new[] { "MC-1 Vertical center", "Feed axis 2 kHz", "26/12/05 14:00", "P-20", "Finish", "2000", "", "○" }, rows[0]);
        }

        [Fact]
        public void The_viewers_hook_opens_the_list_with_the_machine_of_its_process()
        {
            MainForm form = null;
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { form = (MainForm)f; f.Show(); });
            try
            {
                new ViewerPlugin().ShowHighSamplingConfigForm(new OpenHighSamplingMeasConfig { McId = "mc-001", ProcessBeginDate = new DateTime(2026, 12, 5, 14, 0, 0) });
                WaitFor(() => Rows(form).Count > 1);
                Assert.Equal(new[] { "mc-001" }, ViewerPlugin.Config.McIds);
                Assert.Equal(new[] { "Feed axis 2 kHz", "Spindle load 1 kHz" }, Rows(form).Select(x => x[1]));
            }
            finally
            {
                form?.Close();
                form?.Dispose();
            }
        }

        /// <summary>The edit's sequence after its process step: a new setting on the recorded cut</summary>
        EditSeq ProcessChosen()
        {
            var seq = new EditSeq();
            seq.Create();
            seq.EditItem.McId = "mc-001";
            Assert.True(seq.SetCutResult(Cut, Viewer.Object.GetMachineInfo("mc-001")));
            return seq;
        }

        [Fact]
        public void A_new_setting_goes_through_path_sampling_and_threshold_and_is_listed()
        {
            var seq = new EditSeq();
            seq.Create();
            using (var form = new Form { Width = 1400, Height = 900 })
            {
                var frame = new NavigationFrame { Dock = DockStyle.Fill };
                form.Controls.Add(frame);
                form.Show();
                // Process: the recorded run of mc-001, chosen in the page's list
                var process = new ProcessSelectPage(seq, true);
                process.Init(Viewer.Object.GetMachineInfo("mc-001"), Cut);
                frame.Navigate(process);
                Application.DoEvents();
                var runs = Find<DataGridView>(process).Single();
                runs.ClearSelection();
                runs.Rows.Cast<DataGridViewRow>().Single(x => ((ProcessStart)x.Tag).StartDate == Cut).Selected = true;
                process.GoForward();
                var path = (PathSelectPage)frame.CurrentPage;
                Application.DoEvents();
                Assert.Equal(("mc-001", "P-20", "Finish"), (seq.EditItem.McId, seq.EditItem.WorkPartsNo, seq.EditItem.ProcessName));
                // Path: block 2 chosen in the program list of the path's tab
                var blocks = Find<DataGridView>(Find<PrgCodeViewCtrl>(path).Single()).Single();
                blocks.ClearSelection();
                blocks.Rows[1].Selected = true;
                path.GoForward();

                var sampling = (SamplingSettingPage)frame.CurrentPage;
                Named<TextBox>(sampling, "txtName").Text = "Feed X 1 kHz";
                Named<CheckedListBox>(sampling, "lstAxes").SetItemChecked(1, true);
                sampling.GoForward();

                var threshold = (ThresholdSettingPage)frame.CurrentPage;
                var grid = Named<DataGridView>(threshold, "dgvThreshold");
                grid.Rows[0].Cells[1].Value = true;
                grid.Rows[0].Cells[2].Value = "500";
                var message = "";
                Play(threshold.GoForward, (IsMessage, box => { message = MessageOf(box); box.Close(); }));
                Assert.Contains("The threshold of the X axis must be between 1 and 200.", message);
                Assert.True(seq.IsEditing);

                grid.Rows[0].Cells[2].Value = "150";
                threshold.GoForward();
            }

            Assert.False(seq.IsEditing);
            ViewerPlugin.Config.McIds = new List<string> { "mc-001" };
            var list = new HighSpeedSamplingPlugin.Menu.MenuSeq();
            list.Refresh();
            var saved = list.Settings.Single(x => x.SettingName == "Feed X 1 kHz");
            Assert.Equal(("MC-1 Vertical center", true, true), (saved.EquipmentName, saved.IsEnabled, saved.IsEnabledThreshold));
            var axis = saved.Detail.AxisDetails.Single();
            Assert.Equal((AxisType.X, true, 150.0), (axis.Axis, axis.IsEnabledThreshold, axis.Threshold));
            var prg = saved.Detail.ProgramDetails.Single();
            Assert.Equal(new[] { 2 }, prg.SelectedSpans.Select(x => x.BlockNo));
            Assert.Equal(new[] { 1, 2 }, prg.VerifiedPrgRowNoSet["O2000"]);
        }

        static List<double> Values(Form f, string graph) => Named<TChartEx>(f, graph).Series.Cast<Steema.TeeChart.Styles.Series>().Last().YValues.Cast<double>().ToList();

        [Fact]
        public void The_noise_filter_test_smooths_the_recorded_run_with_Savitzky_Golay()
        {
            var seq = new EditSeq();
            seq.Create();
            seq.EditItem.McId = "mc-001";
            seq.EditItem.ProcessStartTime = Cut;
            seq.EditItem.NoiseFilterType = NoiseFilterType.SavitzkyGolay;
            seq.EditItem.NoiseFilterDataLength = 5;
            List<double> before = null, after = null;
            var shown = "";
            Play(() => new NoiseFilterForm(seq, seq.EditItem).ShowDialogAndDispose(),
                (Is<NoiseFilterForm>(), f => Click(f, "btnDataSelect")),
                // the run the setting was made on is selected
                (Is<SelectSamplingMeasInfoForm>(), f => Click(f, "btnOk")),
                (f => f is NoiseFilterForm && Values(f, "graphAft").Any(), f =>
                {
                    shown = Named<ComboBox>(f, "cboDisplayData").Text;
                    before = Values(f, "graphBfo");
                    after = Values(f, "graphAft");
                    f.Close();
                }));

            Assert.Equal("CutForce", shown);
            Assert.Equal(Enumerable.Range(20, 12).Select(x => (double)x), before);
            // A quadratic fit over 5 samples of a straight line is the line: the 8 samples with a full window, 22 … 29
            Assert.Equal(8, after.Count);
            Assert.All(after.Select((v, i) => (v, i)), x => Assert.Equal(22 + x.i, x.v, 3));
        }

        [Fact]
        public void A_path_without_blocks_is_refused_with_its_message()
        {
            var seq = ProcessChosen();
            seq.PathSelectSeq.SelectedSpans = new Dictionary<int, List<PrgSpan>> { [0] = new List<PrgSpan>() };
            seq.PathSelectSeq.DetailChildConfigs = new List<ProgramDetailChildConfig> { new ProgramDetailChildConfig() };
            var message = "";
            var ok = true;
            Play(() => ok = seq.PathSelectSeq.CheckCondition(),
                (Is<PathSelectPage.ErrInfoFrm>(), f => { message = ((PathSelectPage.ErrInfoFrm)f).Message; Click(f, "btnCancel"); }));

            Assert.False(ok);
            Assert.Contains("No block is selected.", message);
            Assert.Empty(seq.EditItem.ProgramDetails);
        }
    }
}

using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using System.Windows.Forms;
using EvlaTix.AbnormalDetectionAiPlugin;
using EvlaTix.AbnormalDetectionAiPlugin.Pages;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Plugin;
using GalleVio.Ai;
using GalleVio.AzureDb;
using Moq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Xunit;
using AiPlugin = EvlaTix.AbnormalDetectionAiPlugin.ViewerPlugin;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The abnormal detection AI's learning wizard (part 001) against the stand-in server: mc-001's two runs of P-10 Rough
    /// (O1000) of 2026/11/02 and 2026/12/01 with their recordings. The wizard's form (LearningForm) holds the WPF step labels
    /// in an ElementHost, which Mono cannot load, and LearningSeq makes it in its constructor: the sequence is made here
    /// without it, and its pages are shown in a navigation frame that hands them the sequence as LearningForm's does.
    /// </summary>
    [Collection("Viewer")]
    public class AbnormalDetectionAiLearningTests : PluginJobTest
    {
        readonly List<Form> Forms = new List<Form>();

        public AbnormalDetectionAiLearningTests()
        {
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.MachineInfos).Returns(() =>
            {
                var mcs = new MachineInfos { Service = Service };
                mcs.Refresh(false);
                return mcs;
            });
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { Forms.Add(f); f.Show(); });
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            Viewer.Setup(x => x.Config).Returns(new Mock<IViewerConfig>().Object);
            PluginHost.Viewer = Viewer.Object;
        }

        public override void Dispose()
        {
            foreach (var f in Forms.ToList()) { f.Close(); f.Dispose(); }
            PluginHost.Viewer = null;
            base.Dispose();
        }

        /// <summary>The sequence as its constructor makes it, less its LearningForm</summary>
        static LearningSeq Seq()
        {
            var seq = (LearningSeq)FormatterServices.GetUninitializedObject(typeof(LearningSeq));
            void Set(string name, object value) => typeof(LearningSeq).GetField($"<{name}>k__BackingField", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).SetValue(seq, value);
            Set(nameof(LearningSeq.SearchConfig), new SearchConfig());
            Set(nameof(LearningSeq.Result), new SearchResult());
            Set(nameof(LearningSeq.Config), new LearningConfig());
            Set(nameof(LearningSeq.ProcessEnds), new List<ProcessEnd>());
            Set("ProcessEndDateKeysRefreshKey", "");
            Set("PreMcs", new Pre<List<MachineInfo>>(() => PluginHost.Viewer.MachineInfos.ToList()));
            seq.ClearConfig();
            return seq;
        }

        /// <summary>The pages in a navigation frame that hands each the sequence (LearningForm.HandSeq)</summary>
        NavigationFrame Show(LearningSeq seq, Control first)
        {
            var frame = new NavigationFrame { Dock = DockStyle.Fill };
            frame.Navigating += (s, e) => (e.Page as LearningPageBase<LearningSeq>)?.OnNavigating(seq);
            frame.Navigating += (s, e) => (e.Page as CommonLearningPageBase)?.OnNavigating(seq);
            var form = new Form { Size = new Size(1200, 900) };
            form.Controls.Add(frame);
            Forms.Add(form);
            form.Show();
            frame.Navigate(first);
            Application.DoEvents();
            return frame;
        }

        /// <summary>Runs the window's messages until done (the machine page opens its picker from another thread)</summary>
        static void Pump(Func<bool> done)
        {
            for (var end = DateTime.Now.AddSeconds(30); !done() && DateTime.Now < end; System.Threading.Thread.Sleep(20)) { Application.DoEvents(); }
        }

        static (Func<Form, bool>, Action<Form>) PickMc(string mcId) => (Is<McSelectForm>(), f =>
        {
            ((McSelectForm)f).View.SetSelectedValues(PluginHost.Viewer.MachineInfos.Where(x => x.McId == mcId));
            Find<Button>(f).First(x => x.Text == "OK").PerformClick();
        });

        static (Func<Form, bool>, Action<Form>) Pick<T>(Func<T, bool> which) => (Is<KmSelectForm<T>>(), f =>
        {
            var select = (KmSelectForm<T>)f;
            select.SelectedValue = select.Items.Select(x => x.Value).First(which);
            Find<Button>(f).First(x => x.Text == "OK").PerformClick();
        });

        [Fact]
        public void The_menu_lists_AI_learning_before_the_results()
        {
            var items = new AiPlugin().GetMenuItems();
            Assert.Equal(new[] { ("AI learning", AiPlugin.LearningMenuId), ("AI results", AiPlugin.ResultMenuId) }, items.Take(2).Select(x => (x.Text, x.MenuId)));
        }

        /// <summary>A process learning of mc-001's P-10 Rough in November and December, up to its trend page</summary>
        (LearningSeq seq, NavigationFrame frame) ProcessChosen()
        {
            var seq = Seq();
            NavigationFrame frame = null;
            // Start: «Process»; the machine page opens the machine picker once it is shown
            Play(() => { frame = Show(seq, new StartPage()); Click(frame.CurrentPage, "btnProcess"); Pump(() => seq.SearchConfig.McId != ""); }, PickMc("mc-001"));
            var mcPage = Assert.IsType<McAndDatePage>(frame.CurrentPage);
            Assert.Equal(new[] { "Machine", "Period", "~" }, new[] { "label1", "label3", "label5" }.Select(x => Named<Control>(mcPage, x).Text));
            Named<DateTimePicker>(mcPage, "dtmBegin").Value = new DateTime(2026, 11, 1);
            Named<DateTimePicker>(mcPage, "dtmEnd").Value = new DateTime(2026, 12, 31);
            mcPage.GoForward();
            var processPage = Assert.IsType<ProcessPage>(frame.CurrentPage);
            Play(() => Click(processPage, "btnProcess"), Pick<GalleVio.PipeProcessInfo>(x => x.PartsNum == "P-10" && x.ProcessName == "Rough"));
            Assert.Equal(new[] { new DateTime(2026, 12, 1, 7, 30, 0), new DateTime(2026, 11, 2, 8, 0, 0) }, seq.ProcessEnds.Select(x => x.StartDate));
            processPage.GoForward();
            return (seq, frame);
        }

        static void ClickCell(DataGridView grid, int row, string column) =>
            typeof(DataGridView).GetMethod("OnCellClick", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                .Invoke(grid, new object[] { new DataGridViewCellEventArgs(grid.Columns[column].Index, row) });

        static string Groups(LearningConfig config) => $"OK {string.Join(",", config.OkItemKeys)} NG {string.Join(",", config.NgItemKeys)}";

        static void Next(NavigationFrame frame) => ((PageBase)frame.CurrentPage).GoForward();

        [Fact]
        public void A_learning_of_a_machines_process_ends_is_set_up_through_the_pages_started_and_listed_as_running()
        {
            var (seq, frame) = ProcessChosen();
            // Trends: the cutting force of the recording, chosen by default
            Assert.IsType<TrendTypesPage>(frame.CurrentPage);
            Assert.Equal(new[] { "CutForce" }, seq.Config.TrendInfos.Select(x => x.TrendType.ToString()));
            Next(frame);
            Assert.IsType<FilterPage>(frame.CurrentPage);
            Next(frame);
            Assert.IsType<LogNoPage>(frame.CurrentPage);
            Next(frame);
            Assert.IsType<SimulatedNgDataPage>(frame.CurrentPage);
            // Grouping: all items' values read (the stand-in's trends of 60 and 72 samples of 5 s, the earlier run first); the December run marked NG
            Play(() => Next(frame), Pick<bool>(x => !x));
            var grouping = Assert.IsType<GroupingPage>(frame.CurrentPage);
            Pump(() => !seq.Result.ValueRefreshing);  // the values are read in the background
            Assert.Equal(new[] { 60, 72 }, seq.Result.Items.Select(x => x.Xs.Count));
            var grid = Named<DataGridView>(grouping, "dgvItems");
            Assert.StartsWith("Normal (", grid.Columns["colOk"].HeaderText);
            ClickCell(grid, grid.Rows.Cast<DataGridViewRow>().Single(x => ((LearningItemForViewer)x.Tag).ProcessEnd.StartDate.Month == 12).Index, "colNg");
            Assert.Equal("OK mc-001_20261102080000 NG mc-001_20261201073000", Groups(seq.Config));
            Next(frame);
            Assert.IsType<RowPage>(frame.CurrentPage);
            Next(frame);
            Assert.IsType<NormalizationParamPage>(frame.CurrentPage);
            Next(frame);
            Assert.IsType<DivisionPage>(frame.CurrentPage);
            Next(frame);
            Assert.IsType<LearningRatioPage>(frame.CurrentPage);
            Next(frame);
            // The AI program of the server's and the learning's name
            Play(() => Click(frame.CurrentPage, "btnProgramName"), Pick<string>(x => x == "Spindle load model"));
            Named<TextBox>(frame.CurrentPage, "txtName").Text = "Rough P-10 AI";
            Next(frame);
            Viewer.Setup(x => x.MainForm).Returns(frame.FindForm());
            Play(() => Click(Assert.IsType<SettingEndPage>(frame.CurrentPage), "btnLearn"));

            // The results viewer shows the new learning running, at the program's first of 40 epochs
            var resultForm = Forms.OfType<EvlaTix.AbnormalDetectionAiPlugin.Results.Forms.ResultForm>().Single();
            var running = Assert.IsType<RunningPage>(Named<NavigationFrame>(resultForm, "navigationFrame").CurrentPage);
            Assert.Equal("0/40", Named<Label>(running, "lblEpoch").Text);
            var info = Service.GetAiLearningResultInfos().Single(x => x.DisplayName == "Rough P-10 AI");
            Assert.Equal(("Spindle load model", 4, "mc-001", "O1000", "Rough", LearningStatus.Running), (info.Name, info.No, info.Mc.McId, info.PrgName, info.ProcessName, info.Status));
            var learned = Service.GetAiLearningResult(new LearningResultKey(info.Name, info.No, info.Id));
            Assert.Equal("OK mc-001_20261102080000 NG mc-001_20261201073000", Groups(learned.Config));
        }

        [Fact]
        public void Manual_normalization_reads_the_trends_min_and_max_from_a_CSV_file()
        {
            var (seq, frame) = ProcessChosen();
            Next(frame);
            Next(frame);
            Next(frame);
            Play(() => Next(frame), Pick<bool>(x => !x));
            Pump(() => !seq.Result.ValueRefreshing);
            var grid = Named<DataGridView>(frame.CurrentPage, "dgvItems");
            ClickCell(grid, grid.Rows.Cast<DataGridViewRow>().Single(x => ((LearningItemForViewer)x.Tag).ProcessEnd.StartDate.Month == 12).Index, "colNg");
            Next(frame);
            Next(frame);
            var page = Assert.IsType<NormalizationParamPage>(frame.CurrentPage);
            // The maximum in the first row, the minimum in the second
            var file = Path.Combine(DataDir, "NormalizationParam.csv");
            File.WriteAllLines(file, new[] { "200", "-5" });
            Named<BoolBox>(page, "blnNormalizationManualMode").Value = true;
            Play(() => Click(page, "btnFileRead"), (x => x.GetType().Name == "DialogForm", f =>
            {
                Find<ComboBox>(f).First(x => x.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
                Find<Button>(f).First(x => x.Text.Replace("&", "") == "Open").PerformClick();
            }));
            var row = Named<DataGridView>(page, "dgvParam").Rows[0];
            Assert.Equal("-5..200", $"{row.Cells["colParamMin"].Value}..{row.Cells["colParamMax"].Value}");
        }

        [Fact]
        public void Going_on_without_a_machine_gives_its_message_and_stays_on_the_machine_page()
        {
            var seq = Seq();
            NavigationFrame frame = null;
            // The picker the machine page opens is closed without a machine
            var closed = false;
            Play(() => { frame = Show(seq, new StartPage()); Click(frame.CurrentPage, "btnProcess"); Pump(() => closed); }, (Is<McSelectForm>(), f => { f.Close(); closed = true; }));
            var page = Assert.IsType<McAndDatePage>(frame.CurrentPage);
            Assert.Equal("Select a machine.", Assert.ThrowsAny<Exception>(page.GoForward).Message);
            Assert.Same(page, frame.CurrentPage);
        }
    }
}

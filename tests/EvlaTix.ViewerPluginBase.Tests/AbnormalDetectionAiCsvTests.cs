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
using EvlaTix.KMLL.Configs;
using GalleVio.Ai;
using GalleVio.AzureDb;
using Moq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The abnormal detection AI's learning wizard (part 001) on its CSV source: the test data's folders OK (cut01, cut02) and
    /// NG (cut03) of recordings with two columns, and the label file naming them. The pages are shown in a navigation frame that
    /// hands them the sequence as LearningForm's does (its WPF header does not load under Mono).
    /// </summary>
    [Collection("Viewer")]
    public class AbnormalDetectionAiCsvTests : PluginJobTest
    {
        readonly List<Form> Forms = new List<Form>();

        static readonly string CsvData = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AbnormalDetectionAiCsv");

        public AbnormalDetectionAiCsvTests()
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

        /// <summary>The start page in a frame, «CSV» clicked: the folder page</summary>
        (LearningSeq, NavigationFrame) CsvChosen()
        {
            var seq = Seq();
            var frame = new NavigationFrame { Dock = DockStyle.Fill };
            frame.Navigating += (s, e) => (e.Page as LearningPageBase<LearningSeq>)?.OnNavigating(seq);
            frame.Navigating += (s, e) => (e.Page as CommonLearningPageBase)?.OnNavigating(seq);
            var form = new Form { Size = new Size(1200, 900) };
            form.Controls.Add(frame);
            Forms.Add(form);
            Play(() => { form.Show(); frame.Navigate(new StartPage()); Click(frame.CurrentPage, "btnCsv"); });
            Assert.IsType<CsvDirPage>(frame.CurrentPage);
            return (seq, frame);
        }

        static void Next(NavigationFrame frame) => ((PageBase)frame.CurrentPage).GoForward();

        [Fact]
        public void A_learning_from_CSV_folders_reads_the_label_files_columns_groups_the_files_by_folder_and_is_started_on_the_server()
        {
            var (seq, frame) = CsvChosen();
            // The folders as the page's buttons set them
            seq.SearchConfig.OkCsvDir = new DirectoryInfo(Path.Combine(CsvData, "OK"));
            seq.SearchConfig.NgCsvDir = new DirectoryInfo(Path.Combine(CsvData, "NG"));
            seq.SearchConfig.CsvLabelFile = new FileInfo(Path.Combine(CsvData, "labels.csv"));
            // The pages are walked in one job (Mono lays out a shown page again while messages are handled, see Play);
            // the grouping page asks for all items' values or only the first OK and NG ones (all), the AI page for the program
            Viewer.Setup(x => x.MainForm).Returns(frame.FindForm());
            Play(() =>
            {
                Next(frame);
                Assert.IsType<TrendTypesPage>(frame.CurrentPage);
                Assert.Equal(new[] { "Spindle load", "Vibration" }, seq.Result.ColNames);
                Assert.Equal(new[] { 0, 1 }, seq.Config.CsvColIndexes);
                Next(frame);
                Assert.IsType<GroupingPage>(frame.CurrentPage);
                for (var end = DateTime.Now.AddSeconds(20); seq.Result.ValueRefreshing && DateTime.Now < end; System.Threading.Thread.Sleep(20)) { Application.DoEvents(); }
                // The first column of each file, by row number; grouped by the folder it lies in
                Assert.Equal(new[] { "cut01 10,12,14,12", "cut02 11,13,15,13", "cut03 30,45,60,45,38" },
                    seq.Result.Items.OrderBy(x => x.Key).Select(x => $"{x.Key} {string.Join(",", x.Ys)}"));
                Assert.Equal(("cut01,cut02", "cut03"), (string.Join(",", seq.Config.OkItemKeys), string.Join(",", seq.Config.NgItemKeys)));
                // Normalization, division, learning ratio; then the server's CSV program and the name
                foreach (var page in new[] { typeof(NormalizationParamPage), typeof(DivisionPage), typeof(LearningRatioPage), typeof(AiSelectPage) })
                {
                    Next(frame);
                    Assert.IsType(page, frame.CurrentPage);
                }
                Click(frame.CurrentPage, "btnProgramName");
                Named<TextBox>(frame.CurrentPage, "txtName").Text = "Spindle CSV AI";
                Next(frame);
                Click(Assert.IsType<SettingEndPage>(frame.CurrentPage), "btnLearn");
                frame.FindForm().Close();
            }, (Is<KmSelectForm<bool>>(), f =>
            {
                ((KmSelectForm<bool>)f).SelectedValue = false;
                Find<Button>(f).First(x => x.Text == "OK").PerformClick();
            }), (Is<KmSelectForm<string>>(), f =>
            {
                ((KmSelectForm<string>)f).SelectedValue = "CSV model";
                Find<Button>(f).First(x => x.Text == "OK").PerformClick();
            }));

            // The results viewer shows the learning running, of no machine, with the files as its OK and NG items
            var resultForm = Forms.OfType<EvlaTix.AbnormalDetectionAiPlugin.Results.Forms.ResultForm>().Single();
            var running = Assert.IsType<RunningPage>(Named<NavigationFrame>(resultForm, "navigationFrame").CurrentPage);
            Assert.Equal("0/30", Named<Label>(running, "lblEpoch").Text);
            var info = Service.GetAiLearningResultInfos().Single(x => x.DisplayName == "Spindle CSV AI");
            Assert.Equal(("CSV model", "", LearningStatus.Running), (info.Name, info.Mc.McId, info.Status));
            var learned = Service.GetAiLearningResult(new LearningResultKey(info.Name, info.No, info.Id));
            Assert.Equal(("cut01,cut02", "cut03", SrcDataType.Csv), (string.Join(",", learned.Config.OkItemKeys), string.Join(",", learned.Config.NgItemKeys), learned.Config.SrcDataType));
        }

        [Fact]
        public void Going_on_without_the_folders_gives_its_message_and_stays_on_the_folder_page()
        {
            var (_, frame) = CsvChosen();
            var page = frame.CurrentPage;
            Assert.Equal("Choose the folders of OK and NG files.", Assert.ThrowsAny<Exception>(() => Next(frame)).Message);
            Assert.Same(page, frame.CurrentPage);
        }

        [Fact]
        public void The_high_sampling_CSV_source_reads_the_columns_of_the_CSV_imports_recording_in_the_process_ends_cut()
        {
            // mc-001's cut of P-10 Rough of 2026/11/02 08:00 holds a recording of the CSV folder import's setting
            var id = HighSamplingCsvDevice.CsvDir.SettingId();
            var settings = Path.Combine(DataDir, "high_speed_sampling_settings.csv");
            File.AppendAllLines(settings, new[] { id + File.ReadAllLines(settings).First(x => x.StartsWith("hs-001,")).Substring(6) });
            File.AppendAllLines(Path.Combine(DataDir, "files", "HighSamplings", "mc-001", "20261102.csv"), new[] { id + ",2026/11/02 08:00:00,2026/11/02 08:01:00,2026/11/02 08:01:02,500" });
            var cut = Path.Combine(DataDir, "files", "CutResults", "mc-001", "20261102", "20261102_080000", "HighSampling");
            File.Copy(Path.Combine(cut, "hs-001.csv"), Path.Combine(cut, id + ".csv"));

            var seq = Seq();
            var frame = new NavigationFrame { Dock = DockStyle.Fill };
            frame.Navigating += (s, e) => (e.Page as LearningPageBase<LearningSeq>)?.OnNavigating(seq);
            var form = new Form { Size = new Size(1200, 900) };
            form.Controls.Add(frame);
            Forms.Add(form);
            // The pages are walked in one job and the form closed in it (Mono lays out a shown page again while messages are
            // handled); the machine page opens its picker once shown
            var (colNames, interval) = ("", 0.0);
            Play(() =>
            {
                form.Show();
                frame.Navigate(new StartPage());
                Click(frame.CurrentPage, "btnHighSamplingCsv");
                for (var end = DateTime.Now.AddSeconds(20); seq.SearchConfig.McId == "" && DateTime.Now < end; System.Threading.Thread.Sleep(20)) { Application.DoEvents(); }
                var mcPage = Assert.IsType<McAndDatePage>(frame.CurrentPage);
                Named<DateTimePicker>(mcPage, "dtmBegin").Value = new DateTime(2026, 11, 1);
                Named<DateTimePicker>(mcPage, "dtmEnd").Value = new DateTime(2026, 12, 31);
                mcPage.GoForward();
                Click(Assert.IsType<ProcessPage>(frame.CurrentPage), "btnProcess");
                Next(frame);
                // No sensing tool setting of the process: the blank one
                Click(Assert.IsType<HighSamplingCsvPage>(frame.CurrentPage), "btnSetting");
                (colNames, interval) = (string.Join(",", seq.Result.ColNames), seq.Config.HighSamplingInterval.TotalMilliseconds);
                form.Close();
            }, (Is<McSelectForm>(), f =>
            {
                ((McSelectForm)f).View.SetSelectedValues(PluginHost.Viewer.MachineInfos.Where(x => x.McId == "mc-001"));
                Find<Button>(f).First(x => x.Text == "OK").PerformClick();
            }), (Is<KmSelectForm<GalleVio.PipeProcessInfo>>(), f =>
            {
                var select = (KmSelectForm<GalleVio.PipeProcessInfo>)f;
                select.SelectedValue = select.Items.Select(x => x.Value).First(x => x.PartsNum == "P-10" && x.ProcessName == "Rough");
                Find<Button>(f).First(x => x.Text == "OK").PerformClick();
            }), (Is<KmSelectForm<GalleVio.SqlServerModel.SensingToolSetting>>(), f => Find<Button>(f).First(x => x.Text == "OK").PerformClick()));
            // The setting's one axis (spindle 1, data 0) named as a column; the interval that of the cut's measurement
            Assert.Equal(("Main1 Data0", 500.0), (colNames, interval));
        }
    }
}

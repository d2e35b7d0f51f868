using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.AbnormalDetectionAiPlugin;
using EvlaTix.AbnormalDetectionAiPlugin.Pages;
using EvlaTix.AbnormalDetectionAiPlugin.Results.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using GalleVio;
using GalleVio.Ai;
using GalleVio.AzureDb.SearchConditions;
using Moq;
using Ralvero.Common.UI;
using Xunit;
using AiPlugin = EvlaTix.AbnormalDetectionAiPlugin.ViewerPlugin;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The abnormal detection AI (part 001) against the stand-in server: the result page's wave matching edit on a
    /// high-speed sampling learning (mc-001's recordings of hs-001), and the wizard's CSV source.
    /// </summary>
    [Collection("Viewer")]
    public class AbnormalDetectionAiResultMoreTests : PluginJobTest
    {
        readonly List<Form> Opened = new List<Form>();

        public AbnormalDetectionAiResultMoreTests()
        {
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.MachineInfos).Returns(() =>
            {
                var mcs = new MachineInfos { Service = Service };
                mcs.Refresh(false);
                return mcs;
            });
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { Opened.Add(f); f.Show(); });
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            Viewer.Setup(x => x.Config).Returns(new Mock<IViewerConfig>().Object);
            PluginHost.Viewer = Viewer.Object;
        }

        public override void Dispose()
        {
            foreach (var f in Opened.ToList()) { f.Close(); f.Dispose(); }
            PluginHost.Viewer = null;
            base.Dispose();
        }

        Control Page => Named<NavigationFrame>(Opened.OfType<ResultForm>().Single(), "navigationFrame").CurrentPage;

        static readonly LearningResultKey S1 = new LearningResultKey("Spindle load model", 1, "AI-S1");

        /// <summary>AI-S1 stored with the settings of a high-speed sampling learning of mc-001's P-10 Rough run of 11/02 (hs-001), wave matching on</summary>
        void WaveMatchingLearning()
        {
            var search = new SearchConfig { McId = "mc-001", SrcDataType = SrcDataType.KmHighSampling, DateMin = new DateTime(2026, 11, 1), DateMax = new DateTime(2026, 11, 30) };
            var condition = new ProcessEndSearchCondition { McIdFilterEnabled = true, SelectedMcIdList = { "mc-001" }, FromDate = search.DateMin, ToDate = search.DateMax };
            search.ProcessInfo = Service.SearchDwhProcessList(condition).First(x => x.PartsNum == "P-10" && x.ProcessName == "Rough");
            search.ProcessEndDateKeys.Add(Service.SearchDwhProcessEnd(condition, search.ProcessInfo).Single(x => x.StartDate == new DateTime(2026, 11, 2, 8, 0, 0)).DateKey);
            var learning = new LearningConfig { SrcDataType = SrcDataType.KmHighSampling, HighSamplingSettingId = "hs-001", OkItemKeys = { "mc-001_20261102080000" } };
            learning.WaveMatching.Enabled = true;
            (learning.WaveMatching.TriggerEndIndex, learning.WaveMatching.AiStartIndex, learning.WaveMatching.AiEndIndex) = (1, 2, 4);
            Directory.CreateDirectory(Path.Combine(DataDir, "ai_learning_configs"));
            File.WriteAllBytes(Path.Combine(DataDir, "ai_learning_configs", "AI-S1.learning.ini"), learning.ToConfigBytes());
            File.WriteAllBytes(Path.Combine(DataDir, "ai_learning_configs", "AI-S1.search.ini"), search.ToConfigBytes());
        }

        [Fact]
        public void The_wave_matching_edit_stores_the_threshold_and_calculation_chosen_and_reads_them_back()
        {
            WaveMatchingLearning();
            new AiPlugin().ShowAbnormalDetectionAiResultForm(S1);
            Assert.True(Named<Button>(Page, "btnWaveMatching").Visible);
            Play(() => Click(Page, "btnWaveMatching"), (Is<WaveMatchingForm>(), f =>
            {
                // the learning's first OK item, read from the server: its recording's five values
                var page = Named<NavigationFrame>(f, "navigationFrame").CurrentPage;
                Assert.Equal(new float[] { 20, 25, 30, 35, 40 }, ((WaveMatchingPage)page).Seq.Result.WaveMatchingItem.Ys);
                Named<NumericBox>(f, "numMatchThreshold").Value = 0.8m;
                Named<CheckBox>(f, "chkIsLight").Checked = false;
                Click(f, "btnOk");
            }));
            var stored = Service.GetAiLearningResult(S1).Config.WaveMatching;
            Assert.Equal((0.8, false, 1, 2), (stored.MatchThreshold, stored.IsLight, stored.TriggerEndIndex, stored.AiStartIndex));
            Assert.Equal(0.8, Assert.IsType<ResultPage>(Page).Seq.Result.Config.WaveMatching.MatchThreshold);
        }

        [Fact]
        public void The_cut_results_AI_learning_entry_opens_the_wizard_on_its_machine_whose_WPF_header_gives_the_load_error()
        {
            var errors = new List<Exception>();
            System.Threading.ThreadExceptionEventHandler handler = (o, e) => errors.Add(e.Exception);
            Application.ThreadException += handler;
            try
            {
                Viewer.Setup(x => x.ActiveMdiChildren).Returns(new List<Form>());
                var config = new SearchConfig { McId = "mc-001", ProcessInfo = new PipeProcessInfo { PartsNum = "P-10", ProcessName = "Rough", PrgName = "O1000" } };
                new AiPlugin().ShowAbnormalDetectionAiLearningForm(config);
                Application.DoEvents();
            }
            finally { Application.ThreadException -= handler; }
            var form = Assert.IsType<LearningForm>(Opened.Single());
            Assert.IsType<McAndDatePage>(Named<NavigationFrame>(form, "navigationFrame").CurrentPage);
            // Mono names the missing assembly only at the first failed load of WPF (another plug-in's test may come first)
            Assert.Matches("WindowsFormsIntegration|TypeLoadException", errors.Single().ToString());
        }
    }
}

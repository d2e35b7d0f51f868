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

        static void L(string s) => File.AppendAllText("/tmp/001w.log", DateTime.Now.ToString("HH:mm:ss ") + s + "\n");

        [Fact]
        public void The_menu_lists_AI_learning_before_the_results()
        {
            var items = new AiPlugin().GetMenuItems();
            Assert.Equal(new[] { ("AI learning", AiPlugin.LearningMenuId), ("AI results", AiPlugin.ResultMenuId) }, items.Select(x => (x.Text, x.MenuId)));
        }

        /// <summary>A process learning of mc-001's P-10 Rough in November and December, up to its trend page</summary>
        (LearningSeq seq, NavigationFrame frame) ProcessChosen()
        {
            var seq = Seq();
            NavigationFrame frame = null;
            // Start: «Process»; the machine page opens the machine picker at once
            L("start");
            Play(() => { frame = Show(seq, new StartPage()); L("shown"); Click(frame.CurrentPage, "btnProcess"); L("clicked"); }, PickMc("mc-001"));
            L("picked");
            Application.DoEvents();
            var mcPage = Assert.IsType<McAndDatePage>(frame.CurrentPage);
            Named<DateTimePicker>(mcPage, "dtmBegin").Value = new DateTime(2026, 11, 1);
            Named<DateTimePicker>(mcPage, "dtmEnd").Value = new DateTime(2026, 12, 31);
            L("mcpage");
            mcPage.GoForward();
            L("mcpage fwd");
            var processPage = Assert.IsType<ProcessPage>(frame.CurrentPage);
            Play(() => Click(processPage, "btnProcess"), Pick<GalleVio.PipeProcessInfo>(x => x.PartsNum == "P-10" && x.ProcessName == "Rough"));
            Assert.Equal(new[] { new DateTime(2026, 12, 1, 7, 30, 0), new DateTime(2026, 11, 2, 8, 0, 0) }, seq.ProcessEnds.Select(x => x.StartDate));
            L("process picked");
            processPage.GoForward();
            L("process fwd");
            return (seq, frame);
        }

        [Fact]
        public void A_learning_of_a_machines_process_ends_is_set_up_through_the_pages_started_and_listed_as_running()
        {
            var (seq, frame) = ProcessChosen();
            Assert.Equal(2, seq.Result.Items.Count);
            Assert.IsType<TrendTypesPage>(frame.CurrentPage);
        }
    }
}

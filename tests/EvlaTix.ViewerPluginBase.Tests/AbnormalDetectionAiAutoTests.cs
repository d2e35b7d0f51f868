using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.AbnormalDetectionAiPlugin;
using EvlaTix.AbnormalDetectionAiPlugin.Pages;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Plugin;
using Moq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Xunit;
using AiPlugin = EvlaTix.AbnormalDetectionAiPlugin.ViewerPlugin;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The abnormal detection AI's auto learning (part 001) against the stand-in server: a machine's auto learning setting
    /// made through its pages (AutoLearningForm, WinForms only) and stored on the server. mc-001's process ends of
    /// November and December are P-10 Rough (O1000, learned as AI-S1), P-10 Finish (O1001) and P30 Rough (O3000).
    /// </summary>
    [Collection("Viewer")]
    public class AbnormalDetectionAiAutoTests : PluginJobTest
    {
        readonly List<Form> Forms = new List<Form>();
        readonly Mock<IViewerConfig> ViewerConfig = new Mock<IViewerConfig>();

        /// <summary>mc-001's newest process end (2026/12/01 08:00, P30 Rough O3000) recorded as its run of 07:30</summary>
        public AbnormalDetectionAiAutoTests() : base(dir =>
        {
            var from = System.IO.Path.Combine(dir, "files", "CutResults", "mc-001", "20261201", "20261201_073000");
            var to = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(from), "20261201_080000");
            foreach (var f in System.IO.Directory.GetFiles(from, "*", System.IO.SearchOption.AllDirectories))
            {
                var copy = to + f.Substring(from.Length);
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(copy));
                System.IO.File.Copy(f, copy);
            }
        })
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
            Viewer.Setup(x => x.Config).Returns(ViewerConfig.Object);
            Viewer.Setup(x => x.DbManager).Returns(new Mock<IViewerDbManager>().Object);
            PluginHost.Viewer = Viewer.Object;
        }

        public override void Dispose()
        {
            foreach (var f in Forms.ToList()) { f.Close(); f.Dispose(); }
            PluginHost.Viewer = null;
            base.Dispose();
        }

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

        static string message;
        static (Func<Form, bool>, Action<Form>) Message() => (IsMessage, f => { message = MessageOf(f); f.Close(); });

        /// <summary>The auto learning form as its sequence shows it, on mc-001 (its machine page opens the picker once shown)</summary>
        AutoLearningForm OpenOnMc001()
        {
            Play(() =>
            {
                AutoLearningMenuItem().Action();
                Click(Forms.OfType<ActionSelectForm>().Last(), "AutoLearningButton");
                Pump(() => Forms.OfType<AutoLearningForm>().Any(x => x.CurrentPage is McPage p && p.Config.McId != ""));
            }, PickMc("mc-001"));
            return Forms.OfType<AutoLearningForm>().Single();
        }

        static void Next(AutoLearningForm form) => form.CurrentPage.GoForward();

        static KMLib.MenuItem AutoLearningMenuItem() => new AiPlugin().GetMenuItems().SingleOrDefault(x => x.MenuId == AiPlugin.AutoLearningMenuId);

        [Fact]
        public void The_menu_lists_auto_learning_for_the_master_id_or_in_developer_debug_only()
        {
            Assert.Equal("AI auto learning", AutoLearningMenuItem().Text);
            // Logged in as operator (not the master id): listed only in developer debug
            var host = (System.ServiceModel.ServiceHost)typeof(PluginJobTest).GetField("Host", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(this);
            using (var operatorService = new Ralvero.Valvario.KMC.WebService())
            {
                operatorService.Init("operator", "op-pass", host.Description.Endpoints[0].Address.Uri.GetLeftPart(UriPartial.Authority));
                Viewer.Setup(x => x.Service).Returns(operatorService);
                Assert.Null(AutoLearningMenuItem());
                ViewerConfig.Setup(x => x.DeveloperDebug).Returns(true);
                Assert.NotNull(AutoLearningMenuItem());
            }
            Viewer.Setup(x => x.Service).Returns(Service);
        }

        [Fact]
        public void Switching_auto_learning_off_skips_its_learning_pages_and_stores_it_disabled()
        {
            var config = Service.GetAiAutoLearningConfig("mc-001");
            config.Enabled = true;
            Service.SetAiAutoLearningConfig(config);
            var form = OpenOnMc001();
            Assert.StartsWith("Creation requested", Named<Label>(form, "lblState").Text);
            Next(form);
            var enabled = Named<BoolBox>(form.CurrentPage, "blnEnabled");
            Assert.True(enabled.Value);
            enabled.Value = false;
            Next(form);
            Play(() => Click(Assert.IsType<SettingEndPage>(form.CurrentPage), "btnLearn"), Message());
            Assert.Equal("The auto learning setting is stored.", message);
            Assert.False(Service.GetAiAutoLearningConfig("mc-001").Enabled);
            Assert.Equal(GalleVio.Ai.AutoLearningState.Disabled, Service.GetAiAutoLearningInfo("mc-001").State);
        }

        [Fact]
        public void The_machine_pages_refresh_reads_the_servers_state_again()
        {
            var form = OpenOnMc001();
            Assert.Equal("Disabled", Named<Label>(form, "lblState").Text);
            // Enabled on the server meanwhile (its default period: the year up to yesterday)
            var config = Service.GetAiAutoLearningConfig("mc-001");
            config.Enabled = true;
            config.DateMax = new DateTime(2026, 12, 15);
            config.DateMin = config.DateMax.AddYears(-1);
            Service.SetAiAutoLearningConfig(config);
            Click(form, "kmButton1");
            Assert.Equal("Creating (1/3 processes)", Named<Label>(form, "lblState").Text);
        }

        [Fact]
        public void Going_on_from_the_filter_without_a_tool_gives_its_message()
        {
            var form = OpenOnMc001();
            Next(form);
            Named<BoolBox>(form.CurrentPage, "blnEnabled").Value = true;
            Next(form);
            Next(form);
            Next(form);
            var filter = Assert.IsType<FilterForAutoPage>(form.CurrentPage);
            Assert.Equal("Select the tools.", Assert.ThrowsAny<Exception>(filter.GoForward).Message);
            Assert.Same(filter, form.CurrentPage);
        }

        [Fact]
        public void An_auto_learning_setting_made_through_its_pages_is_stored_and_its_state_read_back()
        {
            var form = OpenOnMc001();
            Next(form);
            var enabled = Assert.IsType<AutoLearningEnabledPage>(form.CurrentPage);
            Named<BoolBox>(enabled, "blnEnabled").Value = true;
            Next(form);
            var date = Assert.IsType<DatePage>(form.CurrentPage);
            Named<DateTimePicker>(date, "dtmBegin").Value = new DateTime(2026, 11, 1);
            Named<DateTimePicker>(date, "dtmEnd").Value = new DateTime(2026, 12, 31);
            Next(form);
            Assert.IsType<TrendTypesForAutoPage>(form.CurrentPage);
            Next(form);
            var filter = Assert.IsType<FilterForAutoPage>(form.CurrentPage);
            var tools = Named<CheckedListBox>(filter, "lstTools");
            tools.SetItemChecked(0, true);
            Next(form);
            Assert.IsType<SimulatedNgDataPage>(form.CurrentPage);
            Next(form);
            Assert.IsType<NormalizationParamPage>(form.CurrentPage);
            Next(form);
            Assert.IsType<LearningRatioPage>(form.CurrentPage);
            Next(form);
            Play(() => Click(form.CurrentPage, "btnProgramName"), Pick<string>(x => x == "Spindle load model"));
            Next(form);
            Play(() => Click(Assert.IsType<SettingEndPage>(form.CurrentPage), "btnLearn"), Message());
            Assert.StartsWith("The auto learning setting is stored.", message);

            var stored = Service.GetAiAutoLearningConfig("mc-001");
            Assert.Equal((true, new DateTime(2026, 11, 1), new DateTime(2026, 12, 31), "Spindle load model", "CutForce"),
                (stored.Enabled, stored.DateMin.Date, stored.DateMax.Date, stored.ProgramName, string.Join(",", stored.TrendInfos.Select(x => x.TrendType))));
            Assert.Equal(new[] { tools.Items.Cast<Nameable<int>>().First().Value }, stored.ToolNos);
            // Read back by the machine page of a new sequence: of its three processes, P-10 Rough is learned
            form.Close();
            Forms.Remove(form);
            var again = OpenOnMc001();
            Assert.Equal("Creating (1/3 processes)", Named<Label>(again, "lblState").Text);
        }

        static (Func<Form, bool>, Action<Form>) PickMcs(params string[] mcIds) => (Is<McSelectForm>(), f =>
        {
            ((McSelectForm)f).View.SetSelectedValues(PluginHost.Viewer.MachineInfos.Where(x => mcIds.Contains(x.McId)));
            Find<Button>(f).First(x => x.Text == "OK").PerformClick();
        });

        [Fact]
        public void A_multi_auto_learning_set_through_its_pages_is_sent_and_opened_again()
        {
            var name = PluginHost.Viewer.MachineInfos.Single(x => x.McId == "mc-001").Name;
            // New: machines mc-001 and mc-002, then the settings' pages in their dialog (the AI program picked on the last)
            Play(() =>
            {
                AutoLearningMenuItem().Action();
                Click(Forms.OfType<ActionSelectForm>().Last(), "MultiAutoLearningNewButton");
                Pump(() => Forms.OfType<MultiAutoLearningForm>().Any(x => !Application.OpenForms.OfType<MultiAutoLearningConfigForm>().Any() && Named<CheckedListBox>(x, "lstMcs").Items.Count == 2));
            }, PickMcs("mc-001", "mc-002"), (Is<MultiAutoLearningConfigForm>(), f =>
            {
                var frame = Named<NavigationFrame>(f, "navigationFrame");
                foreach (var page in new[] { typeof(MultiAutoPage), typeof(TrendTypesForAutoPage), typeof(FilterForMultiAutoPage), typeof(SimulatedNgDataPage), typeof(NormalizationParamPage), typeof(LearningRatioPage) })
                {
                    Assert.IsType(page, frame.CurrentPage);
                    ((PageBase)frame.CurrentPage).GoForward();
                }
                Assert.IsType<AiSelectPage>(frame.CurrentPage);
                Click(frame.CurrentPage, "btnProgramName");
                Named<TextBox>(frame.CurrentPage, "txtName").Text = "Line A AIs";
                Click(f, "btnNext");
            }), Pick<string>(x => x == "Spindle load model"));
            var form = Forms.OfType<MultiAutoLearningForm>().Single();
            // mc-001 learned: «Learn» asks, naming it as learned anew, and sends the setting
            Named<CheckedListBox>(form, "lstMcs").SetItemChecked(0, true);
            string question = null;
            Play(() => Click(form, "btnLearn"), (IsMessage, f => { question = MessageOf(f); Find<Button>(f).First(x => x.Text == "OK").PerformClick(); }), Message());
            Assert.Contains("Machines learned anew:\n" + name, question);
            Assert.Equal("The learning setting is sent.", message);
            var sent = Service.GetAiMultiAutoLearnings().Single().GetConfig();
            Assert.Equal(("Line A AIs", "Spindle load model", "mc-001,mc-002", "mc-001"), (sent.DisplayName, sent.ProgramName, string.Join(",", sent.McIds), string.Join(",", sent.LearningMcIds)));
            // Opened again: the server's setting with mc-001's finished learnings (AI-S1)
            form.Close();
            Forms.Remove(form);
            Play(() =>
            {
                AutoLearningMenuItem().Action();
                Click(Forms.OfType<ActionSelectForm>().Last(), "MultiAutoLearningOpenButton");
            }, Pick<Ralvero.Valvario.KMS.LinqToSql.AiMultiAutoLearning>(x => x.GetConfig().DisplayName == "Line A AIs"));
            var opened = Forms.OfType<MultiAutoLearningForm>().Single();
            Assert.Contains("Learning results: 1", Named<Label>(opened, "lblInfo").Text);
            Assert.Equal(new[] { true, false }, Enumerable.Range(0, 2).Select(Named<CheckedListBox>(opened, "lstMcs").GetItemChecked));
        }
    }
}

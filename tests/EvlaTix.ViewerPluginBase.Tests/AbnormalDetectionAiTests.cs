using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using EvlaTix.AbnormalDetectionAiPlugin;
using EvlaTix.AbnormalDetectionAiPlugin.Learnings;
using EvlaTix.AbnormalDetectionAiPlugin.Pages;
using EvlaTix.AbnormalDetectionAiPlugin.Results;
using EvlaTix.AbnormalDetectionAiPlugin.Results.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Plugin;
using GalleVio.Ai;
using Moq;
using Xunit;
using AiPlugin = EvlaTix.AbnormalDetectionAiPlugin.ViewerPlugin;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The abnormal detection AI (part 001) against the stand-in server: the learnings of ai_learning_results.csv and
    /// ai_learning_runs.csv (AI-S1, AI-F1 and AI-W1 done, AI-R2 running at epoch 12 of 40, AI-X3 failed), their items in ai_learning_items.csv.
    /// </summary>
    [Collection("Viewer")]
    public class AbnormalDetectionAiTests : PluginJobTest
    {
        readonly List<Form> Opened = new List<Form>();

        public AbnormalDetectionAiTests()
        {
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.MachineInfos).Returns(() =>
            {
                var mcs = new MachineInfos { Service = Service };
                mcs.Refresh(false);
                return mcs;
            });
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { Opened.Add(f); f.Show(); });
            // The share file's save dialog starts in the viewer's documents folder
            Viewer.Setup(x => x.DocPath).Returns(DataDir);
            PluginHost.Viewer = Viewer.Object;
        }

        public override void Dispose()
        {
            Opened.ForEach(x => x.Dispose());
            PluginHost.Viewer = null;
            base.Dispose();
        }

        ResultForm Form => (ResultForm)Opened.Single();

        Control Page => Named<Ralvero.Common.UI.NavigationFrame>(Form, "navigationFrame").CurrentPage;

        static LearningResultKey Key(string id) => new LearningResultKey("Spindle load model", 2, id);

        [Fact]
        public void The_results_menu_item_opens_the_viewer_whose_select_shows_the_learning_picked()
        {
            var item = new AiPlugin().GetMenuItems().Single(x => x.MenuId == AiPlugin.ResultMenuId);
            Assert.Equal("AI results", item.Text);
            item.Action();
            Assert.IsType<EmptyPage>(Page);
            Play(() => Click(Form, "btnSelect"),
                (Is<KmSelectForm<LearningResultInfo>>(), f =>
                {
                    var select = (KmSelectForm<LearningResultInfo>)f;
                    Assert.Equal(new[] { "AI-F1", "AI-R2", "AI-S1", "AI-W1", "AI-X3" }, select.Items.Select(x => x.Value.Id).OrderBy(x => x));
                    select.SelectedValue = select.Items.Single(x => x.Value.Id == "AI-R2").Value;
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }));
            var page = Assert.IsType<RunningPage>(Page);
            Assert.Equal("12/40", Named<Label>(page, "lblEpoch").Text);
            Assert.Equal(3, page.SubStepNo);
        }

        [Fact]
        public void The_hook_shows_a_running_learning_whose_cancel_is_stored_and_shown_as_ended()
        {
            new AiPlugin().ShowAbnormalDetectionAiResultForm(Key("AI-R2"));
            Assert.Equal("00:05:00", Named<Label>(Page, "lblElapsedTime").Text);
            Click(Page, "btnCancel");
            var page = Assert.IsType<FailedPage>(Page);
            Assert.Contains("Canceled", File.ReadAllLines(Path.Combine(DataDir, "ai_learning_runs.csv")).Single(x => x.StartsWith("AI-R2")));
            Assert.Equal("The learning ended: " + LearningStatus.CanceledText, Named<Label>(page, "lblFailed").Text);
        }

        [Fact]
        public void The_learnings_share_file_opens_it_a_failed_one_with_its_error()
        {
            new AiPlugin().ShowAbnormalDetectionAiResultForm(Key("AI-X3"));
            // The share button's file (Seq.ShareConfig().OutputShareConfig()), written as OutputShareConfig does after its
            // save dialog: Mono's dialog now and then sat unanswered here under load, past CI's 10 minutes a part
            var path = Path.Combine(DataDir, "AI learning result.komv");
            Assert.True(((ResultPageBase)Page).Seq.ShareConfig().Write(path));
            Opened.ForEach(x => x.Dispose());
            Opened.Clear();
            var plugin = new AiPlugin();
            Assert.Null(plugin.ReadShareConfig("another-guid", path));
            plugin.OpenFronShareConfig(plugin.ReadShareConfig(ResultShareConfig.GUID, path));
            var page = Assert.IsType<FailedPage>(Page);
            Assert.Contains("The learning data has no NG item.", Named<TextBox>(page, "txtInfo").Text);
        }

        [Fact]
        public void A_learning_the_server_does_not_hold_gives_its_message()
        {
            var messages = new List<string>();
            Play(() => new AiPlugin().ShowAbnormalDetectionAiResultForm(Key("AI-NONE")),
                (IsMessage, box => { messages.Add(MessageOf(box)); Find<Button>(box).First().PerformClick(); }));
            Assert.Contains("The AI learning result was not found.", messages.Single());
            Assert.IsType<EmptyPage>(Page);
        }

        /// <summary>Opens the viewer on a learning picked from «Select result», as the menu does</summary>
        void SelectResult(string id)
        {
            new AiPlugin().GetMenuItems().Single(x => x.MenuId == AiPlugin.ResultMenuId).Action();
            Play(() => Click(Form, "btnSelect"),
                (Is<KmSelectForm<LearningResultInfo>>(), f =>
                {
                    var select = (KmSelectForm<LearningResultInfo>)f;
                    select.SelectedValue = select.Items.Single(x => x.Value.Id == id).Value;
                    Find<Button>(f).First(x => x.Text == "OK").PerformClick();
                }));
        }

        static string Cell(Control page, string name) => Named<Label>(page, name).Text.Replace("\n", " ");

        [Fact]
        public void A_finished_learning_selected_shows_its_confusion_matrix_at_its_threshold_and_its_items_judged()
        {
            SelectResult("AI-S1");
            var page = Assert.IsType<ResultPage>(Page);
            // threshold 0.5: OK items 0.21, 0.34, 0.55, 0.18 (one judged NG), NG items 0.92, 0.47 (one judged OK)
            Assert.Equal(("3 (75.0%)", "1 (25.0%)", "1 (50.0%)", "1 (50.0%)"),
                (Cell(page, "lblOkOk"), Cell(page, "lblOkNg"), Cell(page, "lblNgOk"), Cell(page, "lblNgNg")));
            var grid = Named<DataGridView>(page, "grid");
            Assert.Equal(new[] { "OK", "OK", "NG", "OK", "NG", "OK" }, grid.Rows.Cast<DataGridViewRow>().Take(6).Select(r => (string)r.Cells[4].Value));
            Assert.Equal("AI driver not installed", Named<Label>(page, "lblInstall").Text);
        }

        /// <summary>Runs the opening of a page's menu (KmContextMenu), its item of the text picked, the windows it opens played by the steps</summary>
        static void PickMenu(System.Action open, string text, params (Func<Form, bool> isIt, Action<Form> act)[] steps)
        {
            var left = steps.Length + 1;
            var all = new (Func<Form, bool> isIt, Action<Form> act)[] { (Is<KmContextMenu>(), m => m.BeginInvoke((System.Action)(() => ((KmContextMenu)m).Buttons.First(x => x.Text == text).PerformClick()))) }
                .Concat(steps).Select(x => (x.isIt, (Action<Form>)(f => { left--; x.act(f); }))).ToArray();
            Play(() =>
            {
                open();
                var end = DateTime.Now.AddSeconds(30);
                do { Application.DoEvents(); Thread.Sleep(10); }
                while (DateTime.Now < end && left > 0);
                Application.DoEvents();
            }, all);
        }

        [Fact]
        public void An_items_detail_draws_its_trends_with_the_spans_over_the_threshold_in_the_order_chosen_and_back_returns()
        {
            SelectResult("AI-S1");
            var grid = Named<DataGridView>(Page, "grid");
            grid.CurrentCell = grid.Rows[4].Cells[0];
            PickMenu(() => typeof(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(grid, new object[] { new DataGridViewCellEventArgs(0, 4) }), "Detail");
            var page = Assert.IsType<DetailResultPage>(Page);
            Assert.Equal(("2026/11/24 08:00:00", "00:52:00", "NG", "NG"),
                (Named<Label>(page, "lblStartDate").Text, Named<Label>(page, "lblSpan").Text, Named<Label>(page, "lblGroup").Text, Named<Label>(page, "lblJudge").Text));
            var trends = Find<LearningResultTrendGraph>(page).ToList();
            // the whole item's abnormality 0.10 0.20 0.62 0.92 0.70 0.30 0.15 0.55 0.61 0.20 a second reaches 0.5 in seconds 2-4 and 7-8
            var total = trends.Single(x => x.ChIndex < 0);
            Assert.Equal(new[] { (2d, 4d), (7d, 8d) }, total.NgXRanges.Select(x => (x.Min, x.Max)));
            Assert.All(trends, x => Assert.Equal(2, x.NgXRanges.Count));
            // ascending by the largest abnormality: channel 1 (0.70), then the whole item and channel 0 (0.92 both)
            var sort = Named<ComboBox>(page, "cboSort");
            sort.SelectedIndex = sort.Items.Cast<object>().ToList().FindIndex(x => x.ToString() == "Abnormality ascending");
            Assert.Equal(new[] { 1, -1, 0 }, Find<LearningResultTrendGraph>(page).Select(x => x.ChIndex));
            Click(Form, "btnBack");
            Assert.IsType<ResultPage>(Page);
        }

        [Fact]
        public void An_items_detail_of_more_than_100_trends_shows_the_first_100_in_the_order_chosen_and_the_whole_items_trend()
        {
            // channels 2 to 101 of the item, less abnormal than the whole item
            File.AppendAllLines(Path.Combine(DataDir, "ai_learning_trends.csv"), Enumerable.Range(2, 100).Select(ch => $"AI-S1,mc-001_20261124080000,{ch},0.10;0.20"));
            SelectResult("AI-S1");
            var grid = Named<DataGridView>(Page, "grid");
            grid.CurrentCell = grid.Rows[4].Cells[0];
            PickMenu(() => typeof(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(grid, new object[] { new DataGridViewCellEventArgs(0, 4) }), "Detail");
            var page = Assert.IsType<DetailResultPage>(Page);
            var sort = Named<ComboBox>(page, "cboSort");
            sort.SelectedIndex = sort.Items.Cast<object>().ToList().FindIndex(x => x.ToString() == "Abnormality ascending");
            Assert.Equal(Enumerable.Range(2, 100).Concat(new[] { -1 }), Find<LearningResultTrendGraph>(page).Select(x => x.ChIndex));
        }

        [Fact]
        public void The_evaluation_values_show_the_models_statistics_of_its_items()
        {
            SelectResult("AI-S1");
            Play(() => Click(Page, "btnEvaluationValueShow"), (Is<EvaluationValueForm>(), f =>
            {
                var rows = Named<DataGridView>(f, "grid").Rows.Cast<DataGridViewRow>().ToDictionary(r => (string)r.Cells[0].Value, r => ((string)r.Cells[1].Value, (string)r.Cells[3].Value));
                // the items' 0.18 0.21 0.34 0.47 0.55 0.92: median (0.34 + 0.47) / 2; at 0.5 one NG item found, one missed, one OK item taken as NG
                Assert.Equal(("0.405", "-"), rows["Median"]);
                Assert.Equal(("0.500", "-"), rows["F value"]);
                f.Close();
            }));
        }

        [Fact]
        public void A_click_on_the_histogram_moves_the_threshold_there_and_judges_again()
        {
            SelectResult("AI-S1");
            var chart = Named<ConfusionHistogram>(Page, "Hist").Chart;
            var x = chart.Axes.Bottom.CalcPosValue(0.6);
            typeof(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(chart, new object[] { new MouseEventArgs(MouseButtons.Left, 1, x, chart.Height / 2, 0) });
            // within a pixel of 0.6: the OK item 0.55 is judged OK now
            Assert.InRange((double)Named<Ralvero.Common.UI.NumericBox>(Page, "numAbnormalThreshold").Value, 0.59, 0.61);
            Assert.Equal(("4 (100.0%)", "1 (50.0%)"), (Cell(Page, "lblOkOk"), Cell(Page, "lblNgNg")));
        }

        [Fact]
        public void A_model_the_machine_could_not_take_shows_its_error()
        {
            SelectResult("AI-F1");
            Assert.True(Named<Panel>(Page, "pnlErrorMsg").Visible);
            Assert.Equal("The model could not be converted for the machine.", Named<Label>(Page, "lblErrorMsg").Text);
        }

        [Fact]
        public void Reset_after_a_threshold_calculated_shows_the_stored_threshold_again()
        {
            SelectResult("AI-S1");
            PickMenu(() => Click(Page, "btnThresholdCalc"), "Threshold at the NG data's minimum");
            // at the smallest NG item 0.47 both NG items are found
            Assert.Equal((0.47, "2 (100.0%)"), ((double)Named<Ralvero.Common.UI.NumericBox>(Page, "numAbnormalThreshold").Value, Cell(Page, "lblNgNg")));
            Click(Page, "btnAbnormalThresholdReset");
            // the reading runs aside; the page is drawn when it has ended
            var end = DateTime.Now.AddSeconds(30);
            while (DateTime.Now < end && Cell(Page, "lblNgNg") != "1 (50.0%)") { Application.DoEvents(); Thread.Sleep(10); }
            Assert.Equal((0.5, "1 (50.0%)"), ((double)Named<Ralvero.Common.UI.NumericBox>(Page, "numAbnormalThreshold").Value, Cell(Page, "lblNgNg")));
        }

        [Fact]
        public void An_items_process_data_opens_the_viewers_cut_result_of_its_start()
        {
            SelectResult("AI-S1");
            var grid = Named<DataGridView>(Page, "grid");
            grid.CurrentCell = grid.Rows[1].Cells[0];
            PickMenu(() => typeof(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(grid, new object[] { new DataGridViewCellEventArgs(0, 1) }), "Process data");
            Viewer.Verify(x => x.ShowCutResultForm(It.Is<MachineInfo>(m => m.McId == "mc-001"), new DateTime(2026, 11, 21, 8, 0, 0), -1));
        }

        const string OkAndSimulated = "Threshold from the OK and simulated NG data";

        [Fact]
        public void The_threshold_from_the_ok_and_simulated_items_of_the_levels_chosen_judges_again_and_is_saved()
        {
            SelectResult("AI-S1");
            PickMenu(() => Click(Page, "btnThresholdCalc"), OkAndSimulated, (Is<OkAndSimulatedThresholdCalcConfigForm>(), f =>
            {
                var gain = Find<OkAndSimulatedThresholdCalcItemConfigEditor>(f).Single(x => x.Type == AiSimulatedNgType.Gain);
                Named<CheckBox>(gain, "chkUse").Checked = true;
                Named<Ralvero.Common.UI.MultiTrackBar>(gain, "trackChangeLevel").First.Value = 1;
                Click(f, "btnOk");
            }));
            // Gain from level 1 on: the simulated 0.81 (not 0.52 of level 0); midway from the largest OK item 0.55
            Assert.Equal(0.68, (double)Named<Ralvero.Common.UI.NumericBox>(Page, "numAbnormalThreshold").Value, 6);
            Assert.Equal(("4 (100.0%)", "1 (50.0%)"), (Cell(Page, "lblOkOk"), Cell(Page, "lblNgNg")));
            Named<CheckBox>(Page, "chkInferenceEnabled").Checked = false;
            Click(Page, "btnAbnormalThresholdSave");
            var end = DateTime.Now.AddSeconds(30);
            while (DateTime.Now < end && !File.ReadAllText(Path.Combine(DataDir, "ai_learning_runs.csv")).Contains("AI-S1,Completed,0.68,")) { Application.DoEvents(); Thread.Sleep(10); }
            Assert.Contains("AI-S1,Completed,0.68,", File.ReadAllText(Path.Combine(DataDir, "ai_learning_runs.csv")));
            Assert.Contains("AI-S1,false,false", File.ReadAllLines(Path.Combine(DataDir, "ai_learning_models.csv")));
        }

        [Fact]
        public void The_ok_and_simulated_threshold_without_a_type_chosen_gives_its_message()
        {
            SelectResult("AI-S1");
            var messages = new List<string>();
            PickMenu(() => Click(Page, "btnThresholdCalc"), OkAndSimulated, (Is<OkAndSimulatedThresholdCalcConfigForm>(), f =>
            {
                // the error the OK button throws, whose message the viewer's error box shows; the dialog stays open
                try { Click(f, "btnOk"); }
                catch (Exception ex) { messages.Add(ex.Message); }
                Assert.True(f.Visible);
                Click(f, "btnCancel");
            }));
            Assert.Contains("Choose a simulated NG type to use.", messages.Single());
            Assert.Equal(0.5, (double)Named<Ralvero.Common.UI.NumericBox>(Page, "numAbnormalThreshold").Value, 6);
        }

        /// <summary>The user's press on the ratio bar (as 085's image anomaly AI offers it)</summary>
        class PressedRatioView : LearningRatioView
        {
            public void Press(int x) => OnMouseDown(new MouseEventArgs(MouseButtons.Left, 1, x, 50, 0));
        }

        [Fact]
        public void Pressing_the_ratio_bar_splits_the_ok_data_in_whole_percents_only_where_the_splitter_is_enabled()
        {
            using (var view = new PressedRatioView { Width = 620, OkCount = 101, NgCount = 10 })
            {
                var changed = 0;
                view.RatioChanged += (s, e) => changed++;
                view.Press(10 + 300);
                Assert.Equal((75d, 0), (view.Ratio, changed));
                view.SplitterEabled = true;
                view.Press(10 + 301);
                Assert.Equal((50d, 1, 51, 50), (view.Ratio, changed, view.LearningOkCount, view.InferenceOkCount));
            }
        }
    }
}

using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Forms;
using GalleVio.Ai;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The history data search of the AI alarms (the menu's item): its condition, the learning picker and the search</summary>
    public class HistoryAiAlarmSearchTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public HistoryAiAlarmSearchTests(ServerFixture fx) => Fx = fx;

        /// <summary>Starts the viewer, sets the settings' AI alarm condition (November and December, the machines given) and opens the menu's item</summary>
        HistoryDataSearchForm Open(params string[] mcIds)
        {
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            var c = (AiAlarmSearchCondition)HistoryDataSearchForm.ConditionOf(MessageType.AiAlarm);
            c.Clear();
            c.FromDate = new DateTime(2026, 11, 1);
            c.ToDate = new DateTime(2026, 12, 31);
            c.McIdFilterEnabled = true;
            c.SelectedMcIdList = mcIds.ToList();
            new MenuForm().GetMenuItems().Single(x => x.MenuId == HistoryDataSearchForm.MenuIdOf(MessageType.AiAlarm)).Action();
            Application.DoEvents();
            return Application.OpenForms.OfType<HistoryDataSearchForm>().Last();
        }

        static T Named<T>(Control c, string name) where T : Control => (T)c.Controls.Find(name, true).Single();

        [Fact]
        public void The_condition_shows_its_learning_filter_and_keeps_it_through_the_screen()
        {
            var form = Open("mc-001");
            var cond = (AiAlarmSearchCondition)form.editor.GetCurrentCondition();
            cond.LearningResultNameFilterEnabled = true;
            cond.SelectedLearningResultNameList = new List<string> { "Spindle load AI" };
            form.editor.ConfigToCtl();

            Assert.True(Named<CheckablePanel>(form.editor, "pnlLearningResultNameSelect").TitleChecked);
            Assert.Equal("Spindle load AI", Named<Label>(form.editor, "lblLearningResultNameSelect").Text);
            // The search takes the controls back: the learning, the machines and the range stay
            form.BeginSearch();
            cond = (AiAlarmSearchCondition)form.editor.GetCurrentCondition();
            Assert.Equal(new[] { "Spindle load AI" }, cond.SelectedLearningResultNameList);
            Assert.Equal(new[] { "mc-001" }, cond.SelectedMcIdList);
            Assert.Equal((new DateTime(2026, 11, 1), new DateTime(2026, 12, 31)), (cond.FromDate.Date, cond.ToDate.Date));
            form.Close();
        }

        [Fact]
        public void A_picked_learning_lists_its_AI_alarms()
        {
            var form = Open("mc-001", "mc-002");
            Named<CheckablePanel>(form.editor, "pnlLearningResultNameSelect").TitleChecked = true;
            // Plays the user: the picker's learning "Spindle load AI", then OK
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var dlg = Application.OpenForms.OfType<SelectForm<LearningResultInfo>>().FirstOrDefault(x => x.Visible);
                if (dlg == null) return;
                timer.Stop();
                var list = dlg.Controls.OfType<ListBox>().Single();
                list.SelectedIndex = list.Items.Cast<Ralvero.Common.Data.Nameable<LearningResultInfo>>().ToList().FindIndex(x => x.Value.DisplayName == "Spindle load AI");
                All(dlg).OfType<Button>().First(x => x.Text == "OK").PerformClick();
            };
            timer.Start();
            Named<Button>(form.editor, "btnLearningResultNameSelect").PerformClick();
            timer.Stop();

            form.BeginSearch();
            // The learning AI-S1's alarms on mc-001 (not the other machine's learning), with their result and tool
            Assert.Equal(new[] { ("mc-001", "W-1001", AiAlarmResultType.Abnormal, "3"), ("mc-001", "W-1003", AiAlarmResultType.Normal, "3") },
                form.Rows.Cast<AiAlarmColumns>().Select(x => (x.McId, x.WorkId, x.ResultType, x.ToolNoStr)).OrderBy(x => x.WorkId).ToArray());
            Assert.Equal("Spindle load AI", Named<Label>(form.editor, "lblLearningResultNameSelect").Text);
            form.Close();
        }

        [Fact]
        public void An_AI_alarm_rows_menu_offers_its_AI_result_and_opens_the_time_chart_of_its_machine_and_day()
        {
            var form = Open("mc-001");
            form.BeginSearch();
            var row = form.Rows.Cast<AiAlarmColumns>().Single(x => x.WorkId == "W-1001");
            var items = (List<KMLib.Forms.KmSelectFormItem<System.Action>>)typeof(HistoryDataMenu).GetMethod("MessageActions", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                .Invoke(form.CreateMenu(row), new object[] { MessageType.AiAlarm });
            Assert.Contains(Program.ResStr.Get("HistoryDataMenu", 35), items.Select(x => x.Name));
            items.Single(x => x.Name == Program.ResStr.Get("HistoryDataMenu", 3)).Value();

            var chart = Application.OpenForms.OfType<LoadResultForms.LoadResultForm>().Last();
            Assert.Equal(("mc-001", new DateTime(2026, 11, 2)), (chart.Result.Config.TargetMc.McId, chart.Result.Config.BeginDate));
            chart.Close();
            form.Close();
        }

        [Fact]
        public void A_fixed_graph_scale_comes_back_for_the_same_machine_and_learning_only()
        {
            Steema.TeeChart.TChart Search(HistoryDataSearchForm form, string learning, decimal? fixMin = null, decimal fixMax = 0)
            {
                var cond = (AiAlarmSearchCondition)form.editor.GetCurrentCondition();
                (cond.LearningResultNameFilterEnabled, cond.SelectedLearningResultNameList) = (true, new List<string> { learning });
                form.editor.ConfigToCtl();
                form.BeginSearch();
                form.tab.SelectedIndex = 1;
                Application.DoEvents();
                if (fixMin != null)
                {
                    // Plays the user on the scale dialog: the vertical axis fixed from fixMin to fixMax
                    var timer = new Timer { Interval = 200 };
                    timer.Tick += (s, e) =>
                    {
                        var f = Application.OpenForms.OfType<HistoryDataSearches.SelectFftGraphScaleForm>().FirstOrDefault(x => x.Visible);
                        if (f == null) return;
                        timer.Stop();
                        All(f).OfType<CheckBox>().ElementAt(1).Checked = false;
                        var nuds = All(f).OfType<NumericUpDown>().ToList();
                        (nuds[2].Value, nuds[3].Value) = (fixMin.Value, fixMax);
                        All(f).OfType<Button>().Single(x => x.Text == Program.ResStr.Get(nameof(HistoryDataSearches.SelectFftGraphScaleForm), 10)).PerformClick();
                    };
                    timer.Start();
                    Named<Button>(form.graph, "btnEdit").PerformClick();
                    timer.Stop();
                }
                var chart = (Steema.TeeChart.TChart)typeof(HistoryDataSearchGraph).GetField("graph", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).GetValue(form.graph);
                form.Close();
                return chart;
            }

            // The next searches of this start (a start reads the settings again)
            HistoryDataSearchForm Reopen()
            {
                new MenuForm().GetMenuItems().Single(x => x.MenuId == HistoryDataSearchForm.MenuIdOf(MessageType.AiAlarm)).Action();
                return Application.OpenForms.OfType<HistoryDataSearchForm>().Last();
            }

            Search(Open("mc-001"), "Spindle load AI", 100, 500);
            var again = Search(Reopen(), "Spindle load AI").Axes.Left;
            Assert.Equal((false, 100d, 500d), (again.AutomaticMinimum, again.Minimum, again.Maximum));
            var other = Search(Reopen(), "Feed load AI").Axes.Left;
            Assert.NotEqual((100d, 500d), (other.Minimum, other.Maximum));
        }

        static IEnumerable<Control> All(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));

        [Fact]
        public void The_machine_filter_with_no_machine_gives_its_message()
        {
            var form = Open();
            var ex = Assert.ThrowsAny<Exception>(() => form.BeginSearch());
            Assert.Equal(Program.ResStr.Get(nameof(HistoryDataSearchForm), 7), ex.Message);
            form.Close();
        }
    }
}

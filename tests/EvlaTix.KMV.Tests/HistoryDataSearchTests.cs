using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.HistoryDataSearches;
using GalleVio.EnOceans;
using OfficeOpenXml;
using Ralvero.Common.Data;
using System.Windows.Forms;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Forms;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using Xunit;

namespace EvlaTix.KMV.Tests
{
    /// <summary>The history data search: the menu's items open HistoryDataSearchForm, which lists the stand-in's rows</summary>
    public class HistoryDataSearchTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public HistoryDataSearchTests(ServerFixture fx)
        {
            Fx = fx;
        }

        static readonly DateTime From = new DateTime(2026, 11, 1), To = new DateTime(2026, 11, 30, 23, 59, 0);

        /// <summary>Starts the viewer, sets the settings' condition of the kind (machines mc-001 and mc-002, November) and opens the menu's item</summary>
        HistoryDataSearchForm OpenFromMenu(MessageType type)
        {
            Fx.Start();
            ShowMainForm();
            var c = HistoryDataSearchForm.ConditionOf(type);
            var range = (IDateRangeCondition)c;
            range.FromDate = From;
            range.ToDate = To;
            var mcs = (IMcIdSelectableCondition)c;
            mcs.McIdFilterEnabled = true;
            mcs.SelectedMcIdList = new List<string> { "mc-001", "mc-002" };
            new MenuForm().GetMenuItems().Single(x => x.MenuId == HistoryDataSearchForm.MenuIdOf(type)).Action();
            var form = Application.OpenForms.OfType<HistoryDataSearchForm>().Last();
            Application.DoEvents();
            return form;
        }

        /// <summary>The main window the viewer's Main shows after the login (the history forms are its MDI children)</summary>
        internal static void ShowMainForm()
        {
            if (Program.MainForm == null || Program.MainForm.IsDisposed)
                typeof(Program).GetProperty(nameof(Program.MainForm)).SetValue(null, new MainForm());
            Program.MainForm.Show();
            Application.DoEvents();
        }

        [Fact]
        public void The_alarm_history_lists_the_rows_of_the_two_machines_inside_the_range()
        {
            var form = OpenFromMenu(MessageType.Alarm);
            form.BeginSearch();

            var rows = form.Rows.Cast<AlarmColumns>().ToList();
            Assert.Equal(new[] { ("mc-001", "1001"), ("mc-001", "2005"), ("mc-002", "1001") },
                rows.Select(x => (x.McId, x.AlarmNo)).OrderBy(x => x).ToArray());
            Assert.All(rows, x => Assert.InRange(x.AlarmStartDate, From, To));
            Assert.Equal(3, form.dgv.Rows.Count);
            form.Close();
        }
        [Fact]
        public void The_process_end_history_lists_the_rows_of_the_two_machines_and_the_graph_tab_draws_them()
        {
            var form = OpenFromMenu(MessageType.ProcessEnd);
            form.BeginSearch();

            var rows = form.Rows.Cast<ProcessEndColumns>().ToList();
            Assert.Equal(new[] { ("mc-001", "W-1001"), ("mc-001", "W-1002"), ("mc-002", "W-2001") },
                rows.Select(x => (x.McId, x.WorkId)).OrderBy(x => x).ToArray());
            Assert.All(rows, x => Assert.InRange(x.StartDate, From, To));

            // The graph tab: a line of the rows' values over their start dates
            form.tab.SelectedIndex = 1;
            Application.DoEvents();
            var chart = (Steema.TeeChart.TChart)typeof(HistoryDataSearchGraph).GetField("graph", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).GetValue(form.graph);
            Assert.Equal(rows.Count, chart.Series.Cast<Steema.TeeChart.Styles.Series>().Max(x => x.Count));
            form.Close();
        }

        [Fact]
        public void The_graph_tab_switches_to_Pareto_and_keeps_a_chosen_Y()
        {
            var form = OpenFromMenu(MessageType.Alarm);
            form.BeginSearch();
            form.tab.SelectedIndex = 1;
            Application.DoEvents();
            ComboBox Combo(string name) => (ComboBox)form.graph.Controls.Find(name, true).Single();
            void Pick(ComboBox cbo, string text) { cbo.SelectedIndex = cbo.Items.Cast<object>().ToList().FindIndex(x => x.ToString() == text); Application.DoEvents(); }
            var chart = (Steema.TeeChart.TChart)typeof(HistoryDataSearchGraph).GetField("graph", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).GetValue(form.graph);

            // Pareto: the alarms counted per number (1001 twice, 2005 once)
            Pick(Combo("cboGraphType"), GraphType.Pareto.Name());
            Assert.Equal(Program.ResStr.Get("CuttingCondGraphCtrl", 17), Combo("cboDataY").Text);
            Assert.Contains(chart.Series.Cast<Steema.TeeChart.Styles.Series>(), x => x.Count == 2);

            // Scatter, then a Y other than the first: it stays chosen and names the axis
            Pick(Combo("cboGraphType"), GraphType.Point.Name());
            var y = Combo("cboDataY").Items.Cast<object>().Last().ToString();
            Pick(Combo("cboDataY"), y);
            Assert.Equal(y, Combo("cboDataY").Text);
            Assert.StartsWith(y, chart.Axes.Left.Title.Text);
            form.Close();
        }

        [Fact]
        public void The_column_visibility_dialog_hides_a_column_and_the_next_start_keeps_it_hidden()
        {
            var form = OpenFromMenu(MessageType.Alarm);
            form.BeginSearch();
            Assert.Contains("AlarmContent", form.DisplayColumns.Select(x => x.DisplayProperty));

            // Plays the user: the alarm content's box unticked, then OK
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                var dlg = Application.OpenForms.OfType<CommonColumnVisibleSelectForm>().FirstOrDefault(x => x.Visible);
                if (dlg == null) return;
                timer.Stop();
                var list = AllControls(dlg).OfType<CheckedListBox>().First();
                list.SetItemChecked(list.Items.Cast<GridDisplayInfo>().ToList().FindIndex(x => x.DisplayProperty == "AlarmContent"), false);
                AllControls(dlg).OfType<Button>().First(x => x.Text == "OK").PerformClick();
            };
            timer.Start();
            form.btnColumns.PerformClick();
            timer.Stop();

            Assert.DoesNotContain("AlarmContent", form.DisplayColumns.Select(x => x.DisplayProperty));
            Assert.DoesNotContain("AlarmContent", form.dgv.Columns.Cast<DataGridViewColumn>().Select(x => x.DataPropertyName));
            form.Close();
            Program.Term();
            var next = new Config();
            Assert.True(next.Read());
            var shown = next.ColumnVisibilityConfig.DisplayInfo[MessageType.Alarm];
            Assert.Contains("AlarmNo", shown);
            Assert.DoesNotContain("AlarmContent", shown);
        }

        static IEnumerable<Control> AllControls(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(AllControls(x)));

        [Fact]
        public void The_condition_editor_shows_its_captions_from_the_string_table_without_the_designers_marks()
        {
            var form = OpenFromMenu(MessageType.Alarm);
            var captions = AllControls(form.editor).Where(x => x.Visible).Select(x => x.Text).ToList();
            Assert.Contains("期間", captions);
            Assert.Contains("アラーム種別", captions);
            Assert.DoesNotContain(captions, x => x.Contains("||"));
            form.Close();
        }

        [Fact]
        public void Excel_output_writes_the_rows_with_their_headers()
        {
            var form = OpenFromMenu(MessageType.ProcessEnd);
            form.BeginSearch();
            var path = Path.Combine(Fx.Root, "process_end.xlsx");
            form.WriteExcel(path);
            form.Close();

            using var book = new ExcelPackage(new FileInfo(path));
            var sheet = book.Workbook.Worksheets.First();
            var headers = Enumerable.Range(1, sheet.Dimension.End.Column).Select(c => sheet.Cells[1, c].Text).ToList();
            var workIdCol = headers.IndexOf(form.DisplayColumns.Single(x => x.DisplayProperty == "WorkId").Header) + 1;
            Assert.True(workIdCol > 0);
            Assert.Equal(new[] { "W-1001", "W-1002", "W-2001" },
                Enumerable.Range(2, sheet.Dimension.End.Row - 1).Select(r => sheet.Cells[r, workIdCol].Text).OrderBy(x => x).ToArray());
        }

        [Fact]
        public void The_tooling_list_Excel_writes_the_machines_tools_with_their_categories()
        {
            var form = OpenFromMenu(MessageType.ToolingList);
            form.BeginSearch();
            var path = Path.Combine(Fx.Root, "tooling.xlsx");
            form.WriteExcel(path);
            form.Close();

            using var book = new ExcelPackage(new FileInfo(path));
            var sheet = book.Workbook.Worksheets.First();
            var rows = Enumerable.Range(2, sheet.Dimension.End.Row - 1).Select(r => (sheet.Cells[r, 5].Text, sheet.Cells[r, 6].Text)).OrderBy(x => x).ToArray();
            // Tool name and its category from the tool masters (language: the viewer's, Japanese)
            Assert.Equal(new[] { ("Drill D6", "ドリル"), ("End mill D10", "エンドミル"), ("Face mill D50", "") }, rows);
        }

        [Fact]
        public void The_power_on_off_history_lists_the_power_on_and_off_of_the_machines_inside_the_range()
        {
            Fx.Start();
            ShowMainForm();
            var cond = new McPowerOnOffSearchCondition { FromDate = From, ToDate = To, McIdFilterEnabled = true, SelectedMcIdList = new List<string> { "mc-001", "mc-002" } };
            var form = HistoryDataSearchForm.Show(cond);
            form.BeginSearch();
            Assert.Equal(new[] { new DateTime(2026, 11, 2, 7, 45, 0) }, form.Rows.Cast<MeasStartEndColumns>().Select(x => x.StartDate).ToArray());
            form.Close();
        }

        [Fact]
        public void The_context_menu_of_a_process_end_with_energy_opens_the_energy_screen()
        {
            var form = OpenFromMenu(MessageType.ProcessEnd);
            form.BeginSearch();
            var row = form.Rows.Cast<ProcessEndColumns>().First(x => x.McId == "mc-001");
            row.Energies = new List<ElectricEnergyCh> { new ElectricEnergyCh { NetWork = 1.5, Stagnation = 0.5 } }.AsFixed();

            string opened = null;
            var timer = new Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                foreach (var modal in Application.OpenForms.OfType<Form>().Where(x => x.Modal).ToList())
                {
                    opened = opened ?? modal.GetType().Name;
                    modal.Close();
                }
            };
            timer.Start();
            // The entries the row's context menu (a drop-down of KmContextMenu) shows
            var menu = form.CreateMenu(row);
            var items = (List<KmSelectFormItem<System.Action>>)typeof(HistoryDataMenu).GetMethod("MessageActions", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                .Invoke(menu, new object[] { MessageType.ProcessEnd });
            var item = items.Single(x => x.Name == Program.ResStr.Get("HistoryDataMenu", 38));
            item.Value();
            timer.Stop();

            Assert.Equal("EnergyForm", opened);
            form.Close();
        }

        [Fact]
        public void A_search_with_no_machine_picked_or_a_start_after_the_end_gives_its_message()
        {
            Fx.Start();
            ShowMainForm();
            // Through the search the viewer hands to a plug-in's data search
            var seq = (HistoryDataSearchSeq)new ViewerForPlugin().NewDataSearchSeq(DataSearchType.MessageTypeAlarm);
            var cond = (AlarmSearchCondition)seq.Condition;
            cond.FromDate = From;
            cond.ToDate = To;
            cond.McIdFilterEnabled = true;
            cond.SelectedMcIdList = new List<string>();
            var ex = Assert.ThrowsAny<Exception>(() => { seq.CreateData(); });
            Assert.Contains(Program.ResStr.Get(nameof(HistoryDataSearchSeq), 1).FormatStr(DataSearchType.MessageTypeAlarm.Name()), ex.Message);

            // The form: a range whose start is after its end
            var form = OpenFromMenu(MessageType.Alarm);
            var range = (IDateRangeCondition)form.editor.GetCurrentCondition();
            range.FromDate = To;
            range.ToDate = From;
            form.editor.ConfigToCtl();
            var ex2 = Assert.ThrowsAny<Exception>(() => { form.BeginSearch(); });
            Assert.Equal(Program.ResStr.Get(nameof(HistoryDataSearchForm), 6), ex2.Message);
            form.Close();
        }

        [Fact]
        public void The_data_search_the_viewer_hands_out_gives_the_rows_as_cells()
        {
            Fx.Start();
            ShowMainForm();
            var seq = (HistoryDataSearchSeq)new ViewerForPlugin().NewDataSearchSeq(DataSearchType.MessageTypeProcessEnd);
            var cond = (ProcessEndSearchCondition)seq.Condition;
            cond.FromDate = From;
            cond.ToDate = To;
            cond.McIdFilterEnabled = true;
            cond.SelectedMcIdList = new List<string> { "mc-001", "mc-002" };

            var cells = seq.CreateData();
            Assert.Equal(4, cells.Max(x => x.Row));
            Assert.Contains(cells, x => Equals(x.Value, "W-2001"));
        }
    }

    /// <summary>The history data search of a fresh viewer: its default range, today to today</summary>
    public class HistoryDataSearchDefaultRangeTests : IClassFixture<ServerFixture>
    {
        readonly ServerFixture Fx;

        public HistoryDataSearchDefaultRangeTests(ServerFixture fx)
        {
            Fx = fx;
        }

        [Fact]
        public void The_default_range_finds_an_alarm_of_today_after_midnight()
        {
            var at = DateTime.Today.AddMinutes(30);
            File.AppendAllText(Path.Combine(Fx.Root, "server", "alarms.csv"),
                $"mc-001,{at:yyyy-MM-ddTHH:mm:ss},{at.AddMinutes(1):yyyy-MM-ddTHH:mm:ss},3003,Tool breakage,W-1009,P-10,Bracket,Rough,O1000{string.Concat(Enumerable.Repeat(",0", 19))}\n");
            Fx.Start();
            HistoryDataSearchTests.ShowMainForm();
            new MenuForm().GetMenuItems().Single(x => x.MenuId == HistoryDataSearchForm.MenuIdOf(MessageType.Alarm)).Action();
            var form = Application.OpenForms.OfType<HistoryDataSearchForm>().Last();
            form.BeginSearch();

            Assert.Equal(new[] { at }, form.Rows.Cast<AlarmColumns>().Select(x => x.AlarmStartDate).ToArray());
            form.Close();
        }
    }
}

using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.Plugin;
using EvlaTix.OperatingRateHistoryPlugin;
using EvlaTix.OperatingRateHistoryPlugin.Forms;
using GalleVio.FactoryComparison;
using Moq;
using OfficeOpenXml;
using Ralvero.Common;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The operating-rate history (part 011) against the stand-in server started here: its rates are the running time
    /// over the power-on time (the condition's default; or over the whole days) of operating_times.csv's rows, e.g. the
    /// Nagoya factory in October 2026: (14400 + 21600 + 7200 + 3600) s / (3 * 28800 + 14400) s = 46.43 %.
    /// </summary>
    [Collection("Viewer")]
    public class OperatingRateHistoryTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        readonly List<Form> Children = new List<Form>();

        public OperatingRateHistoryTests()
        {
            var viewer = new Mock<IViewer>();
            viewer.Setup(x => x.Service).Returns(Server.Service);
            viewer.Setup(x => x.ServerInfo).Returns(() => Server.Service.ServerInfo);
            viewer.Setup(x => x.DocPath).Returns(Server.DataDir);
            viewer.Setup(x => x.EmptyMachineInfos).Returns(() => new MachineInfos());
            viewer.Setup(x => x.MachineInfos).Returns(() =>
            {
                var mcs = new MachineInfos { Service = Server.Service };
                mcs.Refresh(false);
                return mcs;
            });
            viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(Children.Add);
            KMVL.Program.Viewer = viewer.Object;
            ResString.Language = "EN";
        }

        public void Dispose()
        {
            KMVL.Program.Viewer = null;
            Server.Dispose();
        }

        /// <summary>The texts of the dialogs the steps brought up (a save dialog is answered with its offered file)</summary>
        readonly List<string> Dialogs = new List<string>();

        /// <summary>
        /// Shows form, then runs each step on its loop once its graph shows a new result (the first step, when
        /// started is true, as soon as the form has loaded); returns the series' rates of each result.
        /// </summary>
        List<List<double[]>> Run(Form form, bool started, params Action<Form>[] steps) => Run(form, started, Dialogs, Server.DataDir, steps);

        /// <summary>Run for a form with a graph named "graph" (011's and 021's); the dialogs' texts go to dialogs, files saved to saveDir</summary>
        internal static List<List<double[]>> Run(Form form, bool started, List<string> dialogs, string saveDir, params Action<Form>[] steps)
        {
            var results = new List<List<double[]>>();
            var graph = (TChartEx)form.Controls.Find("graph", true).Single();
            var step = -1;
            var seen = "";
            var until = DateTime.Now.AddSeconds(30);
            var timer = new Timer { Interval = 300 };
            timer.Tick += (s, e) =>
            {
                foreach (var dialog in Application.OpenForms.Cast<Form>().Where(x => x != form && x.Visible).ToList())
                {
                    var controls = All(dialog).ToList();
                    var save = controls.OfType<Button>().FirstOrDefault(x => x.Text.Replace("&", "") == "Save");
                    var name = controls.OfType<ComboBox>().FirstOrDefault(x => x.DropDownStyle == ComboBoxStyle.DropDown);
                    if (save != null && name != null) name.Text = Path.Combine(saveDir, Path.GetFileName(name.Text));
                    dialogs.Add(string.Join("|", controls.OfType<Label>().Select(x => x.Text).Where(x => x != "")));
                    if (save != null) save.PerformClick(); else dialog.Close();
                    return;
                }
                var now = string.Join(";", graph.Series.Cast<Steema.TeeChart.Styles.Series>().Select(x => x.Title + string.Join(",", x.YValues)));
                if (DateTime.Now > until) { timer.Stop(); form.Close(); return; }
                if (started && step < 0 && form.Visible) { step = 0; Step(form, steps[0]); return; }
                if (graph.Series.Count == 0 || graph.Series[0].Tag == null || now == seen) return;
                seen = now;
                results.Add(graph.Series.Cast<Steema.TeeChart.Styles.Series>().Select(x => x.YValues.Select(y => Math.Round(y, 2)).ToArray()).ToList());
                if (++step < steps.Length) Step(form, steps[step]);
                else { timer.Stop(); form.Close(); }
            };
            timer.Start();
            Application.Run(form);
            // a step may close the form itself
            timer.Dispose();
            return results;
        }

        /// <summary>Runs the step after the timer's tick, so that the tick goes on answering the dialogs it opens</summary>
        static void Step(Form form, Action<Form> step) => form.BeginInvoke(new System.Action(() => step(form)));

        internal static void Handler(Form form, string name) =>
            form.GetType().GetMethod(name, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(form, new object[] { null, EventArgs.Empty });

        static IEnumerable<Control> All(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));

        [Fact]
        public void The_menu_item_opens_the_screen_which_shows_each_factorys_monthly_rates()
        {
            var item = Assert.Single(new ViewerPlugin().GetMenuItems());
            item.Action();
            var form = Assert.IsType<SearchForm>(Assert.Single(Children));

            var shown = Run(form, false).First();
            // the last 13 months of the company's machines, rates over the power-on time: October 2026
            // (14400 + 21600 + 7200 + 3600) / (3 * 28800 + 14400), November (18000 + 10800 + 7200) / (2 * 28800 + 14400)
            var rates = Assert.Single(shown);
            Assert.Equal(new[] { 46.43, 50 }, rates.Where(x => x > 0));
        }

        [Fact]
        public void A_search_by_building_and_year_gives_each_buildings_yearly_rate()
        {
            var shown = Run(new SearchForm(), false, form =>
            {
                ((ComboBox)form.Controls.Find("cboGrpType", true).Single()).SelectedIndex = GroupTypeMixin.GetAll(true, true).IndexOf(GroupType.Building);
                ((ComboBox)form.Controls.Find("cboAggType", true).Single()).SelectedIndex = 1;
                // what leaving the boxes does
                Handler(form, "ctrl_change");
                Handler(form, "btnRefresh_Click");
            });
            // B1: (14400 + 21600 + 7200 + 18000 + 10800) / (5 * 28800); B2: (3600 + 7200) / (2 * 14400)
            Assert.Equal(new[] { 50, 37.5 }, shown.Last().Select(x => x.Last()));
        }

        [Fact]
        public void The_excel_output_writes_the_listed_groups_monthly_rates()
        {
            var form = new SearchForm();
            var groups = new List<string>();
            Run(form, false, f =>
            {
                // the groups' list is filled when the loop is next idle (the form's OnIdle, subscribed before this)
                EventHandler listed = null;
                listed = (s, e) =>
                {
                    Application.Idle -= listed;
                    var grid = (DataGridView)f.Controls.Find("dgvLabel", true).Single();
                    groups.AddRange(grid.Rows.Cast<DataGridViewRow>().Select(r => string.Join(" ", r.Cells.Cast<DataGridViewCell>().Where(c => c.Visible && c.Value != null).Select(c => c.Value))));
                    Handler(f, "tsmExcel_Click");
                    f.Close();
                };
                Application.Idle += listed;
            });
            Assert.Equal(new[] { "Japan Sample Works Nagoya" }, groups);
            var file = Directory.GetFiles(Server.DataDir, "OperationRateGraphData_*.xlsx").Single();
            using (var package = new ExcelPackage(new FileInfo(file)))
            {
                var sheet = package.Workbook.Worksheets.First();
                Assert.Equal(new object[] { "Country", "Company", "Factory", "2026/10", "2026/11" }, new[] { 1, 2, 3, 15, 16 }.Select(c => sheet.Cells[1, c].Value));
                Assert.Equal(new object[] { "Nagoya", 46.43, 50.0 }, new[] { 3, 15, 16 }.Select(c => c == 3 ? sheet.Cells[2, c].Value : Math.Round((double)sheet.Cells[2, c].Value, 2)));
            }
        }

        [Fact]
        public void As_a_dashboard_app_it_shows_the_machines_the_dashboard_hands_it()
        {
            var dashboard = new AppDashboardSeq();
            var form = (SearchForm)SearchForm.GetFormFunc()(dashboard);
            var shown = Run(form, true, f =>
            {
                // with no machines yet, a search is refused with its message
                Handler(f, "btnRefresh_Click");
                ((SearchForm)f).UpdateAction(new UpdateActionArgs(UpdateActionType.SelectMc, new List<string> { "mc-003" }, dashboard));
            });
            Assert.Contains(Dialogs, x => x.Contains("Select at least one target machine"));
            // a dashboard app starts with no machines; then mc-003 alone: October 3600 / 14400, November 7200 / 14400
            Assert.Equal(new[] { 25.0, 50 }, shown.Last().Single().Where(x => x > 0));
        }

        [Fact]
        public void A_dashboard_machine_with_no_data_leaves_the_empty_chart()
        {
            var dashboard = new AppDashboardSeq();
            var form = (SearchForm)SearchForm.GetFormFunc()(dashboard);
            Exception error = null;
            var series = -1;
            Run(form, true, f =>
            {
                // mc-004 is disabled: the search gives no group to draw
                try { ((SearchForm)f).UpdateAction(new UpdateActionArgs(UpdateActionType.SelectMc, new List<string> { "mc-004" }, dashboard)); }
                catch (Exception ex) { error = ex; }
                series = ((TChartEx)f.Controls.Find("graph", true).Single()).Series.Count;
                f.Close();
            });
            Assert.Null(error);
            Assert.Equal(1, series);
        }
    }
}

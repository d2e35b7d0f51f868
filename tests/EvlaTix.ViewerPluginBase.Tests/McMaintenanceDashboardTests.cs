using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.McMaintenanceDashboardPlugin;
using EvlaTix.McMaintenanceDashboardPlugin.Ctrls;
using Moq;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The maintenance dashboard (part 065): opened by its menu item, its graphs computed from the breakdowns of
    /// mc_accidents.tsv (by the fiscal year of the repair's end; MTBF, MTTR and availability per machine by the
    /// fiscal year of the breakdown, then averaged)
    /// </summary>
    [Collection("Viewer")]
    public class McMaintenanceDashboardTests : PluginJobTest
    {
        public McMaintenanceDashboardTests()
        {
            var (mcs, mcIds) = Service.GetAllMcInfosAndFullAccessMcIds();
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false)).Returns((mcs.ToMachineInfos(), mcIds));
            // The dashboard is an MDI child in the viewer; here it is shown modal until the test closes it, then disposed
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
        }

        public override void Dispose()
        {
            // A closed dashboard leaves its settings in the plug-in's shared config: back to none for the next test
            new ViewerPlugin().GetConfig().CopyFrom(new Config());
            base.Dispose();
        }

        static System.Action OpenByMenu()
        {
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Maintenance dashboard", item.Text);
            return () => item.Action();
        }

        static DashBoardGraphCtrl Graph(Form form, DashboardGraphType type) => Find<DashBoardGraphCtrl>(form).Single(x => x.Type == type);

        /// <summary>A series' values by the fiscal years the graph's first (label) series names</summary>
        static Dictionary<string, double> Values(Form form, DashboardGraphType type, string title = null)
        {
            var series = Find<TChartEx>(Graph(form, type)).Single().Series.Cast<Steema.TeeChart.Styles.Series>().ToList();
            var years = series[0].Labels.Cast<string>().ToList();
            var values = title == null ? series[1] : series.Single(x => x.Title == title);
            return years.Select((y, i) => (y, i)).ToDictionary(x => x.y, x => Math.Round(values.YValues[x.i], 3));
        }

        static void Uncheck(Form form, string mcId)
        {
            var tree = Find<TreeView>(Named<Control>(form, "ctvMc")).Single();
            foreach (var node in Nodes(tree.Nodes).Where(x => (x.Tag as MachineInfo)?.McId == mcId)) node.Checked = false;
            form.ValidateChildren();
        }

        static IEnumerable<TreeNode> Nodes(TreeNodeCollection nodes) => nodes.Cast<TreeNode>().SelectMany(x => new[] { x }.Concat(Nodes(x.Nodes)));

        [Fact]
        public void The_menu_item_opens_the_dashboard_and_Update_draws_the_yearly_figures_of_the_completed_breakdowns()
        {
            Dictionary<string, double> a = null, b = null, c = null, d = null, mtbf = null, mttr = null, availability = null, mttrAb = null;
            Play(OpenByMenu(),
                (Is<Form>(), f =>
                {
                    Click(f, "btnUpdate");
                    a = Values(f, DashboardGraphType.AccidentCountByImpact, "A");
                    b = Values(f, DashboardGraphType.AccidentCountByImpact, "B");
                    c = Values(f, DashboardGraphType.AccidentCountByImpact, "C");
                    d = Values(f, DashboardGraphType.ActualManHoursByImpact, "D");
                    mtbf = Values(f, DashboardGraphType.MtbfAllImpact);
                    mttr = Values(f, DashboardGraphType.MttrAllImpact);
                    availability = Values(f, DashboardGraphType.AvailabilityAllImpact);
                    mttrAb = Values(f, DashboardGraphType.MttrOnlyImpactAandB);
                    f.Close();
                }));

            // FY2023: acc-01 (A) and acc-02 (B); FY2024: acc-03 (C, ended in April 2024), acc-05 (B), acc-06 (D, 1.5 h);
            // acc-04 is not completed, acc-07 ended before the period, acc-08 is another company's
            Assert.Equal((1, 0), (a["2023"], a["2024"]));
            Assert.Equal((1, 1), (b["2023"], b["2024"]));
            Assert.Equal((0, 1), (c["2023"], c["2024"]));
            Assert.Equal(1.5, d["2024"]);
            // mc-001 FY2023 (366 days): acc-01 and -02 overlap (10-14 May, 5 days), acc-03's part to 31 March (2 days):
            // MTTR 3.5, MTBF 179.5; mc-002 has none that year (MTBF 366). FY2024 (365 days): mc-001 2 days (MTBF 363),
            // mc-002 5 and 1 days (MTBF 179.5, MTTR 3)
            Assert.Equal((272.75, 271.25), (mtbf["2023"], mtbf["2024"]));
            Assert.Equal(Math.Round((179.5 / 183 * 100 + 100) / 2, 3), availability["2023"]);
            // the compared repair times keep acc-03 whole in FY2023 (4 days): mc-001 (5 + 4) / 2, mc-002 0
            Assert.Equal((2.25, 1.5), (mttr["2023"], mttr["2024"]));
            // impact levels A and B only: mc-001 one stop of 5 days in FY2023, mc-002 acc-05 (5 days) in FY2024
            Assert.Equal((2.5, 2.5), (mttrAb["2023"], mttrAb["2024"]));
        }

        [Fact]
        public void The_repair_costs_stand_per_currency_and_impact_level()
        {
            List<string> titles = null;
            List<double> a = null, b = null, c = null, cUsd = null;
            Play(OpenByMenu(),
                (Is<Form>(), f =>
                {
                    Click(f, "btnUpdate");
                    var series = Find<TChartEx>(Graph(f, DashboardGraphType.RepairMoneyByImpact)).Single().Series.Cast<Steema.TeeChart.Styles.Series>().ToList();
                    titles = series[0].Labels.Cast<string>().ToList();
                    // each currency has its own series per impact level, on its own axis
                    List<double> Of(string impact, int currency = 0) => series.Where(x => x.Title == impact).ElementAt(currency).YValues.ToList();
                    (a, b, c, cUsd) = (Of("A"), Of("B"), Of("C"), Of("C", 1));
                    f.Close();
                }));

            // one slot per fiscal year and currency (JPY, USD)
            var jpy2023 = titles.IndexOf("2023\nJPY");
            Assert.Equal("\nUSD", titles[jpy2023 + 1]);
            Assert.Equal((120000d, 30000d, 0d), (a[jpy2023], b[jpy2023], c[jpy2023]));
            Assert.Equal((80000d, 0d), (b[jpy2023 + 2], c[jpy2023 + 2]));
            Assert.Equal((0d, 500d), (c[jpy2023 + 3], cUsd[jpy2023 + 3]));
        }

        [Fact]
        public void A_later_first_year_drops_the_earlier_years()
        {
            List<string> years = null;
            Dictionary<string, double> c = null;
            Play(OpenByMenu(),
                (Is<Form>(), f =>
                {
                    Named<ComboBox>(f, "cboFromYears").SelectedItem = "FY2024";
                    Click(f, "btnUpdate");
                    years = Values(f, DashboardGraphType.AccidentCountByImpact, "C").Keys.ToList();
                    c = Values(f, DashboardGraphType.AccidentCountByImpact, "C");
                    f.Close();
                }));

            Assert.Equal("2024", years.First());
            Assert.Equal(DateTime.Today.AddMonths(-3).Year.ToString(), years.Last());
            Assert.Equal(1, c["2024"]);
        }

        [Fact]
        public void A_machine_taken_off_the_selection_leaves_the_figures_of_the_others()
        {
            Dictionary<string, double> a = null, mtbf = null;
            Play(OpenByMenu(),
                (Is<Form>(), f =>
                {
                    Uncheck(f, "mc-001");
                    Click(f, "btnUpdate");
                    a = Values(f, DashboardGraphType.AccidentCountByImpact, "A");
                    mtbf = Values(f, DashboardGraphType.MtbfAllImpact);
                    f.Close();
                }));

            Assert.Equal(0, a["2023"]);
            // mc-002 alone: no stop in FY2023 (the whole 366 days), two in FY2024
            Assert.Equal((366, 179.5), (mtbf["2023"], mtbf["2024"]));
        }

        [Fact]
        public void The_graphs_left_ticked_in_the_graph_selection_are_the_ones_in_the_table()
        {
            List<DashboardGraphType> shown = null;
            Play(OpenByMenu(),
                (Is<Form>(), f => Click(f, "btnGraphVisible")),
                (f => f is KmListSelectForm<DashboardGraphType>, f =>
                {
                    var tree = Find<TreeView>(f).Single();
                    foreach (var node in Nodes(tree.Nodes).Where(x => !(x.Tag is DashboardGraphType t && (t == DashboardGraphType.MtbfAllImpact || t == DashboardGraphType.MttrAllImpact))))
                        node.Checked = false;
                    Find<Button>(f).First(x => x.Text.Replace("&", "") == "OK").PerformClick();
                }),
                (Is<Form>(), f =>
                {
                    shown = Find<TableLayoutPanel>(Named<Control>(f, "ctrlGraphTableView")).Single().Controls.OfType<DashBoardGraphCtrl>().Select(x => x.Type).ToList();
                    f.Close();
                }));

            Assert.Equal(new List<DashboardGraphType> { DashboardGraphType.MtbfAllImpact, DashboardGraphType.MttrAllImpact }, shown);
            // the choice is kept in the plug-in's settings for the next dashboard
            Play(OpenByMenu(), (Is<Form>(), f =>
            {
                shown = Find<TableLayoutPanel>(Named<Control>(f, "ctrlGraphTableView")).Single().Controls.OfType<DashBoardGraphCtrl>().Select(x => x.Type).ToList();
                f.Close();
            }));
            Assert.Equal(new List<DashboardGraphType> { DashboardGraphType.MtbfAllImpact, DashboardGraphType.MttrAllImpact }, shown);
        }

        [Fact]
        public void Update_with_no_machine_selected_says_to_select_one()
        {
            string message = null;
            Play(OpenByMenu(),
                (Is<Form>(), f =>
                {
                    foreach (var mcId in new[] { "mc-001", "mc-002", "mc-003", "mc-004", "mc-005" }) Uncheck(f, mcId);
                    Click(f, "btnUpdate");
                }),
                (x => IsMessage(x), box => { message = MessageOf(box); box.Close(); }),
                (Is<Form>(), f => f.Close()));

            Assert.Contains("Select at least one machine.", message);
        }
    }
}

using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.WelderAbnormalAndonPlugin;
using EvlaTix.WelderAbnormalAndonPlugin.Controls;
using EvlaTix.WelderAbnormalAndonPlugin.Dashboards;
using EvlaTix.WelderAbnormalAndonPlugin.Forms;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;
using Moq;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The welder abnormality dashboard (part 035): opened by its menu item on the welding robots mc-201 and mc-202
    /// (added to the stand-in's machines here), their detection rows (welder_abnormal_det_data.csv, written here
    /// with days before today) drawn per trend against the andon rules of welder_abnormal_configs.csv
    /// </summary>
    [Collection("Viewer")]
    public class WelderAbnormalAndonTests : PluginJobTest
    {
        public WelderAbnormalAndonTests() : base(dir => File.AppendAllLines(Path.Combine(dir, "machines.csv"), new[]
        {
            "mc-201,Weld robot 1,Japan,Sample Works,Nagoya,B3,Line R,溶接ロボット,Robot,false",
            "mc-202,Weld robot 2,Japan,Sample Works,Nagoya,B3,Line R,溶接ロボット,Robot,false",
        }))
        {
            Viewer.Setup(x => x.ServerInfo).Returns(Service.ServerInfo);
            Viewer.Setup(x => x.GetMachineInfosAndRefresh()).Returns(() => Service.GetMcInfos().ToMachineInfos());
            Viewer.Setup(x => x.ActiveMdiChildren).Returns(new List<Form>());
            // The screen is an MDI child in the viewer; here it is shown modal until the test closes it, then disposed
            // (its timer with it)
            Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(f => { f.ShowDialog(); f.Dispose(); });
            // mc-201: yesterday one current row of Lv2 (caution: once Lv2), two feed load rows of Lv3 (warning: twice Lv3);
            // the day before all normal. mc-202: yesterday normal
            WriteRows(
                $"mc-201,{Day(2)}T09:00:00,{Day(2)}T09:04:00,W-100,FRAME,200,22,201.5,22.1,1.6,0.1,Lv0,Lv0,Lv0",
                $"mc-201,{Day(1)}T09:00:00,{Day(1)}T09:04:00,W-100,FRAME,200,22,214,23.8,2.4,0.9,Lv2,Lv3,Lv3",
                $"mc-201,{Day(1)}T10:00:00,{Day(1)}T10:04:00,W-101,COVER,210,22,211,22,2.2,0.7,Lv0,Lv0,Lv3",
                $"mc-202,{Day(1)}T10:00:00,{Day(1)}T10:05:00,W-200,BRACKET,180,20,181,20.2,1.5,0,Lv0,Lv0,Lv0");
        }

        public override void Dispose()
        {
            // A closed dashboard leaves its settings in the plug-in's shared config: back to none for the next test
            ViewerPlugin.Config.DashboardConfig.CopyFrom(new DashboardConfig());
            base.Dispose();
        }

        static string Day(int daysAgo) => DateTime.Today.AddDays(-daysAgo).ToString("yyyy-MM-dd");

        void WriteRows(params string[] rows) => File.WriteAllLines(Path.Combine(DataDir, "welder_abnormal_det_data.csv"),
            new[] { File.ReadAllLines(Path.Combine(DataDir, "welder_abnormal_det_data.csv"))[0] }.Concat(rows));

        static System.Action OpenByMenu(params string[] mcIds)
        {
            // the machines chosen at an earlier opening, as the viewer's settings keep them
            ViewerPlugin.Config.DashboardConfig.McIds = mcIds.ToList();
            var item = new ViewerPlugin().GetMenuItems().Single();
            Assert.Equal("Welder abnormality dashboard", item.Text);
            return () => item.Action();
        }

        static void WaitFor(Func<bool> done)
        {
            var until = DateTime.Now.AddSeconds(60);
            while (!done() && DateTime.Now < until) { Application.DoEvents(); System.Threading.Thread.Sleep(10); }
        }

        static void Raise(Control c, string on) =>
            c.GetType().GetMethod(on, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance, null, new[] { typeof(EventArgs) }, null)
                .Invoke(c, new object[] { EventArgs.Empty });

        static ValueGraphCtrl Graph(Form f, string name) => Named<ValueGraphCtrl>(f, name);

        static string Status(Form f, string graph) => Named<Label>(Graph(f, graph), "lblStatus").Text;

        /// <summary>Waits until the graphs are drawn from a search</summary>
        static void WaitDrawn(Form f) => WaitFor(() => Points(f, "ctrlCurrent").Count > 0 && f.Enabled);

        /// <summary>The points of a value graph: (x, y, level, part), the newest day's as the series tagged last</summary>
        static List<(double, double, WelderAbnormalLvType, string)> Points(Form f, string graph) =>
            Named<TChartEx>(Graph(f, graph), "graph1").Series.Cast<Steema.TeeChart.Styles.Series>()
                .SelectMany(s => s.Tag as List<GraphValueInfo> ?? new List<GraphValueInfo>())
                .Select(x => (x.XValue, x.YValue, x.AbnormalLv, x.PartsNumber)).ToList();

        /// <summary>The colours of the day strip under a value graph, one a day</summary>
        static List<Color> Days(Form f, string graph) =>
            Named<TChartEx>(Graph(f, graph), "graphStatus").Series.Cast<Steema.TeeChart.Styles.Series>().Select(x => x.Color).ToList();

        [Fact]
        public void The_menu_item_opens_the_dashboard_with_the_levels_and_states_of_the_robots_rows()
        {
            string current = null, volt = null, load = null, mcs = null;
            List<(double, double, WelderAbnormalLvType, string)> points = null;
            List<Color> days = null;
            List<List<Color>> listDays = null;
            Play(OpenByMenu("mc-201", "mc-202"),
                (Is<AndonForm>(), f =>
                {
                    WaitDrawn(f);
                    (current, volt, load) = (Status(f, "ctrlCurrent"), Status(f, "ctrlVolt"), Status(f, "ctrlLoad"));
                    points = Points(f, "ctrlCurrent");
                    days = Days(f, "ctrlCurrent");
                    mcs = Named<Label>(f, "lblSelectedMcs").Text;
                    // the status list: a row a robot with its days' states of the current
                    Click(f, "btnSwitchCtrl");
                    var grid = Named<DataGridView>(f, "dgv");
                    listDays = grid.Rows.Cast<DataGridViewRow>().Select(r => r.Cells["clmGraph"].AsMultiHBarChart().ChartColors.ToList()).ToList();
                    f.Close();
                }));

            Assert.Equal("Sample Works,Nagoya,B3,Line R,Weld robot 1 and 1 more", mcs);
            // yesterday's state: current once Lv2 (caution), voltage once Lv3 (caution, warning needs two), feed load twice Lv3
            Assert.Equal(("Caution", "Caution", "Warning"), (current, volt, load));
            // current against the set current: the three rows of mc-201
            Assert.Equal(new[] { (200d, 201.5, WelderAbnormalLvType.Lv0, "FRAME"), (200d, 214d, WelderAbnormalLvType.Lv2, "FRAME"), (210d, 211d, WelderAbnormalLvType.Lv0, "COVER") },
                points.OrderBy(x => x.Item2 == 201.5 ? 0 : 1).ThenBy(x => x.Item1));
            // 31 days (30 back to today): no rows grey, the day before yesterday normal, yesterday caution
            Assert.Equal(31, days.Count);
            Assert.Equal(new[] { Color.ForestGreen, Color.Yellow, Color.DarkGray }, days.Skip(28));
            Assert.Equal(28, days.Take(28).Count(x => x == Color.DarkGray));
            Assert.Equal(2, listDays.Count);
            Assert.Equal(Color.Yellow, listDays[0][29]);
            Assert.Equal(Color.ForestGreen, listDays[1][29]);
        }

        [Fact]
        public void An_andon_rule_edited_in_the_settings_is_saved_on_the_server_and_redraws_the_state()
        {
            string before = null, after = null;
            Play(OpenByMenu("mc-201"),
                (Is<AndonForm>(), f => { WaitDrawn(f); before = Status(f, "ctrlCurrent"); Click(f, "btnAndonConfig"); }),
                (Is<AndonConfigForm>(), f =>
                {
                    // the current's warning: once Lv2
                    var edit = Find<AndonConfigEditCtrl>(f).Single();
                    var warning = Named<AndonConfigValueEditCtrl>(edit, "ctrlCurrentW");
                    Named<NumericBox>(warning, "numCount").Value = 1;
                    Named<ComboBox>(warning, "cboAbnormalLvl").SelectItem(WelderAbnormalLvType.Lv2);
                    Click(f, "btnOk");
                }),
                (Is<AndonForm>(), f => { WaitFor(() => Status(f, "ctrlCurrent") != before); after = Status(f, "ctrlCurrent"); f.Close(); }));

            Assert.Equal(("Caution", "Warning"), (before, after));
            var stored = Service.GetWelderAbnormalPreDetConfigs(new GetWelderAbnormalPreDetConfigsArgs { McIds = new List<string> { "mc-201" } }).Single();
            var trend = CutResultTrendType.WelderAbnormalLvCurrent;
            Assert.Equal((1, WelderAbnormalLvType.Lv2), (stored.WarningCountDict[trend], stored.WarningLvDict[trend]));
            // the caution rule and the detection settings stay
            Assert.Equal((1, WelderAbnormalLvType.Lv2, "exp-1", true), (stored.CautionCountDict[trend], stored.CautionLvDict[trend], stored.AbnormalDetExpId, stored.AbnormalDetEnabled));
        }

        [Fact]
        public void The_display_period_and_a_graphs_variable_are_kept_for_the_next_opening()
        {
            string start = null;
            List<(double, double, WelderAbnormalLvType, string)> points = null;
            Play(OpenByMenu("mc-201"),
                (Is<AndonForm>(), f =>
                {
                    WaitDrawn(f);
                    // 7 days typed and left; the current graph's variable chosen
                    var days = Named<NumericBox>(f, "numDisplayDaySpan");
                    days.Value = 7;
                    Raise(days, "OnValidated");
                    var cbo = Named<ComboBox>(Graph(f, "ctrlCurrent"), "cboGraphValue");
                    cbo.SelectItem(EvlaTix.WelderAbnormalAndonPlugin.Enums.GraphVariableValueType.Date);
                    Raise(cbo, "OnSelectionChangeCommitted");
                    f.Close();
                }));
            Play(OpenByMenu("mc-201"),
                (Is<AndonForm>(), f =>
                {
                    WaitDrawn(f);
                    // the settings' and the dashboard's period
                    start = f.Controls.Find("lblStartDate", true).Select(x => x.Text).Distinct().Single();
                    points = Points(f, "ctrlCurrent");
                    f.Close();
                }));

            Assert.Equal(DateTime.Today.AddDays(-7).ToString("yyyy/MM/dd"), start);
            // the current now against the process end (days as the chart counts them)
            Assert.Equal(DateTime.Today.AddDays(-2).AddMinutes(9 * 60 + 4).ToOADate(), points.Single(x => x.Item2 == 201.5).Item1, 6);
        }

        [Fact]
        public void Refresh_searches_again_and_draws_the_rows_added_since()
        {
            int before = 0, after = 0;
            string load = null;
            Play(OpenByMenu("mc-201"),
                (Is<AndonForm>(), f =>
                {
                    WaitDrawn(f);
                    before = Points(f, "ctrlLoad").Count;
                    // a third feed load row of yesterday; the day before yesterday gets a warning of two Lv3
                    WriteRows(File.ReadAllLines(Path.Combine(DataDir, "welder_abnormal_det_data.csv")).Skip(1).Concat(new[]
                    {
                        $"mc-201,{Day(2)}T11:00:00,{Day(2)}T11:04:00,W-100,FRAME,200,22,201,22,2.6,1.1,Lv0,Lv0,Lv3",
                        $"mc-201,{Day(2)}T12:00:00,{Day(2)}T12:04:00,W-100,FRAME,200,22,201,22,2.7,1.2,Lv0,Lv0,Lv3",
                    }).ToArray());
                    Click(f, "btnDataRefresh");
                    WaitFor(() => Points(f, "ctrlLoad").Count != before);
                    after = Points(f, "ctrlLoad").Count;
                    load = string.Join(",", Days(f, "ctrlLoad").Skip(28).Select(x => x.Name));
                    f.Close();
                }));

            Assert.Equal((3, 5), (before, after));
            Assert.Equal("Red,Red,DarkGray", load);
        }

        [Fact]
        public void Refresh_without_a_machine_says_to_choose_them()
        {
            string message = null;
            Play(OpenByMenu(),
                (Is<AndonForm>(), f => { WaitFor(() => f.Enabled); Click(f, "btnDataRefresh"); }),
                (IsMessage, box => { message = MessageOf(box); box.Close(); }),
                (Is<AndonForm>(), f => f.Close()));

            Assert.Contains("Select the machines to show.", message);
        }

        [Fact]
        public void Switching_to_the_status_list_without_a_machine_shows_it_empty()
        {
            (bool, int) list = default;
            Play(OpenByMenu(),
                (Is<AndonForm>(), f =>
                {
                    WaitFor(() => f.Enabled);
                    Click(f, "btnSwitchCtrl");
                    var grid = Named<DataGridView>(f, "dgv");
                    list = (grid.Visible, grid.RowCount);
                    f.Close();
                }));

            Assert.Equal((true, 0), list);
        }
    }
}

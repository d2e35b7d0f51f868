using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.FactoriesComparisonPlugin;
using EvlaTix.FactoriesComparisonPlugin.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.AppDashBoards;
using GalleVio.FactoryComparison;
using Moq;
using OfficeOpenXml;
using Xunit;
using static EvlaTix.ViewerPluginBase.Tests.OperatingRateHistoryTests;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The factory comparison (part 021) against the stand-in server started here, on operating_times.csv's rows of the
    /// last whole month (November 2026): the bars stack the running, pause and stop times, the line is the running time
    /// over the power-on time, e.g. the Nagoya factory (18000 + 10800 + 7200) s / (28800 + 28800 + 14400) s = 50 %.
    /// </summary>
    [Collection("Viewer")]
    public class FactoriesComparisonTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        readonly List<Form> Children = new List<Form>();
        readonly List<string> Dialogs = new List<string>();

        public FactoriesComparisonTests()
        {
            Server.Viewer.Setup(x => x.ServerInfo).Returns(() => Server.Service.ServerInfo);
            Server.Viewer.Setup(x => x.DocPath).Returns(Server.DataDir);
            Server.Viewer.Setup(x => x.EmptyMachineInfos).Returns(() => new MachineInfos());
            Server.Viewer.Setup(x => x.MachineInfos).Returns(() =>
            {
                var mcs = new MachineInfos { Service = Server.Service };
                mcs.Refresh(false);
                return mcs;
            });
            Server.Viewer.Setup(x => x.AddChildForm(It.IsAny<Form>())).Callback<Form>(Children.Add);
        }

        public void Dispose() => Server.Dispose();

        [Fact]
        public void The_menu_item_opens_the_screen_which_compares_the_factories_last_month()
        {
            var item = Assert.Single(new ViewerPlugin().GetMenuItems());
            item.Action();
            var form = Assert.IsType<FactoriesComparisonForm>(Assert.Single(Children));

            // running, pause and stop seconds, then the rate in percent
            Assert.Equal(new[] { new[] { 36000.0 }, new[] { 0.0 }, new[] { 36000.0 }, new[] { 50.0 } }, Run(form, false, Dialogs, Server.DataDir).First());
        }

        [Fact]
        public void A_search_by_machine_gives_each_machines_bar_and_rate()
        {
            var shown = Run(new FactoriesComparisonForm(), false, Dialogs, Server.DataDir, form =>
            {
                ((ComboBox)form.Controls.Find("cboGrpType", true).Single()).SelectedIndex = GroupTypeMixin.GetAll(true, false).IndexOf(GroupType.Machine);
                Handler(form, "ctrl_change");
                Handler(form, "btnRefresh_Click");
            });
            // mc-001 18000 / 28800, mc-002 10800 / 28800, the camera machine mc-005 no operating time, mc-003 7200 / 14400
            Assert.Equal(new[] { 62.5, 37.5, 0, 50 }, shown.Last().Last());
        }

        [Fact]
        public void A_click_on_a_factorys_bar_drills_down_to_the_group_picked()
        {
            // the pick of the group under the factory: its machines. Started before Run's timer, which closes the dialogs it
            // finds: Mono ticks the timers due together in the order they were started, so a dialog that took longer than
            // Run's tick to come up (a busy machine) is still answered here, not cancelled there
            var pick = new Timer { Interval = 30 };
            pick.Tick += (s, e) =>
            {
                var select = Application.OpenForms.OfType<KMLib.Forms.KmSelectForm<GroupType>>().FirstOrDefault(x => x.Visible);
                if (select == null) return;
                pick.Stop();
                select.SelectedValue = GroupType.Machine;
                typeof(Ralvero.Common.UI.SelectForm<GroupType>).GetMethod("Close", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance, null, new[] { typeof(bool) }, null).Invoke(select, new object[] { true });
            };
            pick.Start();
            var shown = Run(new FactoriesComparisonForm(), false, Dialogs, Server.DataDir, form =>
            {
                var graph = (Ralvero.Common.UI.TChartEx)form.Controls.Find("graph", true).Single();
                form.GetType().GetMethod("graph_ClickSeries", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                    .Invoke(form, new object[] { graph, graph.Series[0], 0, new MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0) });
            });
            // the machines counted in the Nagoya factory's bar (the camera mc-005 has no operating time): mc-001, mc-002, mc-003
            Assert.Equal(new[] { 62.5, 37.5, 50 }, shown.Last().Last());
        }

        [Fact]
        public void A_share_file_opens_the_search_by_machine_again()
        {
            Run(new FactoriesComparisonForm(), false, Dialogs, Server.DataDir, form =>
            {
                ((ComboBox)form.Controls.Find("cboGrpType", true).Single()).SelectedIndex = GroupTypeMixin.GetAll(true, false).IndexOf(GroupType.Machine);
                Handler(form, "ctrl_change");
                Handler(form, "btnRefresh_Click");
            }, form =>
            {
                Handler(form, "outputShortcutFileCtrl_OutputShortcut");
                form.Close();
            });
            var file = Directory.GetFiles(Server.DataDir, "*" + KMLib.ShareConfigs.DataShareConfigBase.Extension).Single();

            var plugin = new ViewerPlugin();
            plugin.OpenFronShareConfig(plugin.ReadShareConfig(KMLib.ShareConfigs.FactoriesComparisonShareConfig.Guid, file));
            var shown = Run(Children.Last(), false, Dialogs, Server.DataDir);
            Assert.Equal(new[] { 62.5, 37.5, 0, 50 }, shown.Last().Last());
        }

        [Fact]
        public void The_excel_output_writes_each_bars_rate_and_hours()
        {
            Run(new FactoriesComparisonForm(), false, Dialogs, Server.DataDir, form =>
            {
                Handler(form, "tsmExcelOut_Click");
                form.Close();
            });
            using (var package = new ExcelPackage(new FileInfo(Path.Combine(Server.DataDir, "GraphData.xlsx"))))
            {
                var cells = package.Workbook.Worksheets.First().Cells;
                Assert.Equal(new object[] { "Country", "Company", "Factory", "Operating rate [%]" }, Enumerable.Range(1, 4).Select(c => cells[1, c].Value));
                Assert.Equal(new object[] { "Japan", "Sample Works", "Nagoya", 50.0, 10.0, 0.0, 10.0 }, Enumerable.Range(1, 7).Select(c => cells[2, c].Value));
            }
        }

        [Fact]
        public void As_a_dashboard_app_it_refuses_a_search_without_machines_then_shows_those_the_dashboard_hands_it()
        {
            var dashboard = new AppDashboardSeq();
            var form = (FactoriesComparisonForm)FactoriesComparisonForm.GetFormFunc()(dashboard);
            var shown = Run(form, true, Dialogs, Server.DataDir, f =>
            {
                Handler(f, "btnRefresh_Click");
                form.UpdateAction(new UpdateActionArgs(UpdateActionType.SelectMc, new List<string> { "mc-003" }, dashboard));
            });
            Assert.Contains(Dialogs, x => x.Contains("Select at least one target machine."));
            // mc-003: 7200 / 14400
            Assert.Equal(new[] { 50.0 }, shown.Last().Last());
        }
    }
}

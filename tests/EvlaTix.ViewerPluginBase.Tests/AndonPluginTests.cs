using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using EvlaTix.AndonPlugin;
using EvlaTix.AndonPlugin.Controls;
using EvlaTix.AndonPlugin.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Plugin;
using GalleVio;
using Ralvero.Common.UI;
using Moq;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The andon (part 025) against the stand-in server. Its AndonForm holds WPF views in ElementHosts, which Mono cannot
    /// load: its board (Andon, whose machines keep a WPF brush each, loaded here through the PresentationCore stand-in)
    /// and the data of its views, its menu item, its floor plan hook and its settings dialogs are run here.
    /// </summary>
    [Collection("Viewer")]
    public class AndonPluginTests : PluginJobTest
    {
        readonly Form Owner = new Form();

        public AndonPluginTests()
        {
            Viewer.Setup(x => x.ServerInfo).Returns(new ServerInfo { AccessableMcExists = true });
        }

        public override void Dispose()
        {
            Owner.Dispose();
            base.Dispose();
        }

        [Fact]
        public void The_menu_lists_the_andon_only_when_the_user_may_see_a_machine()
        {
            var item = new AndonPlugin.ViewerPlugin().GetMenuItems().Single();
            Assert.Equal(("Andon", "EvlaTix.AndonPluginAndon"), (item.Text, item.MenuId));
            Viewer.Setup(x => x.ServerInfo).Returns(new ServerInfo { AccessableMcExists = false });
            Assert.Null(new AndonPlugin.ViewerPlugin().GetMenuItems());
        }

        [Fact]
        public void The_floor_plan_hook_deletes_and_renames_plans_and_the_server_keeps_them()
        {
            string question = null;
            var kept = 0;
            Play(() => new AndonPlugin.ViewerPlugin().EditFloorPlan(Owner, new LatLng(35.17, 136.88), 15),
                // answered No, the plan stays; then Yes
                (Is<FloorPlanEditForm>(), f => Click(f, "btnRemove")),
                (IsMessage, box => Find<Button>(box).Single(x => x.Text == "No").PerformClick()),
                (Is<FloorPlanEditForm>(), f => { kept = Find<FloorPlanView>(f).Count(); Click(f, "btnRemove"); }),
                (IsMessage, box => { question = MessageOf(box); ((IMsgBoxForm)box).ClickFirstButton(); }),
                (Is<FloorPlanEditForm>(), f =>
                {
                    Type(f, "txtName", "Okazaki press shop");
                    Click(f, "btnOk");
                }));

            Assert.Equal(2, kept);
            Assert.Equal("Delete the selected floor plan?", question);
            var plans = Service.GetFloorPlanInfos(true);
            Assert.Equal(new[] { ("fp-okazaki", "Okazaki press shop", 34.9501) }, plans.Select(x => (x.Id, x.Name, x.Center.Lat)));
        }

        [Fact]
        public void The_energy_graph_settings_refuse_a_maximum_under_the_minimum_and_keep_the_values_taken()
        {
            var config = new EnergyDataViewConfig();
            string message = null;
            var taken = false;
            Play(() => taken = config.Show(),
                (Is<EnergyDataViewConfigForm>(), f =>
                {
                    Named<CheckBox>(f, "chkAutoScale").Checked = false;
                    Type(f, "txtMin", "50");
                    Type(f, "txtMax", "20");
                    Click(f, "btnOk");
                }),
                (IsMessage, box => { message = MessageOf(box); box.Close(); }),
                (Is<EnergyDataViewConfigForm>(), f =>
                {
                    Type(f, "txtMax", "500");
                    Click(f, "btnOk");
                }));

            Assert.Equal(AndonPlugin.ViewerPlugin.ResStr.Get("EnergyDataViewConfigForm", 9), message);
            Assert.True(taken);
            Assert.Equal((false, 50d, 500d), (config.IsAutoScale, config.YAxisMin, config.YAxisMax));
        }

        [Fact]
        public void The_thermometer_settings_show_the_sensors_ticked_of_the_kind_chosen_on_the_scale_typed()
        {
            var config = new ThermometerViewConfig();
            var valids = ThermometerViewConfig.ValidTrendTypes.Select(x => (x, x.ToString())).ToList();
            var taken = false;
            Play(() => taken = config.Show(valids),
                (Is<ThermometerViewConfigForm>(), f =>
                {
                    Named<CheckedListBox>(f, "lstVisibles").SetItemChecked(1, false);
                    Named<CheckBox>(f, "chkTempAuto").Checked = false;
                    Type(f, "txtTempMin", "10");
                    Type(f, "txtTempMax", "40");
                    Click(f, "btnOk");
                }));

            Assert.True(taken);
            Assert.Equal(new[] { true, false, false },
                new[] { CutResultTrendType.Temperature1, CutResultTrendType.Temperature2, CutResultTrendType.Humidity1 }.Select(config.IsDisplayTrendType));
            Assert.Equal((false, 10d, 40d, "℃"), (config.IsAutoScale, config.YAxisMin, config.YAxisMax, config.Unit));
        }

        [Fact]
        public void The_board_reads_its_machines_pins_and_operations_and_tells_its_views_of_a_change_and_a_selection()
        {
            Viewer.Setup(x => x.GetMachineInfosAndRefresh()).Returns(() => Service.GetMcInfos().ToMachineInfos());
            var andon = new Andon();
            var changes = 0;
            andon.Change += (_, _) => changes++;

            // off the test's WinForms context (its Owner form installed it), which has no message loop to resume on
            void Refresh() => Task.Run(() => andon.RefreshMcsState()).Wait();
            Refresh();
            var mcs = andon.Mcs.Where(x => x.Info.McId == "mc-001" || x.Info.McId == "mc-002").ToList();
            Assert.Equal(new[] { ("mc-001", "Nagoya B1 Line A", 35.1701, OperationType.Cut), ("mc-002", "Nagoya B1 Line A", 35.1702, OperationType.Stop) },
                mcs.Select(x => (x.Info.McId, x.Pin.Name, x.Pin.Latitude, x.Operation)));
            Assert.Equal((1, "mc-001"), (changes, andon.SelectedMc.Info.McId));
            Refresh(); // nothing changed: no redraw
            Assert.Equal(1, changes);

            andon.SetSelectedMc(mcs[1]);
            Assert.Equal((2, true), (changes, mcs[1].IsSelected(andon)));
            // the operating rate view of the selected machine: running over power-on time a day, none without power
            Assert.Equal(new double?[] { 360 / 28800d, null, null, null, null, null, null },
                OperationRateView.GetRates("mc-001", new DateTime(2026, 12, 1)).Select(x => x.Value));
        }
    }
}

using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.AndonPlugin;
using EvlaTix.AndonPlugin.Controls;
using EvlaTix.AndonPlugin.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Plugin;
using GalleVio;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The andon (part 025) against the stand-in server. Its board (Andon) keeps a WPF brush in each machine
    /// (AndonMachine) for the WPF views of its AndonForm, which Mono cannot load: its menu item, its floor plan hook
    /// and its settings dialogs are run here.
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
    }
}

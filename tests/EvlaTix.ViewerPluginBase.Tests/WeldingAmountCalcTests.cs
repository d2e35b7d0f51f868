using System;
using System.Collections.Generic;
using System.IO;
using EvlaTix.KMLib.Welders;
using EvlaTix.WeldingAmountCalcPlugin;
using GalleVio;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The welding amount calculator (part 055) against the stand-in server's welding coefficients. Its form holds the
    /// WPF AreaView in an ElementHost, which Mono cannot load, and WeldingAmountCalcSeq makes that form in its
    /// constructor: the calculation is run here as WeldingAmountCalcSeq.Calc runs it, on the part's CalcConfig and CalcResult.
    /// </summary>
    [Collection("Viewer")]
    public class WeldingAmountCalcTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        readonly List<string> Disabled = new List<string>();

        public WeldingAmountCalcTests()
        {
            Server.Viewer.Setup(x => x.ServerInfo).Returns(new ServerInfo { AccessableMcExists = true });
            Server.Viewer.Setup(x => x.DisableAppMenuIds).Returns(() => Disabled.AsReadOnly());
        }

        public void Dispose()
        {
            Server.Dispose();
        }

        [Fact]
        public void The_viewer_loads_the_plugin_and_lists_its_menu_item()
        {
            var dir = Directory.CreateDirectory(Path.Combine(Server.DataDir, "plugins")).FullName;
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EvlaTix.WeldingAmountCalcPlugin.dll"), Path.Combine(dir, "EvlaTix.WeldingAmountCalcPlugin.dll"));
            var mng = new Ralvero.Common.Data.PluginMng();
            mng.Init(dir, "Viewer");

            var item = Assert.Single(Assert.IsAssignableFrom<ViewerPluginBase>(Assert.Single(mng.Plugins)).GetMenuItems());
            Assert.Equal((ViewerPlugin.MenuId, "Welding amount calculation"), (item.MenuId, item.Text));
            mng.Term();
        }

        /// <summary>
        /// WeldingAmountCalcSupport is what the viewer's history data menu (offering the entry), its PluginMng (refusing
        /// the call) and the plug-in's ShowWeldingAmountCalc check first. Under Mono ShowWeldingAmountCalc itself does not
        /// compile (it names WeldingAmountCalcSeq, whose field is the form), so its body is followed through the code.
        /// </summary>
        [Fact]
        public void The_hook_is_refused_while_its_menu_is_disabled()
        {
            var plugin = new ViewerPlugin();
            Assert.True(plugin.WeldingAmountCalcSupport);

            Disabled.Add(ViewerPlugin.MenuId);
            Assert.False(plugin.WeldingAmountCalcSupport);
        }

        [Fact]
        public void The_area_legs_and_heat_input_come_from_the_stand_ins_coefficient_and_the_inputs()
        {
            var config = new CalcConfig { WireDiameter = "1.2", WireTypeName = "Solid", Gas = "CO2", ProtrudingLength = "15", Current = 200, Volt = 24, Speed = 40, LegLengthRatioV = 1, LegLengthRatioH = 2 };
            CalcResult Calc()
            {
                var key = new MachineInfoKey { WireDiameter = config.WireDiameter, WireType = config.WireType, Gas = config.Gas, ProtrudingLength = config.ProtrudingLength };
                var coef = Server.Service.GetWeldingCoefficient(key);
                var r = new CalcResult();
                r.Config.CopyFrom(config);
                r.Area = WelderCalc.CalcArea(coef, config.Current, config.Speed);
                r.LegLengthV = WelderCalc.CalcLegLength(r.Area, config.LegLengthRatioV, config.LegLengthRatioH);
                r.LegLengthH = WelderCalc.CalcLegLength(r.Area, config.LegLengthRatioH, config.LegLengthRatioV);
                r.Calorie = WelderCalc.CalcCalorie(config.Current, config.Volt, config.Speed);
                return r;
            }

            // welding_coefficients.csv: 1.2, Solid, CO2, 15 → A 0.2, B 0.0002: 0.2 × 200 + 0.0002 × 200² = 48 g/min,
            // over 7.85e-3 g/mm³ and 400 mm/min: 15.2866 mm²; legs 1:2 with V × H / 2 = area; 200 A × 24 V × 60 / 40 cm/min
            var result = Calc();
            Assert.Equal(15.286624, result.Area, 6);
            Assert.Equal(3.909811, result.LegLengthV, 6);
            Assert.Equal(7.819623, result.LegLengthH, 6);
            Assert.Equal(("15.3", "3.9", "7.8", "7,200"), (result.AreaStr, result.LegLengthVStr, result.LegLengthHStr, result.CalorieStr));

            // the 20 mm row: B 0.00025 gives 50 g/min
            config.ProtrudingLength = "20";
            Assert.Equal(15.923567, Calc().Area, 6);
        }

        [Fact]
        public void Settings_out_of_their_lists_and_ranges_are_brought_back()
        {
            var config = new CalcConfig { WireDiameter = "3.0", WireTypeName = "Flux", Gas = "He", ProtrudingLength = "15", Current = 1500, Volt = 24, Speed = -5, LegLengthRatioV = 0, LegLengthRatioH = 3 };
            config.Validate();

            Assert.Equal(("0.8", "Flux", "CO2", "15"), (config.WireDiameter, config.WireTypeName, config.Gas, config.ProtrudingLength));
            Assert.Equal((999d, 24d, 0d, 1d, 3d), (config.Current, config.Volt, config.Speed, config.LegLengthRatioV, config.LegLengthRatioH));
        }
    }
}

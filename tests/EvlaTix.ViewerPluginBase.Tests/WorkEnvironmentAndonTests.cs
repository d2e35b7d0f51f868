using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using EvlaTix.WorkEnvironmentAndonPlugin;
using GalleVio;
using Ralvero.Common.UI;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>
    /// The work-environment (WBGT) andon (part 093) against the stand-in server, with a thermometer and today's
    /// readings added to its files here. Its AndonForm holds the WPF InfoListView and SelectedInfoView in ElementHosts,
    /// which Mono cannot load: the sequence behind it (AndonSeq) and its WinForms parts are run directly.
    /// </summary>
    [Collection("Viewer")]
    public class WorkEnvironmentAndonTests : IDisposable
    {
        readonly StandInServer Server = new StandInServer();
        readonly MachineInfos Mcs = new MachineInfos();
        readonly Form Owner = new Form();
        static readonly DateTime Today = DateTime.Today;

        public WorkEnvironmentAndonTests()
        {
            PluginHost.Service = Server.Service;
            PluginHost.Cache = new FileCache(Path.Combine(Server.DataDir, "cache"));
            Mcs.Refresh(false);
            Server.Viewer.Setup(x => x.ServerInfo).Returns(new ServerInfo { AccessableMcExists = true });
            Server.Viewer.Setup(x => x.GetMachineInfosAndRefresh()).Returns(() => Mcs.ToList());
            Server.Viewer.Setup(x => x.TempPath).Returns(Server.DataDir);
            // a thermometer on mc-002, and today's readings of its device and of another device beside it
            File.AppendAllText(Path.Combine(Server.DataDir, "enocean_sensors.csv"), "mc-002,Work area,Thermometer,STM-431,0400B001,1,,2026/12/01 00:00:00,0,80\n");
            Write($"files/Operations/mc-002/{Today:yyyyMMdd}.csv", "# path,begin,end,type,main program,part code,process",
                $"0,{Today:yyyy/MM/dd} 00:00:00,{Today:yyyy/MM/dd} 09:00:00,Stop,,,", $"0,{Today:yyyy/MM/dd} 09:00:00,{Today:yyyy/MM/dd} 13:00:00,Cut,O1000,P-10,Rough");
            Write($"files/SensorDatas/mc-002/{Today:yyyyMMdd}.csv", "# Time,Temperature1=Work area temperature=0400B001,Humidity1=Work area humidity=0400B001,Temperature2=Oven=0400B002",
                "08:00:00,26,50,40", "12:00:00,30,60,41");
            ViewerPlugin.Config.AppValues.Set(typeof(AndonSeq), "McIds", "mc-002");
        }

        public void Dispose()
        {
            ViewerPlugin.Config.AppValues.Set(typeof(AndonSeq), "McIds", "");
            ViewerPlugin.Config.SensorData.Clear();
            Owner.Dispose();
            PluginHost.Service = null;
            PluginHost.Cache = null;
            Server.Dispose();
        }

        void Write(string path, params string[] lines)
        {
            var file = Path.Combine(Server.DataDir, path);
            Directory.CreateDirectory(Path.GetDirectoryName(file));
            File.WriteAllLines(file, lines);
        }

        static AndonSeq Refreshed()
        {
            var seq = new AndonSeq();
            seq.Refresh();
            return seq;
        }

        /// <summary>Runs act while a timer works the graph settings dialog it opens (edit, then press), and gives the message boxes' texts</summary>
        static List<string> OnGraphConfig(System.Action act, Action<DataGridView> edit, Func<Form, Button> press)
        {
            var texts = new List<string>();
            using (var timer = new Timer { Interval = 100 })
            {
                timer.Tick += (s, e) =>
                {
                    foreach (var form in Application.OpenForms.OfType<Form>().Where(x => x.Visible && x.Modal).ToList())
                    {
                        if (form is IMsgBoxForm box)
                        {
                            texts.Add(string.Join("\n", All(form).OfType<Label>().Select(c => c.Text)));
                            box.ClickFirstButton();
                        }
                        else if (form is GraphConfigForm && form.Tag == null)
                        {
                            form.Tag = "edited";
                            edit(All(form).OfType<DataGridView>().Single());
                            // pressed after this tick, so that the tick's timer goes on answering what the press opens
                            form.BeginInvoke((System.Action)(() => press(form).PerformClick()));
                        }
                        else if (form is GraphConfigForm && texts.Any())
                        {
                            form.DialogResult = DialogResult.Cancel;
                        }
                    }
                };
                timer.Start();
                act();
            }
            return texts;
        }

        static IEnumerable<Control> All(Control parent) => parent.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(All(c)));

        static DataGridViewRow Row(DataGridView grid, WbgtTrendType type) => grid.Rows.Cast<DataGridViewRow>().Single(r => (string)r.Cells[0].Value == type.NameAndUnit());

        [Fact]
        public void The_menu_item_opens_the_andon_with_the_wbgt_of_the_latest_readings()
        {
            var plugin = new ViewerPlugin();
            Assert.True(plugin.Init());
            var item = Assert.Single(plugin.GetMenuItems());
            Assert.Equal((ViewerPlugin.MenuId, "Work environment andon"), (item.MenuId, item.Text));
            // under Mono the andon's form cannot load its ElementHosts
            Assert.ThrowsAny<Exception>(() => item.Action());

            // what the andon shows: the thermometer of mc-002, its latest readings (the 12:00 ones, the last
            // operation ending at 13:00) and their WBGT from the table: 30 ℃, 60 %: Stull's Tw = 23.996 ℃,
            // 0.7 × 23.996 + 0.3 × 30 = 25.80, so 26, "Alert" (25 to 28)
            var seq = Refreshed();
            var info = Assert.Single(seq.Infos);
            Assert.Equal(info, seq.SelectedInfo);
            var shown = seq.DisplayInfo(info);
            Assert.Equal(("Work area", 30f, 60f, 26f, WbgtLevel.Alert), (shown.Name, shown.Wbgt.TempValue, shown.Wbgt.HumiValue, shown.Wbgt.WbgtValue, shown.Wbgt.Level));
            Assert.Equal(("26℃", "Alert"), (shown.Wbgt.WbgtAndUnitStr, shown.Wbgt.Level.Name()));
        }

        [Fact]
        public void The_graph_settings_edited_are_kept_and_written_with_the_config()
        {
            OnGraphConfig(() => ViewerPlugin.Config.SensorData.EditGraph(Owner), grid =>
            {
                Row(grid, WbgtTrendType.Humidity).Cells[1].Value = false;
                var temp = Row(grid, WbgtTrendType.Temperature);
                temp.Cells[3].Value = false;
                temp.Cells[4].Value = "10";
                temp.Cells[5].Value = "40";
            }, form => (Button)form.AcceptButton);

            var graph = ViewerPlugin.Config.SensorData.Graph;
            Assert.False(graph[WbgtTrendType.Humidity].Visible);
            Assert.Equal((false, 10d, 40d), (graph[WbgtTrendType.Temperature].IsAutoScale, graph[WbgtTrendType.Temperature].Min, graph[WbgtTrendType.Temperature].Max));
            var file = Path.Combine(Server.DataDir, "andon.ini");
            Assert.True(ViewerPlugin.Config.Write(file));
            ViewerPlugin.Config.SensorData.Clear();
            Assert.True(ViewerPlugin.Config.Read(file));
            Assert.Equal((false, false, 10d, 40d), (graph[WbgtTrendType.Humidity].Visible, graph[WbgtTrendType.Temperature].IsAutoScale, graph[WbgtTrendType.Temperature].Min, graph[WbgtTrendType.Temperature].Max));
        }

        [Fact]
        public void The_sensor_graph_draws_the_days_readings_of_the_thermometers_device_and_their_wbgt()
        {
            var seq = Refreshed();
            using (var view = new SensorDataView())
            {
                view.Draw(seq.SensorDatas[seq.SelectedInfo.Id]);
                var chart = All(view).OfType<TChartEx>().Single();
                var lines = chart.Series.Cast<Steema.TeeChart.Styles.Series>().ToDictionary(x => x.Title, x => x.YValues);
                Assert.Equal(new[] { "WBGT[℃]", "Temperature[℃]", "Humidity[%]" }, lines.Keys);
                // 08:00 (step 48 of 10 minutes) has the 08:00 readings of device 0400B001 (not the oven's 40 ℃);
                // WBGT of 26 ℃, 50 %: Tw 18.86, 0.7 × 18.86 + 7.8 = 21.0, so 21
                Assert.Equal((21d, 26d, 50d), (lines["WBGT[℃]"][48], lines["Temperature[℃]"][48], lines["Humidity[%]"][48]));
                Assert.Equal((26d, 30d, 60d), (lines["WBGT[℃]"][12 * 6], lines["Temperature[℃]"][12 * 6], lines["Humidity[%]"][12 * 6]));
            }
        }

        [Fact]
        public void A_maximum_not_above_the_minimum_is_refused_with_its_message_and_nothing_is_changed()
        {
            var texts = OnGraphConfig(() => ViewerPlugin.Config.SensorData.EditGraph(Owner), grid =>
            {
                var temp = Row(grid, WbgtTrendType.Temperature);
                temp.Cells[3].Value = false;
                temp.Cells[4].Value = "30";
                temp.Cells[5].Value = "30";
            }, form => (Button)form.AcceptButton);

            Assert.Equal(ViewerPlugin.ResStr.Get("GraphConfigForm", 10), Assert.Single(texts));
            var temperature = ViewerPlugin.Config.SensorData.Graph[WbgtTrendType.Temperature];
            Assert.Equal((true, 0d, 100d), (temperature.IsAutoScale, temperature.Min, temperature.Max));
        }
    }
}
